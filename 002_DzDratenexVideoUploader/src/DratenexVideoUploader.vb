Imports System.IO
Imports System.Net
Imports System.Web
Imports Newtonsoft.Json
Friend Class DratenexVideoUploader

    ''' <summary>
    ''' Set to the user id only when Login succeeds and cleared by LogOut. IsAuthenticated tests
    ''' this value. The same value is returned as SessionToken, which UploadVideo sends as key and
    ''' hashes into the signature.
    ''' </summary>
    Private _userid As String
    ''' <summary>
    ''' One WebClient carries every video upload, and IsBusy reports its state. Its completion and
    ''' progress events are handled further down and raised again as this class's own events.
    ''' </summary>
    Private WithEvents _uploader As New WebClient
    Friend Event HttpUploadStarted(sender As Object, e As HttpUploadStartedEventArgs)
    Friend Event HttpUploadCompleted(sender As Object, e As HttpUploadCompletedEventArgs)
    Friend Event HttpUploadFailed(sender As Object, e As HttpUploadFailedEventArgs)
    Friend Event UploadFileCanceled(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs)
    Friend Event HttpUploadProgressChanged(sender As Object, e As HttpUploadProgressChangedEventArgs)

    Private _appData As CustomerContracts.AppData
    ''' <summary>
    ''' Set when UploadVideo starts. The completion handler subtracts it from Date.Now to report how
    ''' long the transfer took.
    ''' </summary>
    Private _startTime As System.DateTime
    Private _previousBytes As Long
    Private ReadOnly _logonUserID As String
    Private ReadOnly _logonPassword As String
    Private _userDisplayName As String
    ''' <summary>
    ''' Written by GetWeekList, so BeginUploadVideoFile uploads to the course whose weeks were
    ''' listed last, without the caller passing it again.
    ''' </summary>
    Private _courseId As String
    ''' <summary>
    ''' Kept from the start of the latest upload, so the completion handler reports the same source
    ''' file, server folder and name that HttpUploadStarted announced.
    ''' </summary>
    Private _started As HttpUploadStartedEventArgs

    ''' <summary>
    ''' Only stores the credentials for Logon and the node address. No request is made here, and the
    ''' object is not authenticated until Login or Logon succeeds.
    ''' </summary>
    Friend Sub New(logonUserID As String, logonPassword As String, mainSiteNode As String)
        _logonUserID = logonUserID
        _logonPassword = logonPassword
        ' ExecuteApi joins this value directly to the api string with no separator, so it must be
        ' the full prefix that "certification.api&mode=..." completes.
        Me.UserAccountCode = mainSiteNode
    End Sub

    Friend ReadOnly Property UserID As String
        Get
            Return _logonUserID
        End Get
    End Property

    ''' <summary>The server node's API address chosen at login.</summary>
    Friend ReadOnly Property UserAccountCode As String

    ''' <summary>The account's name, as requestToken answers it.</summary>
    Friend ReadOnly Property UserDisplayName As String
        Get
            Return _userDisplayName
        End Get
    End Property

    Friend Property Simulate As Boolean

    Friend Property VideoFileToUpload As String
    Friend Property VideoName As String
    Friend Property VideoDescription As String
    Friend Property VideoTags As String
    Friend Property VideoLessonTitle As String
    Friend Property VideoLessonContentElement As String
    Friend Property VideoCategory As String
    Friend Property VideoType As VideoType

    Friend Property CurrentAppData As CustomerContracts.AppData
        Get
            Return _appData
        End Get
        Set(value As CustomerContracts.AppData)
            _appData = value
        End Set
    End Property

    ''' <summary>
    ''' True from a successful Login until LogOut, because only those two places write _userid.
    ''' </summary>
    Friend ReadOnly Property IsAuthenticated As Boolean
        Get
            Return Not String.IsNullOrEmpty(_userid)
        End Get
    End Property

    Friend ReadOnly Property IsBusy As Boolean
        Get
            Return _uploader.IsBusy
        End Get
    End Property

    Friend ReadOnly Property SessionToken As String
        Get
            Return _userid
        End Get
    End Property

    Friend Sub LogOut()
        _userid = Nothing
    End Sub

    ''' <summary>
    ''' An empty user id or password returns False at once, without any request. A failed
    ''' requestToken call returns the server's msg or the exception message. In both cases the
    ''' current session is left untouched.
    ''' </summary>
    Friend Function Login(userID As String, password As String) As CustomerContracts.BooleanResult
        Dim res As New CustomerContracts.BooleanResult

        'Check empty string
        If String.IsNullOrEmpty(userID) OrElse String.IsNullOrEmpty(password) Then
            res.Result = False
            res.Details = "Empty username and password"
            Return res
        End If


        ' Execute Login API
        Dim loginResult As LoginAPIResult

        Dim result = ExecuteApi(Of LoginAPIResult)(userID, password, "certification.api&mode=requestToken")

        'check api result
        If (result.Succeed) Then
            loginResult = result.Result
        Else
            res.Result = False
            res.Details = result.Errmsg
            Return res
        End If



        If Not loginResult.IsAccountMatched Then
            res.Result = False
            res.Details = "Invalid username or password"
            Return res
        End If

        res.Result = True
        ' _userid changes only on this path, so a failed Login keeps any earlier session alive.
        _userid = userID
        _userDisplayName = loginResult.name
        Return res
    End Function

    ''' <summary>
    ''' Uses the credentials given to the constructor, since UserID returns _logonUserID.
    ''' </summary>
    Friend Function Logon() As CustomerContracts.BooleanResult
        Return Login(UserID, _logonPassword)
    End Function

    ''' <summary>
    ''' Runs Login on a BackgroundWorker, and the callback finds the BooleanResult in e.Result. The
    ''' handler is attached before RunWorkerAsync, so the completion cannot be missed.
    ''' </summary>
    Friend Sub LoginAsync(userID As String, password As String, callback As System.ComponentModel.RunWorkerCompletedEventHandler)
        Dim worker = New System.ComponentModel.BackgroundWorker()
        AddHandler worker.RunWorkerCompleted, callback
        AddHandler worker.DoWork, Sub(sender As Object, e As System.ComponentModel.DoWorkEventArgs)
                                      e.Result = Login(userID, password)
                                  End Sub
        worker.RunWorkerAsync()
    End Sub

    ''' <summary>
    ''' Sends the session user id with an empty value. A failure does not throw; it returns a result
    ''' with code 1 and the error text, and courses left as Nothing, so callers must check code.
    ''' </summary>
    Friend Function GetCourseList() As CourseListAPIResult
        Dim result = ExecuteApi(Of CourseListAPIResult)(_userid, "certification.api&mode=getCourseList")

        If (result.Succeed) Then
            Return result.Result
        Else
            Return (New CourseListAPIResult With {.code = 1, .msg = result.Errmsg})
        End If
    End Function

    Friend Sub GetCourseListAsync(callback As System.ComponentModel.RunWorkerCompletedEventHandler)
        Dim worker = New System.ComponentModel.BackgroundWorker()
        AddHandler worker.RunWorkerCompleted, callback
        AddHandler worker.DoWork, Sub(sender As Object, e As System.ComponentModel.DoWorkEventArgs)
                                      e.Result = GetCourseList()
                                  End Sub
        worker.RunWorkerAsync()
    End Sub

    Friend Function GetWeekList(courseID As String) As WeekListAPIResult
        ' Stored before the call, so even a failed listing changes the course that
        ' BeginUploadVideoFile will use.
        _courseId = courseID
        Dim result = ExecuteApi(Of WeekListAPIResult)(_userid, courseID, "certification.api&mode=getWeekList")

        If (result.Succeed) Then
            Return result.Result
        Else
            Return (New WeekListAPIResult With {.code = 1, .msg = result.Errmsg})
        End If
    End Function

    Friend Sub GetWeekListAsync(course_id As String, callback As System.ComponentModel.RunWorkerCompletedEventHandler)
        Dim worker = New System.ComponentModel.BackgroundWorker()
        AddHandler worker.RunWorkerCompleted, callback
        AddHandler worker.DoWork, Sub(sender As Object, e As System.ComponentModel.DoWorkEventArgs)
                                      e.Result = GetWeekList(course_id)
                                  End Sub
        worker.RunWorkerAsync()
    End Sub

    ''' <summary>Uploads VideoFileToUpload to the week picked in the course whose weeks were listed last.</summary>
    Friend Sub BeginUploadVideoFile()
        ' VideoLessonContentElement is passed as the week id, so it must hold the chosen week's
        ' id. The description, tags, category and type are not sent; they appear only in the
        ' failure JSON.
        UploadVideo(VideoFileToUpload, VideoName, _courseId, VideoLessonContentElement)
    End Sub

    ''' <summary>
    ''' Builds a signed query, appends it to the configured upload URL and starts an asynchronous
    ''' POST of the file. It returns immediately, and the outcome arrives through the Http* events.
    ''' </summary>
    Friend Sub UploadVideo(filePath As String, title As String, courseId As String, weekId As String)
        ' Post the file
        Dim nonce As String
        Dim signature As String
        Dim uploadUrl As String
        Dim body As String

        _startTime = Date.Now

        ' Five characters drawn from a 36-character alphabet give 36^5 = 60,466,176 possible
        ' nonces.
        nonce = GetRandomString(5)
        ' The MD5 is taken over "token|nonce|secret". For token "alice" and nonce "k3x9a", the
        ' hashed text is "alice|k3x9a|" followed by the secret.
        signature = getSignature(SessionToken, "APP_SECRET_PLACEHOLDER", nonce)

        uploadUrl = My.Settings.UploadUrl

        ' Title, course and week are URL-encoded. The signature and nonce hold only lowercase
        ' letters and digits, so they pass through unencoded.
        body = String.Format("key={0}&signaturemethod=MD5&signature={1}&noncemethod=MD5&nonce={2}&title={3}" _
                             & "&section_id={4}&section_seq={5}",
                             SessionToken, signature, nonce, HttpUtility.UrlEncode(title), HttpUtility.UrlEncode(courseId), HttpUtility.UrlEncode(weekId))

        ' No separator is inserted, so the UploadUrl setting itself must supply whatever precedes
        ' "key=".
        uploadUrl += body
        Debug.Print(uploadUrl)

        ' Send the file
        _started = New HttpUploadStartedEventArgs(filePath, My.Settings.UploadUrl, title)
        ' Raised before the transfer begins. ServerFolder is the bare setting URL, without the
        ' query string.
        RaiseEvent HttpUploadStarted(Me, _started)
        ' Upload the file using managed code
        Try
            ' UploadFileAsync returns at once. Success, failure or cancellation is delivered later
            ' to _uploader_UploadFileCompleted.
            _uploader.UploadFileAsync(New Uri(uploadUrl), "POST", filePath)
        Catch ex As WebException When ex.Status = WebExceptionStatus.ProtocolError
            Dim r As Stream = ex.Response.GetResponseStream
            Dim sr As New StreamReader(r)
            Do Until sr.EndOfStream
                Debug.Print(sr.ReadLine)
            Loop
            ex.Response.Close()
        End Try
    End Sub

    ''' <summary>
    ''' After cancelling, the completion handler sees e.Cancelled and raises UploadFileCanceled with
    ''' Nothing as its arguments.
    ''' </summary>
    Friend Sub CancelUpload()
        _uploader.CancelAsync()
    End Sub

    ''' <summary>
    ''' Raises exactly one of three events per upload. Cancellation is tested first, so a cancelled
    ''' transfer is reported as cancelled and not as failed.
    ''' </summary>
    Private Sub _uploader_UploadFileCompleted(sender As Object, e As System.Net.UploadFileCompletedEventArgs) Handles _uploader.UploadFileCompleted
        If e.Cancelled Then
            RaiseEvent UploadFileCanceled(Me, Nothing)
        ElseIf e.Error IsNot Nothing Then
            ' The metadata is read from the properties at completion time. VideoType is converted
            ' with ToString, so the JSON shows "Public" or "Private" instead of 0 or 1.
            Dim videoInfo = New With {VideoFileToUpload, VideoName, VideoDescription, VideoTags, VideoLessonTitle,
                                      VideoLessonContentElement, VideoCategory, .VideoType = VideoType.ToString()}
            RaiseEvent HttpUploadFailed(Me, New HttpUploadFailedEventArgs(_started.SourceFile, _started.ServerFolder, _started.ServerFileName,
                                                                          e.Error, JsonConvert.SerializeObject(videoInfo)))
        Else
            RaiseEvent HttpUploadCompleted(Me, New HttpUploadCompletedEventArgs(_started.SourceFile, _started.ServerFolder, _started.ServerFileName,
                                                                                Date.Now - _startTime))
        End If
    End Sub

    ''' <summary>
    ''' Passes the raw bytes-sent and total-bytes counts; any percentage is left to the listener.
    ''' </summary>
    Private Sub _uploader_UploadProgressChanged(sender As Object, e As System.Net.UploadProgressChangedEventArgs) Handles _uploader.UploadProgressChanged
        ' This is the primary method to monitor upload status.
        RaiseEvent HttpUploadProgressChanged(Me, New HttpUploadProgressChangedEventArgs(e.BytesSent, e.TotalBytesToSend))
    End Sub

    ''' <summary>
    ''' The fields are joined with "|" in the order key, content, secret, and the order matters
    ''' because it changes the hash.
    ''' </summary>
    Private Function getSignature(apiKey As String, secretKey As String, content As String) As String
        Dim pattern As String = apiKey & "|" & content & "|" & secretKey
        Return GetMD5Hash(pattern)
    End Function

    ''' <summary>
    ''' Posts the user id and value (the password for requestToken, the course id for getWeekList) to
    ''' the chosen node with the api string; Succeed when the answer's code is 0, else Errmsg tells why.
    ''' </summary>
    Private Function ExecuteApi(Of T As APIResult)(userID As String, api As String) As ApiCallResult(Of T)
        Return ExecuteApi(Of T)(userID, Nothing, api)
    End Function

    ''' <summary>
    ''' Posts the form fields userid and value, sending Nothing as an empty string, and decodes the
    ''' UTF-8 JSON answer into T. Succeed is True only when code is 0, yet Errmsg receives msg in
    ''' every case. A network error, bad JSON, or an empty answer that deserializes to Nothing
    ''' (which then fails at .code) all land in the Catch, leaving Succeed False.
    ''' </summary>
    Private Function ExecuteApi(Of T As APIResult)(userID As String, value As String, api As String) As ApiCallResult(Of T)
        Dim res As New ApiCallResult(Of T)
        Try
            Using client As New WebClient
                Dim form As New Specialized.NameValueCollection From {{"userid", If(userID, "")}, {"value", If(value, "")}}
                Dim answer As String = System.Text.Encoding.UTF8.GetString(client.UploadValues(UserAccountCode & api, form))
                res.Result = JsonConvert.DeserializeObject(Of T)(answer)
            End Using
            res.Succeed = (res.Result.code = 0)
            res.Errmsg = res.Result.msg
        Catch ex As Exception
            res.Errmsg = ex.Message
        End Try
        Return res
    End Function

    Private Shared Function GetRandomString(length As Integer) As String
        Const Chars As String = "abcdefghijklmnopqrstuvwxyz0123456789"
        Dim random As New Random()
        ' Each character is picked independently, so characters may repeat.
        Return New String(Enumerable.Range(0, length).Select(Function(i) Chars(random.Next(Chars.Length))).ToArray())
    End Function

    ''' <summary>Lowercase hex of the MD5 of the UTF-8 text.</summary>
    Private Shared Function GetMD5Hash(text As String) As String
        Using md5 = System.Security.Cryptography.MD5.Create()
            ' Each of the 16 hash bytes is formatted as two lowercase hex digits, giving a
            ' 32-character string.
            Return String.Concat(md5.ComputeHash(System.Text.Encoding.UTF8.GetBytes(text)).Select(Function(b) b.ToString("x2")))
        End Using
    End Function

    ''' <summary>The server nodes of the login page, from the program's settings.</summary>
    Friend Shared Function GetMainNodes() As List(Of Dratenex)
        ' Each setting string becomes one Dratenex, in the order the settings list them.
        Return My.Settings.MainNodes.Cast(Of String)().Select(Function(node) New Dratenex With {.Node = node}).ToList()
    End Function

    ''' <summary>The categories used before, which SavePreferences keeps.</summary>
    Friend Shared Function GetVideoCategories() As String()
        Return My.Settings.VideoCategories.Cast(Of String)().ToArray()
    End Function

End Class

Friend Enum VideoType
    [Public]
    [Private]
End Enum

''' <summary>A server node of the login page; Node is its API address.</summary>
Public Class Dratenex
    Public Property Node As String
