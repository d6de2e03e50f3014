' Shows caller-supplied content in a dialog window with a title, a button set picked from a
' MessageBoxButton value and an optional "do not display again" checkbox. The shorter constructors
' chain to the five-argument one, which fills in the content, shows or hides the checkbox, sets up
' the buttons and stores the image style for Loaded to act on. OK, Yes and Close let content
' implementing ICustomMessageWindowContent run its close task and then set DialogResult to True,
' while Cancel and No set it to False. When the checkbox is enabled, every close attempt must be
' confirmed with Yes.
Imports System.Windows
Imports System.Windows.Media.Animation
Imports System.Windows.Input
Imports Seldaro.WPF.Base


Public Class CustomMessageWindow

    Public Enum EnumDialogLeftImageStyle
        Normal
        FillVertically
    End Enum

    ''' <summary>
    ''' Set once by the constructor; it controls both the checkbox visibility and the close
    ''' confirmation in Window_Closing.
    ''' </summary>
    Private _suppressingDialogButtonEnabled As Boolean = False

    ''' <summary>
    ''' Read only in Window_Loaded, where FillVertically is the one value that starts the
    ''' storyboard.
    ''' </summary>
    Private _dialogLeftImageStyle As EnumDialogLeftImageStyle = EnumDialogLeftImageStyle.Normal

    ''' <summary>
    ''' TryFindResource yields Nothing when the resource is absent, so Window_Loaded checks for
    ''' Nothing before calling Begin.
    ''' </summary>
    Private WithEvents tlChangeWindowLeftImageStyle As Media.Animation.Storyboard = Nothing

    ''' <summary>
    ''' Callers can read this after ShowDialog returns to learn whether the user ticked the
    ''' checkbox.
    ''' </summary>
    Public ReadOnly Property SuppressingMessageChecked() As Boolean

        Get
            Return chkDoNotDisplayAgain.IsChecked
        End Get

    End Property

    ''' <summary>
    ''' The callback fires only when the value changes, so the default Visible never runs it and the
    ''' starting margin comes from the markup.
    ''' </summary>
    Public Shared ReadOnly BannerImageVisibilityProperty As DependencyProperty =
        DependencyProperty.Register("BannerImageVisibility", GetType(Visibility),
        GetType(CustomMessageWindow),
        New FrameworkPropertyMetadata(Visibility.Visible, New PropertyChangedCallback(AddressOf OnBannerImageVisibilityChanged)))

    Public Property BannerImageVisibility() As Visibility
        Get
            Return GetValue(BannerImageVisibilityProperty)
        End Get
        Set(value As Visibility)
            SetValue(BannerImageVisibilityProperty, value)
        End Set
    End Property

    ''' <summary>
    ''' Shared callbacks cannot reach instance members, so this forwards to the overridable instance
    ''' method, which subclasses may replace.
    ''' </summary>
    Private Shared Sub OnBannerImageVisibilityChanged(ByVal d As DependencyObject, _
                                           ByVal e As DependencyPropertyChangedEventArgs)
        CType(d, CustomMessageWindow).OnBannerImageVisibilityChanged(e)
    End Sub

    ''' <summary>
    ''' Hidden and Collapsed both take the Else branch, so setting Collapsed gives a uniform 15
    ''' margin, while Visible widens the left margin to 25.
    ''' </summary>
    Protected Overridable Sub OnBannerImageVisibilityChanged(e As DependencyPropertyChangedEventArgs)
        panelLeftImage.Visibility = e.NewValue

        If (panelLeftImage.Visibility = Visibility.Visible) Then
            panelDialogContent.Margin = New Thickness(25, 22, 15, 20)
        Else
            panelDialogContent.Margin = New Thickness(15, 15, 15, 15)
        End If
    End Sub

    Public Sub New(content As Object, title As String, button As MessageBoxButton)
        Me.New(content, title, button, False)
    End Sub

    Public Sub New(content As Object, title As String, button As MessageBoxButton, suppressingDialogButtonEnabled As Boolean)
        Me.New(content, title, button, suppressingDialogButtonEnabled, EnumDialogLeftImageStyle.Normal)
    End Sub

    ''' <summary>
    ''' InitializeComponent must run first so that the named elements and the window's resources
    ''' exist before they are used below.
    ''' </summary>
    Public Sub New(content As Object, title As String, button As MessageBoxButton, suppressingDialogButtonEnabled As Boolean, dialogLeftImageStyle As EnumDialogLeftImageStyle)

        Me.InitializeComponent()
        tlChangeWindowLeftImageStyle = CType(TryFindResource("tlChangeWindowLeftImageStyle"), Storyboard)
        
        Me.DialogContent.Content = content
        Me.Title = title
        _suppressingDialogButtonEnabled = suppressingDialogButtonEnabled

        If _suppressingDialogButtonEnabled Then
            chkDoNotDisplayAgain.Visibility = Visibility.Visible
        Else
            chkDoNotDisplayAgain.Visibility = Visibility.Collapsed
        End If

        SetBottomButtons(button)
        _dialogLeftImageStyle = dialogLeftImageStyle
    End Sub


    ''' <summary>
    ''' Every button is collapsed first so that only the chosen set shows, and btnClose is never
    ''' made visible here. A value not listed leaves all buttons hidden and both images as they
    ''' were.
    ''' </summary>
    Private Sub SetBottomButtons(ByVal button As MessageBoxButton)
        Me.btnOK.Visibility = Visibility.Collapsed
        Me.btnCancel.Visibility = Visibility.Collapsed
        Me.btnClose.Visibility = Visibility.Collapsed
        Me.btnYes.Visibility = Visibility.Collapsed
        Me.btnNo.Visibility = Visibility.Collapsed

        Select Case button
            Case MessageBoxButton.OK
                btnOK.Visibility = Visibility.Visible
                imgInformation.Visibility = Visibility.Visible
                imgQuestion.Visibility = Visibility.Collapsed

            Case MessageBoxButton.OKCancel
                btnOK.Visibility = Visibility.Visible
                btnCancel.Visibility = Visibility.Visible
                imgInformation.Visibility = Visibility.Visible
                imgQuestion.Visibility = Visibility.Collapsed

            Case MessageBoxButton.YesNo
                btnYes.Visibility = Visibility.Visible
                btnNo.Visibility = Visibility.Visible
                imgInformation.Visibility = Visibility.Collapsed
                imgQuestion.Visibility = Visibility.Visible

            Case MessageBoxButton.YesNoCancel
                btnYes.Visibility = Visibility.Visible
                btnNo.Visibility = Visibility.Visible
                btnCancel.Visibility = Visibility.Visible
                imgInformation.Visibility = Visibility.Collapsed
                imgQuestion.Visibility = Visibility.Visible
        End Select
    End Sub

    ''' <summary>
    ''' Captions are set here, so they replace whatever the markup sets.
    ''' </summary>
    Private Sub Window_Loaded(sender As Object, e As RoutedEventArgs) Handles Me.Loaded
        Me.LocalizeUI()

        If _dialogLeftImageStyle = EnumDialogLeftImageStyle.FillVertically AndAlso tlChangeWindowLeftImageStyle IsNot Nothing Then
            tlChangeWindowLeftImageStyle.Begin()
        End If
    End Sub

    Private Sub Window_Closed(sender As Object, e As EventArgs) Handles Me.Closed
    End Sub

    ''' <summary>
    ''' The default answer is No, and any answer other than Yes cancels the close. Because a button
    ''' that sets DialogResult closes the window, this prompt also runs after those buttons.
    ''' </summary>
    Private Sub Window_Closing(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        If _suppressingDialogButtonEnabled Then
            Dim result As MessageBoxResult = MessageBox.Show(StringResource.TEXT_ConfirmCloseNoticeWindow,
                    StringResource.TEXT_Confirm, MessageBoxButton.YesNo, MessageBoxImage.Information, MessageBoxResult.No)

            If result <> MessageBoxResult.Yes Then
                e.Cancel = True
            End If
        End If
    End Sub

    Private Sub Window_MouseLeftButtonDown(sender As Object, e As MouseButtonEventArgs) Handles Me.MouseLeftButtonDown
        ' Only presses that no child element has marked handled reach here, so clicks on the
        ' buttons do not start a drag.
        Me.DragMove()
    End Sub

    Private Sub LocalizeUI()
        Me.chkDoNotDisplayAgain.Content = StringResource.DoNotShowThisMessage
        Me.btnOK.Content = StringResource.OK
        Me.btnCancel.Content = StringResource.Cancel
        Me.btnClose.Content = StringResource.Close
        Me.btnYes.Content = StringResource.Yes
        Me.btnNo.Content = StringResource.No
    End Sub

    ''' <summary>
    ''' Setting DialogResult closes the window, and it works only when the window was opened with
    ''' ShowDialog. The content's close task runs before Window_Closing asks for confirmation.
    ''' </summary>
    Private Sub btnCloseWindow_Click(sender As Object, e As RoutedEventArgs) Handles btnClose.Click
        If TypeOf DialogContent.Content Is ICustomMessageWindowContent Then
            CType(Me.DialogContent.Content, ICustomMessageWindowContent).ExecuteOnCloseTask(True)
        End If

        DialogResult = True
    End Sub

    Private Sub btnOK_Click(sender As Object, e As RoutedEventArgs) Handles btnOK.Click
        If TypeOf DialogContent.Content Is ICustomMessageWindowContent Then
            CType(Me.DialogContent.Content, ICustomMessageWindowContent).ExecuteOnCloseTask(True)
        End If

        DialogResult = True
    End Sub

    ''' <summary>
    ''' Cancel and No skip the content's close task and only report False.
    ''' </summary>
    Private Sub btnCancel_Click(sender As Object, e As RoutedEventArgs) Handles btnCancel.Click
        DialogResult = False
    End Sub

    Private Sub btnYes_Click(sender As Object, e As RoutedEventArgs) Handles btnYes.Click
        If TypeOf DialogContent.Content Is ICustomMessageWindowContent Then
            CType(Me.DialogContent.Content, ICustomMessageWindowContent).ExecuteOnCloseTask(True)
        End If

        DialogResult = True
    End Sub

    Private Sub btnNo_Click(sender As Object, e As RoutedEventArgs) Handles btnNo.Click
        DialogResult = False
    End Sub
End Class
