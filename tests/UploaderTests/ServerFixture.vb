Imports System.IO
Imports System.Net
Imports System.Net.Sockets

''' <summary>
''' The stand-in course server on a free loopback port, with accounts, courses and weeks from a data
''' file that the tests write.
''' </summary>
Public Class ServerFixture
    Implements IDisposable

    Public Const DataJson As String = "{""secret"": ""APP_SECRET_PLACEHOLDER"", ""accounts"": [" &
        "{""userid"": ""teacher1"", ""password"": ""pass1"", ""name"": ""Ada Teacher"", ""courses"": [" &
        "{""id"": 101, ""fullname"": ""Biology 101"", ""weeks"": [{""id"": 1, ""name"": ""Cells""}, {""id"": 2, ""name"": ""Genetics""}]}," &
        "{""id"": 102, ""fullname"": ""Chemistry 110"", ""weeks"": [{""id"": 1, ""name"": ""Atoms""}]}]}]}"

    Public ReadOnly Property Server As CourseServer.CourseServer

    ''' <summary>The API address of the server's node, as the login page's combo gives it.</summary>
    Public ReadOnly Property Node As String

    Public Sub New()
        Dim dataFile As String = Path.GetTempFileName()
        File.WriteAllText(dataFile, DataJson)
        Server = New CourseServer.CourseServer(dataFile)
        Server.Start(FreePort())
        Node = Server.BaseUrl & "api.php?"
        DzDratenexVideoUploader.My.MySettings.Default.UploadUrl = Node
    End Sub

    Public Shared Function FreePort() As Integer
        Dim probe As New TcpListener(IPAddress.Loopback, 0)
        probe.Start()
        Dim port As Integer = CType(probe.LocalEndpoint, IPEndPoint).Port
        probe.Stop()
        Return port
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Server.Dispose()
    End Sub

End Class
