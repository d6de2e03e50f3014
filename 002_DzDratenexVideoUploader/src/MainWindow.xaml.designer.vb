<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>  _
Partial Public Class MainWindow
    Inherits System.Windows.Window
    Implements System.Windows.Markup.IComponentConnector
    
    <System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1823:AvoidUnusedPrivateFields")>  _
    Friend WithEvents LayoutRoot As System.Windows.Controls.Grid
    
    <System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1823:AvoidUnusedPrivateFields")>  _
    Friend WithEvents LoginStateGroup As System.Windows.VisualStateGroup
    
    <System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1823:AvoidUnusedPrivateFields")>  _
    Friend WithEvents ConnectingState As System.Windows.VisualState
    
    <System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1823:AvoidUnusedPrivateFields")>  _
    Friend WithEvents NotConnectedState As System.Windows.VisualState
    
    <System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1823:AvoidUnusedPrivateFields")>  _
    Friend WithEvents CourseListLoadingState As System.Windows.VisualStateGroup
    
    <System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1823:AvoidUnusedPrivateFields")>  _
    Friend WithEvents CourseList_IdleState As System.Windows.VisualState
    
    <System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1823:AvoidUnusedPrivateFields")>  _
    Friend WithEvents CourseList_LoadingState As System.Windows.VisualState
    
    <System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1823:AvoidUnusedPrivateFields")>  _
    Friend WithEvents WeekListLoadingState As System.Windows.VisualStateGroup
    
    <System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1823:AvoidUnusedPrivateFields")>  _
    Friend WithEvents WeekList_IdleState As System.Windows.VisualState
    
    <System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1823:AvoidUnusedPrivateFields")>  _
    Friend WithEvents WeekList_LoadingState As System.Windows.VisualState
    
    <System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1823:AvoidUnusedPrivateFields")>  _
    Friend WithEvents UploadWizard As AvalonWizard.Wizard
    
    <System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1823:AvoidUnusedPrivateFields")>  _
    Friend WithEvents WizardPage_Intro As BannerWizardPage
    
    <System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1823:AvoidUnusedPrivateFields")>  _
    Friend WithEvents txtSourceFile As System.Windows.Controls.TextBox
    
    <System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1823:AvoidUnusedPrivateFields")>  _
    Friend WithEvents btnSelectSourceVideoFile As System.Windows.Controls.Button
    
    <System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1823:AvoidUnusedPrivateFields")>  _
    Friend WithEvents groupVideoFileInfo As System.Windows.Controls.GroupBox
    
    <System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1823:AvoidUnusedPrivateFields")>  _
    Friend WithEvents txtVideoFileSize As System.Windows.Controls.TextBlock
    
    <System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1823:AvoidUnusedPrivateFields")>  _
    Friend WithEvents txtVideoFileDate As System.Windows.Controls.TextBlock
    
    <System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1823:AvoidUnusedPrivateFields")>  _
    Friend WithEvents btnPlayVideo As System.Windows.Controls.Button
    
    <System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1823:AvoidUnusedPrivateFields")>  _
    Friend WithEvents chkCloseWindowAutomatically As System.Windows.Controls.CheckBox
    
    <System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1823:AvoidUnusedPrivateFields")>  _
    Friend WithEvents linkServiceHomePage As System.Windows.Documents.Hyperlink
    
    <System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1823:AvoidUnusedPrivateFields")>  _
    Friend WithEvents txtOpenServiceHomepage As System.Windows.Controls.TextBlock
    
    <System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1823:AvoidUnusedPrivateFields")>  _
    Friend WithEvents linkAbout As System.Windows.Documents.Hyperlink
    
    <System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1823:AvoidUnusedPrivateFields")>  _
    Friend WithEvents WizardPage_Login As BannerWizardPage
    
    <System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1823:AvoidUnusedPrivateFields")>  _
    Friend WithEvents panelLogin As System.Windows.Controls.StackPanel
    
    <System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1823:AvoidUnusedPrivateFields")>  _
    Friend WithEvents txtUserID As System.Windows.Controls.TextBox
    
    <System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1823:AvoidUnusedPrivateFields")>  _
    Friend WithEvents txtPassword As System.Windows.Controls.PasswordBox
    
    <System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1823:AvoidUnusedPrivateFields")>  _
    Friend WithEvents cboMainNode As System.Windows.Controls.ComboBox
    
    <System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1823:AvoidUnusedPrivateFields")>  _
    Friend WithEvents chkRememberAccount As System.Windows.Controls.CheckBox
    
    <System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1823:AvoidUnusedPrivateFields")>  _
    Friend WithEvents btnLogin As System.Windows.Controls.Button
    
    <System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1823:AvoidUnusedPrivateFields")>  _
    Friend WithEvents panelLoginProgress As System.Windows.Controls.StackPanel
    
    <System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1823:AvoidUnusedPrivateFields")>  _
    Friend WithEvents txtLoginStateMessage As System.Windows.Controls.TextBlock
    
    <System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1823:AvoidUnusedPrivateFields")>  _
    Friend WithEvents progressLogin As System.Windows.Controls.ProgressBar
    
    <System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1823:AvoidUnusedPrivateFields")>  _
    Friend WithEvents txtLoginLog As System.Windows.Controls.TextBox
    
    <System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1823:AvoidUnusedPrivateFields")>  _
    Friend WithEvents WizardPage_VideoSettings_Course As BannerWizardPage
    
    <System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1823:AvoidUnusedPrivateFields")>  _
    Friend WithEvents lstCourses As System.Windows.Controls.ListBox
    
    <System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1823:AvoidUnusedPrivateFields")>  _
    Friend WithEvents panelCourseListLoading As System.Windows.Controls.Border
    
    <System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1823:AvoidUnusedPrivateFields")>  _
    Friend WithEvents progressCourseList As Seldaro.WPF.Controls.Input.ProgressRing
    
    <System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1823:AvoidUnusedPrivateFields")>  _
    Friend WithEvents btnRefreshCourseList As System.Windows.Controls.Button
    
    <System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1823:AvoidUnusedPrivateFields")>  _
    Friend WithEvents WizardPage_VideoSettings_Week As BannerWizardPage
    
    <System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1823:AvoidUnusedPrivateFields")>  _
    Friend WithEvents lstWeeks As System.Windows.Controls.ListBox
    
    <System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1823:AvoidUnusedPrivateFields")>  _
    Friend WithEvents panelWeekListLoading As System.Windows.Controls.Border
    
    <System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1823:AvoidUnusedPrivateFields")>  _
    Friend WithEvents progressWeekList As Seldaro.WPF.Controls.Input.ProgressRing
    
    <System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1823:AvoidUnusedPrivateFields")>  _
    Friend WithEvents btnRefreshWeekList As System.Windows.Controls.Button
    
    <System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1823:AvoidUnusedPrivateFields")>  _
    Friend WithEvents WizardPage_VideoSettings As BannerWizardPage
    
    <System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1823:AvoidUnusedPrivateFields")>  _
    Friend WithEvents txtCurrentAccount As System.Windows.Controls.TextBlock
    
    <System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1823:AvoidUnusedPrivateFields")>  _
    Friend WithEvents btnLogout As System.Windows.Controls.Button
    
    <System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1823:AvoidUnusedPrivateFields")>  _
    Friend WithEvents txtTitle As System.Windows.Controls.TextBox
    
    <System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1823:AvoidUnusedPrivateFields")>  _
    Friend WithEvents txtDescription As System.Windows.Controls.TextBox
    
    <System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1823:AvoidUnusedPrivateFields")>  _
    Friend WithEvents txtTag As System.Windows.Controls.TextBox
    
    <System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1823:AvoidUnusedPrivateFields")>  _
    Friend WithEvents txtVideoCategory As System.Windows.Controls.TextBox
    
    <System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1823:AvoidUnusedPrivateFields")>  _
    Friend WithEvents btnSelectCategory As System.Windows.Controls.Button
    
    <System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1823:AvoidUnusedPrivateFields")>  _
    Friend WithEvents WizardPage_Upload As BannerWizardPage
    
    <System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1823:AvoidUnusedPrivateFields")>  _
    Friend WithEvents txtUploadPageDesc01 As System.Windows.Controls.TextBlock
    
    <System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1823:AvoidUnusedPrivateFields")>  _
    Friend WithEvents progressUpload As System.Windows.Controls.ProgressBar
    
    <System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1823:AvoidUnusedPrivateFields")>  _
    Friend WithEvents txtElapsedTime As System.Windows.Controls.TextBlock
    
    <System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1823:AvoidUnusedPrivateFields")>  _
    Friend WithEvents txtBytesSent As System.Windows.Controls.TextBlock
    
    <System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1823:AvoidUnusedPrivateFields")>  _
    Friend WithEvents txtUploadPercent As System.Windows.Controls.TextBlock
    
    <System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1823:AvoidUnusedPrivateFields")>  _
    Friend WithEvents txtUploadLog As System.Windows.Controls.TextBox
    
    <System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1823:AvoidUnusedPrivateFields")>  _
    Friend WithEvents WizardPage_Finish As BannerWizardPage
    
    <System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1823:AvoidUnusedPrivateFields")>  _
    Friend WithEvents txtVideoURL As System.Windows.Controls.TextBox
    
    <System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1823:AvoidUnusedPrivateFields")>  _
    Friend WithEvents btnCopyVideoURL As System.Windows.Controls.Button
    
    <System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1823:AvoidUnusedPrivateFields")>  _
    Friend WithEvents btnOpenVideoURL As System.Windows.Controls.Button
    
    <System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1823:AvoidUnusedPrivateFields")>  _
    Friend WithEvents imgQRCode As System.Windows.Controls.Image
    
    <System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1823:AvoidUnusedPrivateFields")>  _
    Friend WithEvents btnCopyQRCode As System.Windows.Controls.Button
    
    <System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1823:AvoidUnusedPrivateFields")>  _
    Friend WithEvents btnSaveQRCode As System.Windows.Controls.Button
    
    <System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1823:AvoidUnusedPrivateFields")>  _
    Friend WithEvents txtFinishPageDesc01 As System.Windows.Controls.TextBlock
    
    <System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1823:AvoidUnusedPrivateFields")>  _
    Friend WithEvents linkOpenOnlineClassroom As System.Windows.Documents.Hyperlink
    
    Private _contentLoaded As Boolean
    
    '''<summary>
    '''InitializeComponent
    '''</summary>
    <System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")>  _
    <System.CodeDom.Compiler.GeneratedCodeAttribute("PresentationBuildTasks", "4.0.0.0"),  _
     System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Public Sub InitializeComponent() Implements System.Windows.Markup.IComponentConnector.InitializeComponent
        If _contentLoaded Then
            Return
        End If
        _contentLoaded = True
        Dim resourceLocater As System.Uri = New System.Uri("/DzDratenexVideoUploader;component/mainwindow.xaml", System.UriKind.Relative)
        
        #If DEBUG
            System.Windows.Application.LoadComponent(Me, resourceLocater)
        #Else
            System.Windows.Application.LoadComponent(Me, resourceLocater)
        #End If
    End Sub
    
    <System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")>  _
    <System.CodeDom.Compiler.GeneratedCodeAttribute("PresentationBuildTasks", "4.0.0.0"),  _
     System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Friend Function CreateEventDelegate(ByVal delegateType As System.Type, ByVal handler As String) As System.Delegate
        Return System.Delegate.CreateDelegate(delegateType, Me, handler)
    End Function
    
    <System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Design", "CA1033:InterfaceMethodsShouldBeCallableByChildTypes"),  _
     System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Maintainability", "CA1502:AvoidExcessiveComplexity"),  _
     System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1800:DoNotCastUnnecessarily")>  _
    <System.CodeDom.Compiler.GeneratedCodeAttribute("PresentationBuildTasks", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Never),  _
     System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Public Sub Connect(ByVal connectionId As Integer, ByVal target As Object) Implements System.Windows.Markup.IComponentConnector.Connect
        If (connectionId = 1) Then
            Me.LayoutRoot = CType(target,System.Windows.Controls.Grid)
            Return
        End If
        If (connectionId = 2) Then
            Me.LoginStateGroup = CType(target,System.Windows.VisualStateGroup)
            Return
        End If
        If (connectionId = 3) Then
            Me.ConnectingState = CType(target,System.Windows.VisualState)
            Return
        End If
        If (connectionId = 4) Then
            Me.NotConnectedState = CType(target,System.Windows.VisualState)
            Return
        End If
        If (connectionId = 5) Then
            Me.CourseListLoadingState = CType(target,System.Windows.VisualStateGroup)
            Return
        End If
        If (connectionId = 6) Then
            Me.CourseList_IdleState = CType(target,System.Windows.VisualState)
            Return
        End If
        If (connectionId = 7) Then
            Me.CourseList_LoadingState = CType(target,System.Windows.VisualState)
            Return
        End If
        If (connectionId = 8) Then
            Me.WeekListLoadingState = CType(target,System.Windows.VisualStateGroup)
            Return
        End If
        If (connectionId = 9) Then
            Me.WeekList_IdleState = CType(target,System.Windows.VisualState)
            Return
        End If
        If (connectionId = 10) Then
            Me.WeekList_LoadingState = CType(target,System.Windows.VisualState)
            Return
        End If
        If (connectionId = 11) Then
            Me.UploadWizard = CType(target,AvalonWizard.Wizard)
            Return
        End If
        If (connectionId = 12) Then
            Me.WizardPage_Intro = CType(target,BannerWizardPage)
            Return
        End If
        If (connectionId = 13) Then
            Me.txtSourceFile = CType(target,System.Windows.Controls.TextBox)
            Return
        End If
        If (connectionId = 14) Then
            Me.btnSelectSourceVideoFile = CType(target,System.Windows.Controls.Button)
            Return
        End If
        If (connectionId = 15) Then
            Me.groupVideoFileInfo = CType(target,System.Windows.Controls.GroupBox)
            Return
        End If
        If (connectionId = 16) Then
            Me.txtVideoFileSize = CType(target,System.Windows.Controls.TextBlock)
            Return
        End If
        If (connectionId = 17) Then
            Me.txtVideoFileDate = CType(target,System.Windows.Controls.TextBlock)
            Return
        End If
        If (connectionId = 18) Then
            Me.btnPlayVideo = CType(target,System.Windows.Controls.Button)
            Return
        End If
        If (connectionId = 19) Then
            Me.chkCloseWindowAutomatically = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 20) Then
            Me.linkServiceHomePage = CType(target,System.Windows.Documents.Hyperlink)
            Return
        End If
        If (connectionId = 21) Then
            Me.txtOpenServiceHomepage = CType(target,System.Windows.Controls.TextBlock)
            Return
        End If
        If (connectionId = 22) Then
            Me.linkAbout = CType(target,System.Windows.Documents.Hyperlink)
            Return
        End If
        If (connectionId = 23) Then
            Me.WizardPage_Login = CType(target,BannerWizardPage)
            Return
        End If
        If (connectionId = 24) Then
            Me.panelLogin = CType(target,System.Windows.Controls.StackPanel)
            Return
        End If
        If (connectionId = 25) Then
            Me.txtUserID = CType(target,System.Windows.Controls.TextBox)
            Return
        End If
        If (connectionId = 26) Then
            Me.txtPassword = CType(target,System.Windows.Controls.PasswordBox)
            Return
        End If
        If (connectionId = 27) Then
            Me.cboMainNode = CType(target,System.Windows.Controls.ComboBox)
            Return
        End If
        If (connectionId = 28) Then
            Me.chkRememberAccount = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 29) Then
            Me.btnLogin = CType(target,System.Windows.Controls.Button)
            Return
        End If
        If (connectionId = 30) Then
            Me.panelLoginProgress = CType(target,System.Windows.Controls.StackPanel)
            Return
        End If
        If (connectionId = 31) Then
            Me.txtLoginStateMessage = CType(target,System.Windows.Controls.TextBlock)
            Return
        End If
        If (connectionId = 32) Then
            Me.progressLogin = CType(target,System.Windows.Controls.ProgressBar)
            Return
        End If
        If (connectionId = 33) Then
            Me.txtLoginLog = CType(target,System.Windows.Controls.TextBox)
            Return
        End If
        If (connectionId = 34) Then
            Me.WizardPage_VideoSettings_Course = CType(target,BannerWizardPage)
            Return
        End If
        If (connectionId = 35) Then
            Me.lstCourses = CType(target,System.Windows.Controls.ListBox)
            Return
        End If
        If (connectionId = 36) Then
            Me.panelCourseListLoading = CType(target,System.Windows.Controls.Border)
            Return
        End If
        If (connectionId = 37) Then
            Me.progressCourseList = CType(target,Seldaro.WPF.Controls.Input.ProgressRing)
            Return
        End If
        If (connectionId = 38) Then
            Me.btnRefreshCourseList = CType(target,System.Windows.Controls.Button)
            Return
        End If
        If (connectionId = 39) Then
            Me.WizardPage_VideoSettings_Week = CType(target,BannerWizardPage)
            Return
        End If
        If (connectionId = 40) Then
            Me.lstWeeks = CType(target,System.Windows.Controls.ListBox)
            Return
        End If
        If (connectionId = 41) Then
            Me.panelWeekListLoading = CType(target,System.Windows.Controls.Border)
            Return
        End If
        If (connectionId = 42) Then
            Me.progressWeekList = CType(target,Seldaro.WPF.Controls.Input.ProgressRing)
            Return
        End If
        If (connectionId = 43) Then
            Me.btnRefreshWeekList = CType(target,System.Windows.Controls.Button)
            Return
        End If
        If (connectionId = 44) Then
            Me.WizardPage_VideoSettings = CType(target,BannerWizardPage)
            Return
        End If
        If (connectionId = 45) Then
            Me.txtCurrentAccount = CType(target,System.Windows.Controls.TextBlock)
            Return
        End If
        If (connectionId = 46) Then
            Me.btnLogout = CType(target,System.Windows.Controls.Button)
            Return
        End If
        If (connectionId = 47) Then
            Me.txtTitle = CType(target,System.Windows.Controls.TextBox)
            Return
        End If
        If (connectionId = 48) Then
            Me.txtDescription = CType(target,System.Windows.Controls.TextBox)
            Return
        End If
        If (connectionId = 49) Then
            Me.txtTag = CType(target,System.Windows.Controls.TextBox)
            Return
        End If
        If (connectionId = 50) Then
            Me.txtVideoCategory = CType(target,System.Windows.Controls.TextBox)
            Return
        End If
        If (connectionId = 51) Then
            Me.btnSelectCategory = CType(target,System.Windows.Controls.Button)
            Return
        End If
        If (connectionId = 52) Then
            Me.WizardPage_Upload = CType(target,BannerWizardPage)
            Return
        End If
        If (connectionId = 53) Then
            Me.txtUploadPageDesc01 = CType(target,System.Windows.Controls.TextBlock)
            Return
        End If
        If (connectionId = 54) Then
            Me.progressUpload = CType(target,System.Windows.Controls.ProgressBar)
            Return
        End If
        If (connectionId = 55) Then
            Me.txtElapsedTime = CType(target,System.Windows.Controls.TextBlock)
            Return
        End If
        If (connectionId = 56) Then
            Me.txtBytesSent = CType(target,System.Windows.Controls.TextBlock)
            Return
        End If
        If (connectionId = 57) Then
            Me.txtUploadPercent = CType(target,System.Windows.Controls.TextBlock)
            Return
        End If
        If (connectionId = 58) Then
            Me.txtUploadLog = CType(target,System.Windows.Controls.TextBox)
            Return
        End If
        If (connectionId = 59) Then
            Me.WizardPage_Finish = CType(target,BannerWizardPage)
            Return
        End If
        If (connectionId = 60) Then
            Me.txtVideoURL = CType(target,System.Windows.Controls.TextBox)
            Return
        End If
        If (connectionId = 61) Then
            Me.btnCopyVideoURL = CType(target,System.Windows.Controls.Button)
            Return
        End If
        If (connectionId = 62) Then
            Me.btnOpenVideoURL = CType(target,System.Windows.Controls.Button)
            Return
        End If
        If (connectionId = 63) Then
            Me.imgQRCode = CType(target,System.Windows.Controls.Image)
            Return
        End If
        If (connectionId = 64) Then
            Me.btnCopyQRCode = CType(target,System.Windows.Controls.Button)
            Return
        End If
        If (connectionId = 65) Then
            Me.btnSaveQRCode = CType(target,System.Windows.Controls.Button)
            Return
        End If
        If (connectionId = 66) Then
            Me.txtFinishPageDesc01 = CType(target,System.Windows.Controls.TextBlock)
            Return
        End If
        If (connectionId = 67) Then
            Me.linkOpenOnlineClassroom = CType(target,System.Windows.Documents.Hyperlink)
            Return
        End If
        Me._contentLoaded = True
    End Sub
End Class
