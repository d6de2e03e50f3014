Imports System.IO
Imports System.Threading

''' <summary>
''' The uploader as MainWindow drives it: login, the course and week lists, and the upload, against
''' the stand-in course server on loopback.
''' </summary>
Public Class UploaderTests
    Implements IClassFixture(Of ServerFixture)

    ''' <summary>
    ''' xUnit builds one ServerFixture for the whole class, so every test here shares one server and
    ''' its Uploads dictionary; titles must differ between tests.
    ''' </summary>
    Private ReadOnly _fixture As ServerFixture

    Public Sub New(fixture As ServerFixture)
        _fixture = fixture
    End Sub

    Private Function NewUploader(password As String) As DratenexVideoUploader
        ' The node comes from the fixture, so every call goes to the loopback server built from
        ' DataJson.
        Dim uploader As New DratenexVideoUploader(logonUserID:="teacher1", logonPassword:=password, mainSiteNode:=_fixture.Node)
        uploader.Simulate = False
        Return uploader
    End Function

    <Fact>
    Public Sub Logon_WithTheRightPassword_GivesTheDisplayName()
        Dim uploader As DratenexVideoUploader = NewUploader("pass1")

        Assert.True(uploader.Logon().Result)
        Assert.Equal("Ada Teacher", uploader.UserDisplayName)
        Assert.True(uploader.IsAuthenticated)
    End Sub

    <Fact>
    Public Sub Logon_Failures_GiveTheReason()
        Dim wrongPassword As DratenexVideoUploader = NewUploader("wrong")
        Assert.Equal("Invalid user ID or password", wrongPassword.Logon().ErrorMessage)
        Assert.False(wrongPassword.IsAuthenticated)

        Assert.Equal("Empty username and password", NewUploader("").Logon().ErrorMessage)

        ' FreePort's probe listener has already stopped and nothing else is started on that port,
        ' so the connection fails; only a non-empty message is required, not any particular
        ' wording.
        Dim noServer As New DratenexVideoUploader("teacher1", "pass1", "http://127.0.0.1:" & ServerFixture.FreePort() & "/api.php?")
        Dim result = noServer.Logon()
        Assert.False(result.Result)
        Assert.False(String.IsNullOrEmpty(result.ErrorMessage))
    End Sub

    <Fact>
    Public Sub CourseList_AndTheWeeksOfACourse()
        Dim uploader As DratenexVideoUploader = NewUploader("pass1")
        uploader.Logon()

        ' Names come back in DataJson's order for teacher1's courses.
        Assert.Equal({"Biology 101", "Chemistry 110"}, uploader.GetCourseList().Courses.Select(Function(c) c.fullname))
        Assert.Equal({"Cells", "Genetics"}, uploader.GetWeekList("101").Weeks.Select(Function(w) w.name))

        ' DataJson has no course 999, so the server answers with code 1 and a message rather than
        ' a list.
        Dim unknown As WeekListAPIResult = uploader.GetWeekList("999")
        Assert.Equal(1, unknown.code)
        Assert.Equal("Unknown course", unknown.msg)
    End Sub

    Private Class UploadRun
        ''' <summary>
        ''' Both the completed handler and the failed handler set Done, so the wait ends on either
        ''' outcome and the test then checks which field was filled.
        ''' </summary>
        Public ReadOnly Done As New ManualResetEventSlim()
        ''' <summary>
        ''' -1 shows that HttpUploadStarted never fired, since a real size is never negative.
        ''' </summary>
        Public UploadSize As Long = -1
        Public BytesSent As Long
        Public Completed As HttpUploadCompletedEventArgs
        Public Failed As HttpUploadFailedEventArgs
    End Class

    ''' <summary>Uploads the bytes as MainWindow's BeginUpload does, to the week of the course whose weeks were listed.</summary>
    Private Function Upload(content As Byte(), title As String, courseID As String, weekID As String) As UploadRun
        Dim uploader As DratenexVideoUploader = NewUploader("pass1")
        uploader.Logon()
        ' The upload below is given only the week ID, yet the stored video is checked for course
        ' 101, so the course must reach the upload through this listing.
        uploader.GetWeekList(courseID)
        Dim videoFile As String = Path.GetTempFileName()
        File.WriteAllBytes(videoFile, content)

        Dim run As New UploadRun
        AddHandler uploader.HttpUploadStarted, Sub(sender, e) run.UploadSize = e.UploadSize
        ' Only the highest count seen is kept, so the check at the end does not depend on the
        ' order in which progress events arrive.
        AddHandler uploader.HttpUploadProgressChanged, Sub(sender, e) run.BytesSent = Math.Max(run.BytesSent, e.BytesSent)
        AddHandler uploader.HttpUploadCompleted, Sub(sender, e)
                                                      run.Completed = e
                                                      run.Done.Set()
                                                  End Sub
        AddHandler uploader.HttpUploadFailed, Sub(sender, e)
                                                   run.Failed = e
                                                   run.Done.Set()
                                               End Sub
        uploader.VideoFileToUpload = videoFile
        uploader.VideoName = title
        uploader.VideoLessonContentElement = weekID
        uploader.VideoType = VideoType.Public
        uploader.BeginUploadVideoFile()
        ' If neither event fires within 60 seconds, the test fails here instead of hanging.
        Assert.True(run.Done.Wait(TimeSpan.FromSeconds(60)), "the upload did not end")
        Return run
    End Function

    <Fact>
    Public Sub Upload_ArrivesByteForByte_InTheWeekPicked()
        ' 300000 bytes cycling through 0 to 250 are larger than one small buffer, and misplaced or
        ' dropped chunks change the content, so the byte-for-byte comparison catches them.
        Dim content As Byte() = Enumerable.Range(0, 300000).Select(Function(i) CByte(i Mod 251)).ToArray()

        ' The "&" in the title would split an unencoded form field; finding the video under the
        ' full title shows it arrived intact.
        Dim run As UploadRun = Upload(content, "Lesson 2 & more", "101", "2")

        Assert.Null(run.Failed)
        Assert.NotNull(run.Completed)
        Assert.Equal(content.Length, run.UploadSize)
        Assert.True(run.BytesSent >= content.Length, "progress reported " & run.BytesSent & " bytes sent")
        Dim stored As CourseServer.UploadedVideo = _fixture.Server.Uploads("Lesson 2 & more")
        Assert.Equal(content, stored.Content)
        Assert.Equal(101, stored.CourseId)
        Assert.Equal(2, stored.WeekId)
    End Sub

    <Fact>
    Public Sub Upload_ToAWeekTheCourseLacks_IsReportedAsFailed()
        ' Course 102 has only week 1 in DataJson, so week 2 is rejected with HTTP 400, the
        ' metadata JSON is still handed to the failure event, and nothing is stored.
        Dim run As UploadRun = Upload({1, 2, 3}, "Rejected", "102", "2")

        Assert.Null(run.Completed)
        Assert.Contains("400", run.Failed.ErrorMessage)
        Assert.Contains("""VideoName"":""Rejected""", run.Failed.VideoInfoJSON)
        Assert.False(_fixture.Server.Uploads.ContainsKey("Rejected"))
    End Sub

End Class
