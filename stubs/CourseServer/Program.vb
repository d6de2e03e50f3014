' Stand-in for the course server, which can't be had here: a console program that answers the
' uploader's API calls and takes its uploads on 127.0.0.1. Its accounts, courses and weeks come from
' a JSON data file (courses.json beside it, or the file named on the command line).
Module Program

    ''' <summary>Usage: CourseServer.exe port [data file]</summary>
    Sub Main(args As String())
        If args.Length = 0 Then
            Console.WriteLine("Usage: CourseServer.exe port [data file]")
            Environment.Exit(2)
        End If
        Dim dataFile As String = If(args.Length > 1, args(1), IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "courses.json"))
        Using server As New CourseServer(dataFile)
            server.Start(Integer.Parse(args(0)))
            Console.WriteLine("Course server listening on {0}api.php? (Ctrl+C stops it)", server.BaseUrl)
            Threading.Thread.Sleep(Threading.Timeout.Infinite)
        End Using
    End Sub

End Module
