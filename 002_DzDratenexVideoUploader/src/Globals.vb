Imports DocZoom.Windows.WPF.Shared

''' <summary>
''' The program's own names and values that its windows share.
''' </summary>
Friend Module Globals

    Friend Const APP_FRIENDLY_NAME As String = "Dratenex Video Uploader"

    Friend Const ServiceHomePageUrl As String = "http://www.vendor.example/"

    ''' <summary>The separator that the message texts put around their paragraphs.</summary>
    Friend Const ESC As String = vbCrLf

    ''' <summary>The version of the running program, assigned when the main window loads.</summary>
    Friend AppVersion As String

    Friend Sub LogEvent(message As String, logType As ClientAppLogger.EnumLogType)
        ClientAppLogger.LogEvent(message, logType)
    End Sub

End Module
