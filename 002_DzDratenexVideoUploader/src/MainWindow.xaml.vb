Imports System.ComponentModel
Imports System.Net
Imports System.Reflection
Imports System.Windows
Imports System.Windows.Controls
Imports AvalonWizard
Imports CustomerContracts
Imports DocZoom.Windows.WPF.Shared
Imports DocZoom.Windows.WPF.Shared.ClientAppLogger
Imports Newtonsoft.Json


Partial Public Class MainWindow

    ''' <summary>
    ''' A new uploader is created on every login click. Because it is declared WithEvents, the
    ''' Handles clauses below follow each new instance.
    ''' </summary>
    Private WithEvents _uploader As DratenexVideoUploader
    ''' <summary>
    ''' Created in the Loaded handler with a 300 ms interval and with the percent and time
    ''' converters set there.
    ''' </summary>
    Private WithEvents _uploadTimer As simpleTimer
    Private WithEvents _appUpdater As wizAppUpdateClientUI.AppUpdater

    ''' <summary>
    ''' The window that hosts the uploader: its IPC properties carry the start's values, and its
    ''' title and height follow the current page.
    ''' </summary>
    Friend Property ParentWindow As HostWindow

    Public Sub New()

        InitializeComponent()

    End Sub

    '<><><><><><><><><><><><><><><><><><><><><><><><><><><><><><><><><>
    '<><><><><><><><><><><><><><><><><><><><><><><><><><><><><><><><><>
    '                        WINDOW HANDLERS
    '<><><><><><><><><><><><><><><><><><><><><><><><><><><><><><><><><>
    '<><><><><><><><><><><><><><><><><><><><><><><><><><><><><><><><><>

    '-- Window loaded
    Private Sub MainWindow_Loaded(sender As Object, e As RoutedEventArgs) Handles Me.Loaded
        ' Read from the entry assembly, so the version shown is that of the launching executable.
        AppVersion = Assembly.GetEntryAssembly.GetName.Version.ToString()

        '-- initialize window title
        Me.Title = Title
        Me.Width = 960

        '-- init main page
        Me.WizardPage_Intro.Title = Title


        '-- check for autobrowse
        Dim shouldAutoBrowseMode As Boolean = False
        Dim mainSourceVideoFilepath As String = ""
        Dim hostHttpRequest As HttpListenerRequest = Nothing
        ' Any exception while reading IPC properties is swallowed. Values read before the failure
        ' are kept, so if the path was read but the request cast throws, auto-browse mode stays on
        ' and hostHttpRequest stays Nothing.
        Try
            If Me.ParentWindow IsNot Nothing Then

                '-- get any source video file parameter
                mainSourceVideoFilepath = Me.ParentWindow.GetIpcPropertyValue("f")
                ' Auto-browse mode is on only when the "f" property holds a non-empty path.
                ' The set-up below runs either way; auto-browse adds the file's info to it.
                shouldAutoBrowseMode = Not (mainSourceVideoFilepath.IsNullOrEmpty())


                '-- get the http request from ipc
                hostHttpRequest = DirectCast(Me.ParentWindow.GetIpcPropertyValue("hostHttpRequest"), HttpListenerRequest)

            End If
        Catch ex As Exception
        End Try


        '-- set-up for every start; with a source file, its info is added below

            '-- init main page
            Me.WizardPage_Intro.Title = Title

            '-- hide file info box
            Me.groupVideoFileInfo.Visibility = Windows.Visibility.Collapsed

            '-- add the welcome log text
#If DEBUG Then

#Else
            ' Release builds only. Debug builds start with an empty login log.
            Me.txtLoginLog.AppendText(String.Concat("Welcome to ", APP_FRIENDLY_NAME, "!"))
            Me.txtLoginLog.AppendText(String.Format("{0}{0}", vbCrLf))
