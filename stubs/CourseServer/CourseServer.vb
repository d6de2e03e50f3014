' Stand-in for the course server, which can't be had here: its API (requestToken, getCourseList,
' getWeekList) and its upload endpoint, on 127.0.0.1, with the accounts, courses and weeks of a data
' file. The tests start it in their own process; Program.vb starts it by itself.
Imports System.Collections.Concurrent
Imports System.Collections.Specialized
Imports System.Net
Imports System.Web
Imports Newtonsoft.Json

Public Class CourseServer
    Implements IDisposable

    Private ReadOnly _data As ServerData
    Private ReadOnly _listener As New HttpListener
    Private ReadOnly _loggedIn As New ConcurrentDictionary(Of String, Boolean)

    ''' <summary>The uploaded videos, by title.</summary>
    Public ReadOnly Property Uploads As New ConcurrentDictionary(Of String, UploadedVideo)

    ''' <summary>http://127.0.0.1:port/ once started; the API and the upload answer at api.php.</summary>
    Public Property BaseUrl As String

    Public Sub New(dataFile As String)
        _data = JsonConvert.DeserializeObject(Of ServerData)(IO.File.ReadAllText(dataFile))
    End Sub

    Public Sub Start(port As Integer)
        BaseUrl = String.Format("http://127.0.0.1:{0}/", port)
        _listener.Prefixes.Add(BaseUrl)
        _listener.Start()
        Dim listening As New Threading.Thread(
            Sub()
                While True
                    Dim context As HttpListenerContext
                    Try
                        context = _listener.GetContext()
                    Catch ex As Exception
                        Return ' the listener was closed
                    End Try
                    Threading.ThreadPool.QueueUserWorkItem(Sub(state) Answer(context))
                End While
            End Sub) With {.IsBackground = True}
        listening.Start()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        _listener.Close()
    End Sub

    Private Sub Answer(context As HttpListenerContext)
        Dim query As NameValueCollection = HttpUtility.ParseQueryString(context.Request.Url.Query)
        Dim status As Integer = 200
        Dim body As Object
        If query("mode") IsNot Nothing Then
            Dim form As NameValueCollection
            Using reader As New IO.StreamReader(context.Request.InputStream, Text.Encoding.UTF8)
                form = HttpUtility.ParseQueryString(reader.ReadToEnd())
            End Using
            body = AnswerApi(query("mode"), form("userid"), form("value"))
        Else
            body = AcceptUpload(query, context.Request, status)
        End If

        Dim bytes As Byte() = Text.Encoding.UTF8.GetBytes(JsonConvert.SerializeObject(body))
        context.Response.StatusCode = status
        context.Response.ContentType = "application/json"
        context.Response.OutputStream.Write(bytes, 0, bytes.Length)
        context.Response.Close()
    End Sub

    ''' <summary>value is the password for requestToken and the course id for getWeekList.</summary>
    Private Function AnswerApi(mode As String, userID As String, value As String) As Object
        Dim account As Account = _data.accounts.FirstOrDefault(Function(a) a.userid = userID)
        If mode = "requestToken" Then
            If account Is Nothing OrElse account.password <> value Then
                Return Failure(1, "Invalid user ID or password")
            End If
            _loggedIn(account.userid) = True
            Return New With {.code = 0, .msg = "", account.userid, account.name, account.email, account.phone, account.usertype, account.state}
        End If

        If account Is Nothing OrElse Not _loggedIn.ContainsKey(account.userid) Then
            Return Failure(2, "Not logged in")
        End If
        Select Case mode
            Case "getCourseList"
                Return New With {.code = 0, .msg = "",
                    .courses = account.courses.Select(Function(c) New With {c.id, c.term, c.term_name, c.course_code, c.fullname})}
            Case "getWeekList"
                Dim course As CourseRecord = account.courses.FirstOrDefault(Function(c) c.id.ToString() = value)
                If course Is Nothing Then
                    Return Failure(3, "Unknown course")
                End If
                Return New With {.code = 0, .msg = "", course.weeks}
        End Select
        Return Failure(4, "Unknown mode")
    End Function

    ''' <summary>
    ''' Stores the posted file under its title when the signature is MD5(key|nonce|secret), key is a
    ''' user who logged in, and section_id and section_seq are that user's course and its week.
    ''' </summary>
    Private Function AcceptUpload(query As NameValueCollection, request As HttpListenerRequest, ByRef status As Integer) As Object
        Dim account As Account = _data.accounts.FirstOrDefault(Function(a) a.userid = query("key") AndAlso _loggedIn.ContainsKey(a.userid))
        If account Is Nothing OrElse query("signature") <> Md5Hex(query("key") & "|" & query("nonce") & "|" & _data.secret) Then
            status = 403
            Return Failure(5, "Invalid key or signature")
        End If
        Dim course As CourseRecord = account.courses.FirstOrDefault(Function(c) c.id.ToString() = query("section_id"))
        Dim week As WeekRecord = If(course Is Nothing, Nothing, course.weeks.FirstOrDefault(Function(w) w.id.ToString() = query("section_seq")))
        If week Is Nothing Then
            status = 400
            Return Failure(6, "Unknown course or week")
        End If
        Dim content As Byte() = ReadFilePart(request)
        If content Is Nothing Then
            status = 400
            Return Failure(7, "No file in the request")
        End If

        Uploads(query("title")) = New UploadedVideo With {.Title = query("title"), .CourseId = course.id, .WeekId = week.id, .Content = content}
        Console.WriteLine("Stored ""{0}"" ({1} bytes) in course {2}, week {3}", query("title"), content.Length, course.id, week.id)
        Return New With {.code = 0, .msg = "", .cmid = Uploads.Count.ToString(), .uuid = Guid.NewGuid().ToString()}
    End Function

    Private Shared Function Failure(code As Integer, msg As String) As Object
        Return New With {code, msg}
    End Function

    ''' <summary>The content of the first part of a multipart/form-data body.</summary>
    Private Shared Function ReadFilePart(request As HttpListenerRequest) As Byte()
        Dim boundary As String = If(request.ContentType, "").Split(";"c).Select(Function(p) p.Trim()).
            Where(Function(p) p.StartsWith("boundary=")).Select(Function(p) p.Substring(9).Trim(""""c)).FirstOrDefault()
        If boundary Is Nothing Then
            Return Nothing
        End If
        Dim body As Byte()
        Using buffer As New IO.MemoryStream
            request.InputStream.CopyTo(buffer)
            body = buffer.ToArray()
        End Using
        Dim start As Integer = IndexOf(body, Text.Encoding.ASCII.GetBytes(vbCrLf & vbCrLf), 0)
        Dim finish As Integer = If(start < 0, -1, IndexOf(body, Text.Encoding.ASCII.GetBytes(vbCrLf & "--" & boundary), start))
        If finish < 0 Then
            Return Nothing
        End If
        Return body.Skip(start + 4).Take(finish - start - 4).ToArray()
    End Function

    Private Shared Function IndexOf(data As Byte(), pattern As Byte(), from As Integer) As Integer
        For i As Integer = from To data.Length - pattern.Length
            Dim j As Integer = 0
            While j < pattern.Length AndAlso data(i + j) = pattern(j)
                j += 1
            End While
            If j = pattern.Length Then
                Return i
            End If
        Next
        Return -1
    End Function

    Private Shared Function Md5Hex(text As String) As String
        Using md5 = System.Security.Cryptography.MD5.Create()
            Return String.Concat(md5.ComputeHash(System.Text.Encoding.UTF8.GetBytes(text)).Select(Function(b) b.ToString("x2")))
        End Using
    End Function

End Class

Public Class UploadedVideo
    Public Property Title As String
    Public Property CourseId As Integer
    Public Property WeekId As Integer
    Public Property Content As Byte()
End Class

Public Class ServerData
    Public Property secret As String
    Public Property accounts As New List(Of Account)
End Class

Public Class Account
    Public Property userid As String
    Public Property password As String
    Public Property name As String
    Public Property email As String
    Public Property phone As String
    Public Property usertype As String
    Public Property state As Integer
    Public Property courses As New List(Of CourseRecord)
End Class

Public Class CourseRecord
    Public Property id As Integer
    Public Property term As Integer
    Public Property term_name As String
    Public Property course_code As String
    Public Property fullname As String
    Public Property weeks As New List(Of WeekRecord)
End Class

Public Class WeekRecord
    Public Property id As Integer
    Public Property name As String
End Class
