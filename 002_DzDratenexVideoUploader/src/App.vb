Imports System.Windows
Imports DocZoom.Windows.WPF.Shared

''' <summary>
''' The program's start: the command line's switches (/f:"video file" names the video to upload)
''' become the IPC properties of the host window, and MainWindow shows with that window as its
''' ParentWindow.
''' </summary>
Public Class App
    Inherits Application

    <STAThread()>
    Public Shared Sub Main(args As String())
        ' The host window is never shown, so the program ends when MainWindow closes.
        Dim application As New App With {.ShutdownMode = ShutdownMode.OnMainWindowClose}
        Dim interpreter As New CommandLine.Utility.CommandLineInterpreter(args)
        Dim host As New HostWindow
        For Each name As String In interpreter.Parameters.Keys
            host.IpcWatch.Properties.CheckPoint(name, interpreter(name))
        Next

        application.Run(New MainWindow With {.ParentWindow = host})
    End Sub

End Class
