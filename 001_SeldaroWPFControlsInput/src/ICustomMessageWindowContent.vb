Namespace Global.Seldaro.WPF.Base

    ''' <summary>
    ''' Content of a CustomMessageWindow that has work to do when the window closes: OK, Yes and
    ''' Close call ExecuteOnCloseTask(True); Cancel and No don't call it.
    ''' </summary>
    Public Interface ICustomMessageWindowContent
        Sub ExecuteOnCloseTask(ByVal confirmed As Boolean)
    End Interface

End Namespace
