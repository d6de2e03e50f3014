Imports System.IO
Imports System.Net
Imports System.Web
Friend Class DratenexVideoUploader

    Private _userid As String
    Private WithEvents _uploader As New WebClient
    Friend Event UploadFileStarted(sender As Object, e As System.ComponentModel.DoWorkEventArgs)
    Friend Event UploadFileCompleted(sender As Object, e As System.Net.UploadFileCompletedEventArgs)
    Friend Event UploadFileFailed(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs)
    Friend Event UploadFileCanceled(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs)
    Friend Event UploadProgressChanged(sender As Object, e As UploadProgressChangedEventArgs)

    Private _appData As CustomerContracts.AppData
    Private _startTime As System.DateTime
    Private _previousBytes As Long

    Friend Property CurrentAppData As CustomerContracts.AppData
        Get
            Return _appData
        End Get
        Set(value As CustomerContracts.AppData)
            _appData = value
        End Set
    End Property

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
        _userid = userID
        Return res
    End Function

    Friend Sub LoginAsync(userID As String, password As String, callback As System.ComponentModel.RunWorkerCompletedEventHandler)
        Dim worker = New System.ComponentModel.BackgroundWorker()
        AddHandler worker.RunWorkerCompleted, callback
        AddHandler worker.DoWork, Sub(sender As Object, e As System.ComponentModel.DoWorkEventArgs)
                                      e.Result = Login(userID, password)
                                  End Sub
        worker.RunWorkerAsync()
    End Sub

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
        Dim result = ExecuteApi(Of WeekListAPIResult)(_userid, courseID, "certification.api&mode=getWeekList")

        If (result.Succeed) Then
            Return result.Result
        Else
            Return (New WeekListAPIResult With {.code = 1, .msg = result.Errmsg})
        End If
    End Function

    Friend Sub GetWeekListAsync(course_id As String, callback As System.ComponentModel.RunWorkerCompletedEventHandler)
        Dim uploadWorker = New System.ComponentModel.BackgroundWorker()
        AddHandler uploadWorker.RunWorkerCompleted, callback
        AddHandler uploadWorker.DoWork, Sub(sender As Object, e As System.ComponentModel.DoWorkEventArgs)
                                            e.Result = GetWeekList(course_id)
                                        End Sub
        uploadWorker.RunWorkerAsync()
    End Sub

    Friend Sub UploadVideo(filePath As String, title As String, courseId As String, weekId As String)
        '2) Post the file
        Dim fullname As String
        Dim nonse As String
        Dim signature As String
        Dim uploadUrl As String
        Dim body As String

        fullname = filePath
        _startTime = Date.Now

        nonse = GetRandomString(5)
        signature = getSignature(SessionToken, "APP_SECRET_PLACEHOLDER", nonse)

        uploadUrl = "http://upload.example/api.php?"

        body = String.Format("key={0}&signaturemethod=MD5&signature={1}&noncemethod=MD5&nonce={2}&title={3}" _
                             & "&section_id={4}&section_seq={5}",
                             SessionToken, signature, nonse, HttpUtility.UrlEncode(title), HttpUtility.UrlEncode(courseId), HttpUtility.UrlEncode(weekId))

        uploadUrl += body
        Debug.Print(uploadUrl)

        ' Send the file
        RaiseEvent UploadFileStarted(Me, Nothing)
        ' Upload the file using managed code
        Try
            _uploader.UploadFileAsync(New Uri(uploadUrl), "POST", fullname)
        Catch ex As WebException When ex.Status = WebExceptionStatus.ProtocolError
            Dim r As Stream = ex.Response.GetResponseStream
            Dim sr As New StreamReader(r)
            Do Until sr.EndOfStream
                Debug.Print(sr.ReadLine)
            Loop
            ex.Response.Close()
        End Try
    End Sub

    Friend Sub CancelUpload()
        _uploader.CancelAsync()
    End Sub

    Private Sub _uploader_UploadFileCompleted(sender As Object, e As System.Net.UploadFileCompletedEventArgs) Handles _uploader.UploadFileCompleted
        If e.Cancelled Then
            RaiseEvent UploadFileCanceled(Me, Nothing)
        ElseIf e.Error IsNot Nothing Then
            RaiseEvent UploadFileFailed(Me, Nothing)
        Else
            RaiseEvent UploadFileCompleted(Me, e)
        End If
    End Sub

    Private Sub _uploader_UploadProgressChanged(sender As Object, e As System.Net.UploadProgressChangedEventArgs) Handles _uploader.UploadProgressChanged
        ' This is the primary method to monitor upload status.
        RaiseEvent UploadProgressChanged(Me, e)
    End Sub

    Private Function getSignature(apiKey As String, secretKey As String, content As String) As String
        Dim pattern As String = apiKey & "|" & content & "|" & secretKey
        Return GetMD5Hash(pattern)
    End Function

End Class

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