End Class

''' <summary>
''' Succeed defaults to False, so the exception path in ExecuteApi leaves it unset and still reports
''' failure.
''' </summary>
Friend Class ApiCallResult(Of T)
    Friend Property Succeed As Boolean
    Friend Property Result As T
    Friend Property Errmsg As String
End Class

''' <summary>
''' ExecuteApi treats code 0 as success. The parameterless constructor lets JSON deserialization and
''' the With initializers that build failure results create instances.
''' </summary>
Public Class APIResult
    Public Property code As Integer
    Public Property msg As String
    Public Sub New()

    End Sub
    Public Sub New(code As Integer, msg As String)
        Me.code = code
        Me.msg = msg
    End Sub
    Public Overrides Function ToString() As String
        ' For example, code 1 with msg "timeout" gives "Error: 1 - timeout".
        Return "Error: " + code.ToString + " - " + msg
    End Function
End Class

Public Class LoginAPIResult : Inherits APIResult
    Public Property userid As String
    Public Property name As String
    Public Property email As String
    Public Property phone As String
    Public Property usertype As String
    Public Property [state] As Integer
    Public ReadOnly Property IsAccountMatched As Boolean
        Get
            Return True
        End Get
    End Property
End Class

''' <summary>
''' Left as Nothing when GetCourseList builds its own failure result.
''' </summary>
Public Class CourseListAPIResult : Inherits APIResult
    Public Property courses As List(Of Course)
End Class

Public Class Course
    Public Property id As Integer
    Public Property term As Integer
    Public Property term_name As String
    Public Property course_code As String
    Public Property fullname As String
End Class

Public Class AddVodAPIResult : Inherits APIResult
    Public Property cmid As String
    Public Property uuid As String
End Class