#End If

            '-- populate the main nodes combo
            Me.cboMainNode.ItemsSource = DratenexVideoUploader.GetMainNodes
            ' Default to the first node. This may be overridden below by the cached node when
            ' credentials are remembered.
            Me.cboMainNode.SelectedIndex = 0

            '-- setup video categories autocomplete
            PopulateAutoCompleteTextBox(Me.txtVideoCategory, _
                               AddressOf DratenexVideoUploader.GetVideoCategories, _
                               AddressOf HandleGetCategoriesError)

            '-- check for credential caching 
            Me.chkRememberAccount.IsChecked = (My.Settings.RememberCredentials = True)
            ' IsChecked is a nullable Boolean, and comparing with True treats an indeterminate
            ' state as unchecked.
            If Me.chkRememberAccount.IsChecked = True Then
                '-- show previously used userid
                Me.txtUserID.Text = My.Settings.CachedUserID

                '-- show cached account code
                If Not My.Settings.CachedDratenexNode.IsNullOrEmpty Then
                    ' Selects the first node whose Node equals the cached value. If none matches,
                    ' the index set above (0) stays in effect.
                    For i As Integer = 0 To Me.cboMainNode.Items.Count - 1
                        ' GetMainNodes must return Dratenex items. The same cast is used when the
                        ' logon uploader is built.
                        Dim aNode = DirectCast(Me.cboMainNode.Items(i), Dratenex)
                        If aNode.Node = My.Settings.CachedDratenexNode Then
                            Me.cboMainNode.SelectedIndex = i
                            Exit For
                        End If
                    Next
                End If

                '-- clear password box
                Me.txtPassword.Clear()
            Else
                ' The user id is cleared when credentials are not remembered, so no earlier id is
                ' shown.
                Me.txtUserID.Clear()
            End If

            '-- set dynamic respond options
            Me.chkCloseWindowAutomatically.IsChecked = (My.Settings.AutoCloseForm = True)

            '-- set starting visual state
            VisualStateManager.GoToElementState( _
                stateGroupsRoot:=Me.LayoutRoot, _
                stateName:=Me.NotConnectedState.Name, _
                useTransitions:=True)
            ' The login and course-list states belong to separate state groups, so each group
            ' needs its own GoToElementState call.
            VisualStateManager.GoToElementState( _
                stateGroupsRoot:=Me.LayoutRoot, _
                stateName:=Me.CourseList_IdleState.Name, _
                useTransitions:=True)


            '-- Initialize upload timer
            _uploadTimer = New simpleTimer With {.Interval = TimeSpan.FromMilliseconds(300)}

            '-- Progress percentage measured in 100%
            _uploadTimer.SetUnitConverter(Function(unitValue As Double) As Integer
                                              ' Converts a 0 to 1 fraction to a whole percent.
                                              ' CInt rounds half to even, so 0.425 gives 42 and
                                              ' 0.435 gives 44.
                                              Return CInt(unitValue * 100)
                                          End Function)
            '-- Progress text
            _uploadTimer.SetValueConverter(Function(d As TimeSpan) As String
                                               Return d.ToString("dd" & "\ \d\a\y\s\ " & _
                                                     "hh\:mm\:ss")
                                           End Function)
            '-- the upload page shows the timer's values
            Me.WizardPage_Upload.DataContext = _uploadTimer


            '-- begin with first page
            Me.UploadWizard.SelectedIndex = 0                 'first

            '-- show about page
            Me.UploadWizard.ShowAboutPage = True
            Me.UploadWizard.AboutPageTitle = "Dratenex Video Uploader"
            Me.UploadWizard.AboutPageDescription = " "
            Me.UploadWizard.AboutPageContent = CreateWizardPageContent(New AboutBox())

        If shouldAutoBrowseMode Then

            '-- show file info box
            Me.groupVideoFileInfo.Visibility = Windows.Visibility.Visible

            '-- populate video info
            Dim fi As New IO.FileInfo(mainSourceVideoFilepath)
            Me.txtSourceFile.Text = fi.Name
            Me.txtVideoFileDate.Text = fi.CreationTime.ToString
            Me.txtVideoFileSize.Text = FileBytesToString(fi.Length)
            ' The full path must be in this Tag before RefreshIpcWatchIfNeeded runs, because that
            ' method reads it and does nothing while it is Nothing.
            Me.btnPlayVideo.Tag = fi.FullName

            '-- refresh ipc watch info
            ' (this is needed because we are going to auto-start the upload
            '  and at that point, we will be auto-starting the ipc watch; if
            '  we dont refresh here, the ipc watch info will be wrong since
            '  this begin upload function may have simply refreshed it with
            '  the same info twice)
            RefreshIpcWatchIfNeeded()


        End If


        '-- Initialize application updater
        _appUpdater = New wizAppUpdateClientUI.AppUpdater
        ' Both approval requirements are turned off for this updater.
        _appUpdater.RequireWizApprovalToApply = False
        _appUpdater.RequireWizApprovalToInstall = False


    End Sub

    '-- Window content rendered
    Private Sub MainWindow_ContentRendered(sender As Object, e As EventArgs)

    End Sub

    '-- Window closing
    Private Sub MainWindow_Closing(sender As Object, e As CancelEventArgs) Handles Me.Closing

        ' Closing is never cancelled here.
        e.Cancel = False

    End Sub


    '<><><><><><><><><><><><><><><><><><><><><><><><><><><><><><><><><>
    '<><><><><><><><><><><><><><><><><><><><><><><><><><><><><><><><><>
    '                            PAGE: INTRO
    '<><><><><><><><><><><><><><><><><><><><><><><><><><><><><><><><><>
    '<><><><><><><><><><><><><><><><><><><><><><><><><><><><><><><><><>

    '-- Launching wizard page
    Private Sub WizardPage_Intro_Launching()

    End Sub

    '-- Waiting for wizard page to finish initializing
    Private Sub WizardPage_Intro_Initializing()

    End Sub

    '-- Exiting wizard page
    Private Sub WizardPage_Intro_Exiting()

    End Sub

    '-- Closing wizard page
    Private Sub WizardPage_Intro_Closing()

    End Sub

    '-- Page confirmation: Validate
    Private Function ValidatePage_Intro() As Boolean

        Return True

    End Function

    '-- ready to begin the upload process automatically
    Private Sub RefreshIpcWatchIfNeeded()

        '-- Initialize the parent application's IPC watch with this location
        If Me.ParentWindow IsNot Nothing AndAlso _
           Me.ParentWindow.IpcWatch IsNot Nothing AndAlso _
           Me.btnPlayVideo.Tag IsNot Nothing Then

            '-- update ipc property
            Me.ParentWindow.IpcWatch.Properties.CheckPoint("uploadFile", DirectCast(Me.btnPlayVideo.Tag, String))

        End If

    End Sub

    '-- CLICK: show event history
    Private Sub btnShowEventHistory_Click(sender As Object, e As RoutedEventArgs)

        '-- show event history
        ShowDeveloperConsole()

    End Sub

    '-- CLICK: config proxy settings
    Private Sub btnConfigProxyServer_Click(sender As Object, e As RoutedEventArgs)

        '-- show proxy config dialog
        Dim ok As Boolean
        ConfigProxySettings(Me, ok)

    End Sub

    Private Sub UploadWizard_CurrentPageChanged(sender As Object, e As CurrentPageChangedEventArgs) Handles UploadWizard.CurrentPageChanged

        '-- update the application with window title
        If e.CurrentIndex >= 0 Then
            ' The cast requires every wizard page to be a BannerWizardPage, as all pages declared
            ' for this window are. A negative index is skipped, and ParentWindow must be set
            ' whenever a page becomes current.
            Me.ParentWindow.Title = String.Concat(Me.Title, " - ", CType(Me.UploadWizard.SelectedPage, BannerWizardPage).WindowTitle)
            ' The parent window height follows the page. For example, a PageHeight of 420 gives a
            ' parent height of 451.
            Me.ParentWindow.Height = CType(Me.UploadWizard.SelectedPage, BannerWizardPage).PageHeight + 31
        End If

    End Sub

    Private Sub UploadWizard_PageConfirm(sender As Object, e As WizardPageConfirmEventArgs) Handles UploadWizard.PageConfirm


    End Sub

    '-- Page confirmation: Validate current page
    Private Function ValidateCurrentPage() As Boolean

        Return True

    End Function


    '-- CLICK: brows source video file
    Private Sub btnSelectSourceVideoFile_Click(sender As Object, e As RoutedEventArgs) Handles btnSelectSourceVideoFile.Click


        '-- show file selection dialog

        Const DLG_TITLE As String = APP_FRIENDLY_NAME & " - Open Video File"

        ' The first filter entry is the one selected when the dialog opens.
        Dim od As New Microsoft.Win32.OpenFileDialog
        od.Filter = "Video Files (*.wmv;*.avi;*.mpg)|*.wmv;*.avi;*.mpg|" & _
                    "Windows Media Video (*.wmv)|*.wmv|" & _
                    "Mpeg Video Files (*.avi;*.mpg)|*.avi;*.mpg|" & _
                    "All Files (*.*)|*.*"

        '-- show open file dialog
        If od.ShowDialog(Me) Then

            '-- image selected
            Dim fi As New IO.FileInfo(od.FileName)
            Me.txtSourceFile.Text = fi.Name
            Me.txtVideoFileDate.Text = fi.CreationTime.ToString
            Me.txtVideoFileSize.Text = FileBytesToString(fi.Length)
            ' The Tag keeps the full path while the text box shows only the file name.
            ' RefreshIpcWatchIfNeeded reads this Tag.
            Me.btnPlayVideo.Tag = fi.FullName
            Me.groupVideoFileInfo.Visibility = Windows.Visibility.Visible

        Else

            '-- no selection

        End If


    End Sub


    '<><><><><><><><><><><><><><><><><><><><><><><><><><><><><><><><><>
    '<><><><><><><><><><><><><><><><><><><><><><><><><><><><><><><><><>
    '                            PAGE: VIDEO SETTINGS
    '<><><><><><><><><><><><><><><><><><><><><><><><><><><><><><><><><>
    '<><><><><><><><><><><><><><><><><><><><><><><><><><><><><><><><><>


    '-- CLICK: open service homepage in browser
    Private Sub linkServiceHomePage_RequestNavigate(sender As Object, e As Navigation.RequestNavigateEventArgs) Handles linkServiceHomePage.RequestNavigate
        Browse(ServiceHomePageUrl)
    End Sub

    '-- CLICK: open about page
    Private Sub linkAbout_RequestNavigate(sender As Object, e As System.Windows.Navigation.RequestNavigateEventArgs) Handles linkAbout.RequestNavigate
        Me.UploadWizard.GoToAboutPage()
    End Sub

    '-- error while loading video categories
    Private Sub HandleGetCategoriesError(ByVal errMsg As String)

    End Sub

    '<><><><><><><><><><><><><><><><><><><><><><><><><><><><><><><><><>
    '<><><><><><><><><><><><><><><><><><><><><><><><><><><><><><><><><>
    '                            PAGE: LOGIN
    '<><><><><><><><><><><><><><><><><><><><><><><><><><><><><><><><><>
    '<><><><><><><><><><><><><><><><><><><><><><><><><><><><><><><><><>


    '-- Launching wizard page
    Private Sub WizardPage_Login_Launching(sender As Object, e As RoutedEventArgs) Handles WizardPage_Login.Launching

        '-- set focus to userid
        If Me.txtUserID.Text.IsNullOrEmpty Then
            ' Focus is queued at Input priority so it runs after the page is shown. The Else
            ' branch focuses the password box immediately.
            Me.txtUserID.Dispatcher.BeginInvoke(System.Windows.Threading.DispatcherPriority.Input, _
                                                New Action(Sub()
                                                               Me.txtUserID.Focus()
                                                               Me.txtUserID.SelectAll()
                                                           End Sub))
        Else
            Me.txtPassword.Focus()
        End If

    End Sub

    '-- perform logon in the background
    Private Sub PerformLogon()

        '-- declare backgroundworker
        Dim bw As New BackgroundWorker
        bw.WorkerReportsProgress = False
        bw.WorkerSupportsCancellation = False

        AddHandler bw.DoWork, _
            Sub(sender As Object, e As DoWorkEventArgs)

                '-- perform logon
                Dim logonResult As BooleanResult = _uploader.Logon()

                '-- update UI (post on UI thread at this point)
                Me.Dispatcher.Invoke( _
                    System.Windows.Threading.DispatcherPriority.Normal, _
                    New System.Threading.ThreadStart(Sub()

                                                         ' Only the user id, the account code and the
                                                         ' remember flag are written to settings. The
                                                         ' password is never persisted here.
                                                         If logonResult.Result Then

                                                             '-- check if we should save password
                                                             If Me.chkRememberAccount.IsChecked = True Then
                                                                 ' Settings are saved only after a successful logon,
                                                                 ' so a failed attempt leaves the previously cached
                                                                 ' values untouched.
                                                                 My.Settings.CachedUserID = _uploader.UserID
                                                                 ' Loaded restores the combo by comparing
                                                                 ' CachedDratenexNode with each Dratenex.Node, so
                                                                 ' this value must match the node chosen at login.
                                                                 ' Otherwise the combo falls back to the first node.
                                                                 My.Settings.CachedDratenexNode = _uploader.UserAccountCode
                                                                 My.Settings.RememberCredentials = True
                                                                 My.Settings.Save()
                                                             Else
                                                                 My.Settings.CachedUserID = ""
                                                                 My.Settings.CachedDratenexNode = ""
                                                                 My.Settings.RememberCredentials = False
                                                                 My.Settings.Save()
                                                             End If


                                                             '-- browse to next page
                                                             Me.UploadWizard.SelectedIndex += 1

                                                         Else

                                                             '-- stop download progress timer
                                                             _uploadTimer.Stop()
                                                             ' Stopped and reset so the next attempt starts its
                                                             ' timing from zero.
                                                             _uploadTimer.ResetTimer()

                                                             '-- change visual states
                                                             VisualStateManager.GoToElementState( _
                                                                 stateGroupsRoot:=Me.LayoutRoot, _
                                                                 stateName:=Me.NotConnectedState.Name, _
                                                                 useTransitions:=True)

                                                             '-- show error message
                                                             DzDratenexVideoUploader.LogEvent(String.Concat("ERROR:  ", logonResult.ErrorMessage), EnumLogType.DebugError)
                                                             ' ESC is stripped from the server message first, so
                                                             ' the text carries only the two ESC markers added
                                                             ' around it.
                                                             MessageBox.Show( _
                                                                 messageBoxText:= _
                                                                      String.Concat( _
                                                                        ESC, _
                                                                        logonResult.ErrorMessage.Replace(ESC, ""), _
                                                                        ESC), _
                                                                  caption:="Unable to Logon to Account", _
                                                                  button:=MessageBoxButton.OK, _
                                                                  icon:=MessageBoxImage.Error)

                                                             '-- log: done
                                                             Me.txtLoginLog.AppendText( _
                                                                 String.Concat(" Error:  ", logonResult.ErrorMessage, vbCrLf))

                                                             '-- scroll log to most recent entry
                                                             Me.txtLoginLog.ScrollToEnd()

                                                         End If

                                                     End Sub))

            End Sub

        '-- start work thread
        bw.RunWorkerAsync()

    End Sub

    '-- Page confirmation: Validate
    Private Function ValidatePage_Login() As Boolean
        Return True
    End Function

    '-- CLICK: logon to account
    Private Sub btnLogin_Click(sender As Object, e As RoutedEventArgs) Handles btnLogin.Click

        '-- clear log area
        Me.txtLoginLog.Text = ""
        ' The log is cleared on each attempt, so it shows only the current logon.
        Me.txtLoginLog.AppendText("Logging in..." & vbCrLf)

        '-- change visual states
        VisualStateManager.GoToElementState( _
            stateGroupsRoot:=Me.LayoutRoot, _
            stateName:=Me.ConnectingState.Name, _
            useTransitions:=True)

        '-- configure uploader
        _uploader = New DratenexVideoUploader( _
                logonUserID:=Me.txtUserID.Text.Trim, _
                logonPassword:=Me.txtPassword.Password, _
                mainSiteNode:=DirectCast(Me.cboMainNode.SelectedItem, Dratenex).Node)

        '-- show simulation
        _uploader.Simulate = False

        '-- perform logon
        PerformLogon()

    End Sub

    '-- key pressed in user id box
    Private Sub txtUserID_PreviewKeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Input.KeyEventArgs)

    End Sub

    '-- key pressed in password box
    Private Sub txtPassword_PreviewKeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Input.KeyEventArgs)

    End Sub

    '-- Exiting wizard page
    Private Sub WizardPage_Login_Exiting()

    End Sub

    '-- Closing wizard page
    Private Sub WizardPage_Login_Closing()

    End Sub

    '-- append a line to the login log
    Private Sub AppendLoginLog(ByVal message As String)

        '-- update UI (post on UI thread at this point)
        Me.Dispatcher.Invoke( _
            System.Windows.Threading.DispatcherPriority.Normal, _
            New System.Threading.ThreadStart(Sub()
                                                 ' Invoke blocks the caller until the text is
                                                 ' appended, so log lines keep the order in which
                                                 ' they were sent.
                                                 Me.txtLoginLog.AppendText(message)
                                             End Sub))

    End Sub


    '<><><><><><><><><><><><><><><><><><><><><><><><><><><><><><><><><>
    '<><><><><><><><><><><><><><><><><><><><><><><><><><><><><><><><><>
    '                     PAGE: VIDEO SETTINGS  - COURSE LIST
    '<><><><><><><><><><><><><><><><><><><><><><><><><><><><><><><><><>
    '<><><><><><><><><><><><><><><><><><><><><><><><><><><><><><><><><>


    '-- Launching wizard page
    Private Sub WizardPage_VideoSettings_Course_Launching()

    End Sub


    '-- Waiting for wizard page to finish initializing
    Private Sub WizardPage_VideoSettings_Course_Initializing() Handles WizardPage_VideoSettings_Course.Initializing

        '-- load course list
        RefreshCourseList()

    End Sub

    '-- Refresh course list
    Private Sub RefreshCourseList()

        '-- show loading state
        VisualStateManager.GoToElementState( _
            stateGroupsRoot:=Me.LayoutRoot, _
            stateName:=Me.CourseList_LoadingState.Name, _
            useTransitions:=True)

        '-- declare backgroundworker
        Dim bw As New BackgroundWorker
        bw.WorkerReportsProgress = False
        bw.WorkerSupportsCancellation = False

        AddHandler bw.DoWork, _
            Sub(sender As Object, e As DoWorkEventArgs)

                '-- get the course list
                Dim courseListResult As CourseListAPIResult = _uploader.GetCourseList()

                '-- update UI (post on UI thread at this point)
                Me.Dispatcher.Invoke( _
                System.Windows.Threading.DispatcherPriority.Normal, _
                New System.Threading.ThreadStart(Sub()

                                                     '-- show output
                                                     Me.lstCourses.ItemsSource = courseListResult.Courses

                                                     '-- scroll log to most recent entry
                                                     Me.Dispatcher.BeginInvoke( _
                                                         System.Windows.Threading.DispatcherPriority.ApplicationIdle, _
                                                         New Action(Sub() Me.txtLoginLog.ScrollToEnd()))


                                                     '-- update UI (post on UI thread at this point)
                                                     Me.Dispatcher.Invoke( _
                                                         System.Windows.Threading.DispatcherPriority.Normal, _
                                                         New System.Threading.ThreadStart(Sub()

                                                                                              '-- show ready state
                                                                                              VisualStateManager.GoToElementState( _
                                                                                                  stateGroupsRoot:=Me.LayoutRoot, _
                                                                                                  stateName:=Me.CourseList_IdleState.Name, _
                                                                                                  useTransitions:=True)


                                                                                          End Sub))

                                                 End Sub))

            End Sub

        '-- start work thread
        bw.RunWorkerAsync()

    End Sub

    '-- CLICK: refresh course list
    Private Sub btnRefreshCourseList_Click(sender As Object, e As RoutedEventArgs) Handles btnRefreshCourseList.Click

        RefreshCourseList()

    End Sub

    '-- Page confirmation: Validate
    Private Function ValidatePage_VideoSettings_Course() As Boolean

        '-- reset page
        VisualStateManager.GoToElementState( _
            stateGroupsRoot:=Me.LayoutRoot, _
            stateName:=Me.CourseList_IdleState.Name, _
            useTransitions:=True)

        Return True

    End Function

    '-- Page confirmation: PASS
    Private Sub WizardPage_VideoSettings_Course_Confirm(sender As Object, e As WizardPageConfirmEventArgs) Handles WizardPage_VideoSettings_Course.Confirm

        ' Setting e.Cancel keeps the wizard on the current page.
        If ValidatePage_VideoSettings_Course() Then
            '-- skip this page; go to next page
            Me.WizardPage_VideoSettings_Week.Skip()
        Else
            e.Cancel = True
        End If


    End Sub


    '<><><><><><><><><><><><><><><><><><><><><><><><><><><><><><><><><>
    '<><><><><><><><><><><><><><><><><><><><><><><><><><><><><><><><><>
    '                     PAGE: VIDEO SETTINGS  - WEEK LIST
    '<><><><><><><><><><><><><><><><><><><><><><><><><><><><><><><><><>
    '<><><><><><><><><><><><><><><><><><><><><><><><><><><><><><><><><>


    '-- Waiting for wizard page to finish initializing
    Private Sub WizardPage_VideoSettings_Week_Initializing() Handles WizardPage_VideoSettings_Week.Initializing

        '-- load week list
        RefreshWeekList()

    End Sub

    '-- Refresh week list
    Private Sub RefreshWeekList()

        '-- the course picked on the course page
        Dim courseID As String = DirectCast(Me.lstCourses.SelectedItem, Course).id

        '-- show loading state
        VisualStateManager.GoToElementState( _
            stateGroupsRoot:=Me.LayoutRoot, _
            stateName:=Me.WeekList_LoadingState.Name, _
            useTransitions:=True)

        '-- declare backgroundworker
        Dim bw As New BackgroundWorker
        bw.WorkerReportsProgress = False
        bw.WorkerSupportsCancellation = False

        AddHandler bw.DoWork, _
            Sub(sender As Object, e As DoWorkEventArgs)

                '-- get the week list
                Dim weekListResult As WeekListAPIResult = _uploader.GetWeekList(courseID)

                '-- push weeks onto listbox
                Me.Dispatcher.Invoke( _
                    System.Windows.Threading.DispatcherPriority.Normal, _
                    New System.Threading.ThreadStart(Sub()

                                                         '-- populate week list
                                                         Me.lstWeeks.ItemsSource = weekListResult.Weeks
                                                         ' Preselects the first week so BeginUpload has a
                                                         ' Week to read when the user does not pick one.
                                                         Me.lstWeeks.SelectedIndex = 0


                                                         '-- show ready state
                                                         VisualStateManager.GoToElementState( _
                                                             stateGroupsRoot:=Me.LayoutRoot, _
                                                             stateName:=Me.WeekList_IdleState.Name, _
                                                             useTransitions:=True)


                                                     End Sub))

            End Sub

        '-- start work thread
        bw.RunWorkerAsync()


    End Sub

    '-- CLICK: refresh week list
    Private Sub btnRefreshWeekList_Click(sender As Object, e As RoutedEventArgs) Handles btnRefreshWeekList.Click

        RefreshWeekList()

    End Sub

    '-- Page confirmation: Validate
    Private Function ValidatePage_VideoSettings_Week() As Boolean

        '-- reset page
        VisualStateManager.GoToElementState( _
            stateGroupsRoot:=Me.LayoutRoot, _
            stateName:=Me.WeekList_IdleState.Name, _
            useTransitions:=True)

        Return True

    End Function

    '-- Page confirmation: PASS
    Private Sub WizardPage_VideoSettings_Week_Confirm(sender As Object, e As WizardPageConfirmEventArgs) Handles WizardPage_VideoSettings_Week.Confirm

        ' Setting e.Cancel keeps the wizard on the current page.
        If ValidatePage_VideoSettings_Week() Then
            '-- skip this page; go to next page
            Me.WizardPage_VideoSettings.Skip()
        Else
            e.Cancel = True
        End If


    End Sub


    '<><><><><><><><><><><><><><><><><><><><><><><><><><><><><><><><><>
    '<><><><><><><><><><><><><><><><><><><><><><><><><><><><><><><><><>
    '                            PAGE: VIDEO SETTINGS
    '<><><><><><><><><><><><><><><><><><><><><><><><><><><><><><><><><>
    '<><><><><><><><><><><><><><><><><><><><><><><><><><><><><><><><><>


    '-- Launching wizard page
    Private Sub WizardPage_VideoSettings_Launching() Handles WizardPage_VideoSettings.Launching

        '-- show current account info
        Me.txtCurrentAccount.Text = _uploader.UserDisplayName

    End Sub

    '-- Page confirmation: PASS
    Private Sub WizardPage_VideoSettings_Confirm(sender As Object, e As WizardPageConfirmEventArgs) Handles WizardPage_VideoSettings.Confirm

        ' Setting e.Cancel keeps the wizard on the current page.
        If ValidatePage_VideoSettings() Then
            '-- skip this page; go to next page
            Me.WizardPage_Upload.Skip()
        Else
            e.Cancel = True
        End If


    End Sub

    '-- Page confirmation: Validate
    Private Function ValidatePage_VideoSettings() As Boolean

        Return True

    End Function


    '<><><><><><><><><><><><><><><><><><><><><><><><><><><><><><><><><>
    '<><><><><><><><><><><><><><><><><><><><><><><><><><><><><><><><><>
    '                            PAGE: UPLOAD
    '<><><><><><><><><><><><><><><><><><><><><><><><><><><><><><><><><>
    '<><><><><><><><><><><><><><><><><><><><><><><><><><><><><><><><><>


    '-- Launching wizard page
    Private Sub WizardPage_Upload_Launching() Handles WizardPage_Upload.Launching

        '-- show approriate desc text
        Me.txtUploadPageDesc01.Text = _
            String.Concat( _
                "Please wait while your video upload is completed.  This may take a while to upload, based on the number of megabytes ", _
                "that compose the video and your internet connection speed.  During this process, you may minimize or leave the system alone until ", _
                "it is finished; in the mean time, all status information is clearly displayed on the screen and in the log messages below.", _
                vbCrLf, vbCrLf, _
                "When the progress bar completes, click 'Next' to continue...")

    End Sub


    '-- Exiting wizard page
    Private Sub WizardPage_Upload_Exiting() Handles WizardPage_Upload.Exiting


        '-- Save preferences
        SavePreferences()


        '-- shud we automatically close the app; pending shutdown
        If CBool(Me.chkCloseWindowAutomatically.IsChecked) Then

            '-- close window
            Me.Close()

        End If


    End Sub


    '-- save the auto-close choice and the category used, which the category box offers next time
    Private Sub SavePreferences()

        My.Settings.AutoCloseForm = CBool(Me.chkCloseWindowAutomatically.IsChecked)
        If Not Me.txtVideoCategory.Text.IsNullOrEmpty AndAlso Not My.Settings.VideoCategories.Contains(Me.txtVideoCategory.Text) Then
            My.Settings.VideoCategories.Add(Me.txtVideoCategory.Text)
        End If
        My.Settings.Save()

    End Sub


    '__________________________________________________________________________
    ' PAGE: UPLOAD :: LOAD UPLOAD FORM

    '-- begin upload of video
    Private Sub BeginUpload()

        '-- get selected week
        Dim selectedWeek As CourseWeek = DirectCast(Me.lstWeeks.SelectedItem, CourseWeek)

        '-- reset progress
        Me.txtUploadLog.Clear()
        ' The progress bar is reset before the new upload reports any progress.
        Me.progressUpload.Value = 0

        '-- configure uploader
        _uploader.VideoFileToUpload = Me.btnPlayVideo.Tag
        ' Every uploader property must be assigned before BeginUploadVideoFile is called, since
        ' that call starts the upload with whatever values are set at that moment.
        _uploader.VideoName = Me.txtTitle.Text
        _uploader.VideoDescription = Me.txtDescription.Text
        _uploader.VideoTags = Me.txtTag.Text
        ' selectedWeek is dereferenced here, so a week must be selected before the upload page
        ' initializes.
        _uploader.VideoLessonTitle = selectedWeek.name
        _uploader.VideoLessonContentElement = selectedWeek.id
        _uploader.VideoCategory = Me.txtVideoCategory.Text
        ' Every upload is sent as a public video.
        _uploader.VideoType = VideoType.Public

        '-- begin upload
        ' (this async function will raise the upload events when done)
        _uploader.BeginUploadVideoFile()

    End Sub

    '-- append a line to the upload log
    Private Sub AppendUploadLog(ByVal message As String)

        '-- update UI (post on UI thread at this point)
        Me.Dispatcher.Invoke( _
            System.Windows.Threading.DispatcherPriority.Normal, _
            New System.Threading.ThreadStart(Sub()
                                                 ' Invoke blocks the caller until the text is
                                                 ' appended, so log lines keep the order in which
                                                 ' they were sent.
                                                 Me.txtUploadLog.AppendText(message)
                                             End Sub))

    End Sub


    '-- Waiting for wizard page to finish initializing
    Private Sub WizardPage_Upload_Initializing() Handles WizardPage_Upload.Initializing

        ' Queued at Loaded priority so BeginUpload runs after the upload page has been laid out
        ' and rendered, rather than inside page initialization.
        Me.Dispatcher.BeginInvoke( _
            System.Windows.Threading.DispatcherPriority.Loaded, _
            New Action(Sub() BeginUpload()))

    End Sub

    '__________________________________________________________________________
    ' PAGE: UPLOAD :: HTTP UPLOAD
    Private Sub _uploader_HttpUploadStarted(sender As Object, e As HttpUploadStartedEventArgs) Handles _uploader.HttpUploadStarted

        '-- update UI (post on UI thread at this point)
        Me.Dispatcher.Invoke( _
            System.Windows.Threading.DispatcherPriority.Normal, _
            New System.Threading.ThreadStart(Sub()

                                                 '-- log: update state
                                                 Me.txtUploadLog.AppendText(String.Format("Uploading video file...{0}", vbCrLf))
                                                 ' Logs both the formatted size and the raw byte
                                                 ' count.
                                                 Me.txtUploadLog.AppendText(String.Format("Media File Size:  {0} ({1} bytes){2}", FileBytesToString(e.UploadSize), e.UploadSize, vbCrLf))

                                                 '-- change currently displayed string number
                                                 ' (this shows the total bytes to be sent at top of elapsed time)
                                                 _uploadTimer.CurrentValue = 0                                                   ' elapsed time
                                                 ' String number 1 with the total size is shown until
                                                 ' the first progress report replaces it.
                                                 _uploadTimer.CurrentStringNumber = 1                                            ' total bytes
                                                 _uploadTimer.UnformattedString = FileBytesToString(e.UploadSize)                ' total bytes

                                                 '-- begin progress monitor timer
                                                 _uploadTimer.Start()

                                             End Sub))


    End Sub

    ''' <summary>
    ''' Dispatcher.Invoke lets this handler be raised from the uploader's thread. It blocks that
    ''' thread until the UI update finishes.
    ''' </summary>
    Private Sub _uploader_HttpUploadCompleted(sender As Object, e As HttpUploadCompletedEventArgs) Handles _uploader.HttpUploadCompleted

        '-- update UI (post on UI thread at this point)
        Me.Dispatcher.Invoke( _
            System.Windows.Threading.DispatcherPriority.Normal, _
            New System.Threading.ThreadStart(Sub()

                                                 '-- log: update state
                                                 Me.txtUploadLog.AppendText(String.Format("Upload completed!  Video file is now safely on the server...{0}", vbCrLf))

                                                 '-- raise 100% complete
                                                 Me.progressUpload.Value = 100

                                             End Sub))

        '-- say upload finished
        DzDratenexVideoUploader.LogEvent("Upload is complete!", EnumLogType.DebugOK)

    End Sub

    ''' <summary>
    ''' The failure is logged with the video info JSON before the message box is shown, so the log
    ''' holds the details even if the dialog is dismissed.
    ''' </summary>
    Private Sub _uploader_HttpUploadFailed(sender As Object, e As HttpUploadFailedEventArgs) Handles _uploader.HttpUploadFailed

        '-- update UI (post on UI thread at this point)
        Me.Dispatcher.Invoke( _
            System.Windows.Threading.DispatcherPriority.Normal, _
            New System.Threading.ThreadStart(Sub()

                                                 '-- Log error
                                                 DzDratenexVideoUploader.LogEvent( _
                                                     String.Format( _
                                                         "<<UPLOAD FAILED: {0}>> " & vbCrLf & "{1}", _
                                                         e.ErrorMessage, e.VideoInfoJSON), _
                                                     EnumLogType.FinalError)

                                                 '-- show error message
                                                 MessageBox.Show( _
                                                     messageBoxText:= _
                                                          String.Concat( _
                                                            ESC, "Unable to complete the upload process: ", ESC, _
                                                            "[", e.ErrorMessage.Replace(ESC, ""), "]", _
                                                            ESC, _
                                                            ESC, "Have you checked the file to make sure it isnt corrupted and can normally be played back in your favorite media player?", ESC), _
                                                      caption:="Unable to Upload Video", _
                                                      button:=MessageBoxButton.OK, _
                                                      icon:=MessageBoxImage.Error)


                                             End Sub))

    End Sub

    ''' <summary>
    ''' Runs once per progress report. Invoke blocks the reporting thread until the timer and the
    ''' progress bar are updated.
    ''' </summary>
    Private Sub _uploader_HttpUploadProgressChanged(sender As Object, e As HttpUploadProgressChangedEventArgs) Handles _uploader.HttpUploadProgressChanged

        '-- update UI (post on UI thread at this point)
        Me.Dispatcher.Invoke( _
            System.Windows.Threading.DispatcherPriority.Normal, _
            New System.Threading.ThreadStart(Sub()

                                                 '-- change currently displayed string number
                                                 ' (this shows the total bytes sent at top of elapsed time)
                                                 _uploadTimer.CurrentValue = e.BytesSent                  ' elapsed time
                                                 ' The bytes-sent text replaces the total-size text
                                                 ' set when the upload started.
                                                 _uploadTimer.CurrentStringNumber = 1                                         ' total bytes
                                                 _uploadTimer.UnformattedString = FileBytesToString(e.BytesSent)              ' total bytes

                                                 '-- raise % changed event
                                                 Me.progressUpload.Value = e.UploadPercent

                                             End Sub))

    End Sub


    '<><><><><><><><><><><><><><><><><><><><><><><><><><><><><><><><><>
    '<><><><><><><><><><><><><><><><><><><><><><><><><><><><><><><><><>
    '                            PAGE: FINISH
    '<><><><><><><><><><><><><><><><><><><><><><><><><><><><><><><><><>
    '<><><><><><><><><><><><><><><><><><><><><><><><><><><><><><><><><>

    Private WithEvents _tmrAutoClose As System.Windows.Threading.DispatcherTimer

    '-- TIMER: auto close ticked
    Private Sub _tmrAutoClose_Tick() Handles _tmrAutoClose.Tick

    End Sub

    'close program
    Private Sub ExitApplication()

    End Sub

    '-- CLICK: finish all steps; exit app
    Private Sub btnFinishAndExit_Click(sender As Object, e As RoutedEventArgs)

        '-- invoke [exit] sequence
        Me.ExitApplication()

    End Sub

End Class
