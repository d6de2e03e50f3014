' Stand-in for the AvalonWizard control library, which no registry serves: a wizard that shows one
' page at a time with Back, Next and Finish buttons, and an about page. Only the members that the
' uploader calls.
Imports System.Collections.ObjectModel
Imports System.ComponentModel
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Markup

Namespace AvalonWizard

    Public Class CurrentPageChangedEventArgs
        Inherits EventArgs

        ''' <summary>The index of the page now shown; -1 while the about page shows.</summary>
        Public ReadOnly Property CurrentIndex As Integer

        Public Sub New(currentIndex As Integer)
            Me.CurrentIndex = currentIndex
        End Sub
    End Class

    ''' <summary>Setting Cancel keeps the wizard on the page.</summary>
    Public Class WizardPageConfirmEventArgs
        Inherits CancelEventArgs
    End Class

    ''' <summary>
    ''' One page of a Wizard. Launching is raised as the page is about to show, Initializing once it
    ''' shows, Exiting when the wizard leaves it, and Confirm when Next is clicked on it.
    ''' </summary>
    Public Class WizardPage
        Inherits ContentControl

        Public Shared ReadOnly LaunchingEvent As RoutedEvent =
            EventManager.RegisterRoutedEvent("Launching", RoutingStrategy.Direct, GetType(RoutedEventHandler), GetType(WizardPage))

        Public Property Title As String

        Friend Property Wizard As Wizard

        Public Custom Event Launching As RoutedEventHandler
            AddHandler(value As RoutedEventHandler)
                [AddHandler](LaunchingEvent, value)
            End AddHandler
            RemoveHandler(value As RoutedEventHandler)
                [RemoveHandler](LaunchingEvent, value)
            End RemoveHandler
            RaiseEvent(sender As Object, e As RoutedEventArgs)
                [RaiseEvent](e)
            End RaiseEvent
        End Event

        Public Event Initializing As EventHandler
        Public Event Exiting As EventHandler
        Public Event Confirm(sender As Object, e As WizardPageConfirmEventArgs)

        ''' <summary>Makes this page the current one.</summary>
        Public Sub Skip()
            Wizard.SelectedPage = Me
        End Sub

        Friend Sub OnLaunching()
            RaiseEvent Launching(Me, New RoutedEventArgs(LaunchingEvent, Me))
        End Sub

        Friend Sub OnInitializing()
            RaiseEvent Initializing(Me, EventArgs.Empty)
        End Sub

        Friend Sub OnExiting()
            RaiseEvent Exiting(Me, EventArgs.Empty)
        End Sub

        Friend Sub OnConfirm(e As WizardPageConfirmEventArgs)
            RaiseEvent Confirm(Me, e)
        End Sub
    End Class

    ''' <summary>
    ''' Shows its pages one at a time. Next raises the page's Confirm and the wizard's PageConfirm and,
    ''' unless one cancels or a handler has already moved to another page, shows the next page; Finish
    ''' on the last page closes the window.
    ''' </summary>
    <ContentProperty("Pages")>
    Public Class Wizard
        Inherits UserControl

        Private ReadOnly _header As New TextBlock With {.FontSize = 16, .FontWeight = FontWeights.Bold, .Margin = New Thickness(10, 10, 10, 0)}
        Private ReadOnly _description As New TextBlock With {.Margin = New Thickness(10, 0, 10, 5), .TextWrapping = TextWrapping.Wrap}
        Private ReadOnly _pageHost As New ContentControl With {.Margin = New Thickness(10)}
        Private ReadOnly _btnAbout As New Button With {.Content = "About", .MinWidth = 75, .Margin = New Thickness(5), .Visibility = Visibility.Collapsed}
        Private ReadOnly _btnBack As New Button With {.Content = "< Back", .MinWidth = 75, .Margin = New Thickness(5)}
        Private ReadOnly _btnNext As New Button With {.Content = "Next >", .MinWidth = 75, .Margin = New Thickness(5), .IsDefault = True}
        Private ReadOnly _btnFinish As New Button With {.Content = "Finish", .MinWidth = 75, .Margin = New Thickness(5)}
        Private _selectedIndex As Integer = -1
        Private _indexBeforeAbout As Integer = -1

        Public Event CurrentPageChanged(sender As Object, e As CurrentPageChangedEventArgs)
        Public Event PageConfirm(sender As Object, e As WizardPageConfirmEventArgs)

        Public ReadOnly Property Pages As New ObservableCollection(Of WizardPage)
        Public Property AboutPageTitle As String
        Public Property AboutPageDescription As String
        Public Property AboutPageContent As Object

        Public Property ShowAboutPage As Boolean
            Get
                Return _btnAbout.Visibility = Visibility.Visible
            End Get
            Set(value As Boolean)
                _btnAbout.Visibility = If(value, Visibility.Visible, Visibility.Collapsed)
            End Set
        End Property

        Public Sub New()
            AddHandler Pages.CollectionChanged, Sub(sender, e)
                                                    For Each page As WizardPage In Pages
                                                        page.Wizard = Me
                                                    Next
                                                End Sub
            AddHandler _btnAbout.Click, Sub(sender, e) GoToAboutPage()
            AddHandler _btnBack.Click, Sub(sender, e) SelectedIndex = If(_selectedIndex < 0, _indexBeforeAbout, _selectedIndex - 1)
            AddHandler _btnNext.Click, Sub(sender, e) MoveNext()
            AddHandler _btnFinish.Click, Sub(sender, e) Window.GetWindow(Me).Close()

            Dim buttons As New StackPanel With {.Orientation = Orientation.Horizontal, .HorizontalAlignment = HorizontalAlignment.Right, .Margin = New Thickness(5)}
            For Each button As Button In {_btnAbout, _btnBack, _btnNext, _btnFinish}
                buttons.Children.Add(button)
            Next
            Dim layout As New DockPanel
            For Each part As UIElement In {_header, _description, buttons}
                DockPanel.SetDock(part, If(part Is buttons, Dock.Bottom, Dock.Top))
                layout.Children.Add(part)
            Next
            layout.Children.Add(_pageHost)
            Content = layout
            UpdateButtons()
        End Sub

        ''' <summary>The index of the current page; -1 while none or the about page shows.</summary>
        Public Property SelectedIndex As Integer
            Get
                Return _selectedIndex
            End Get
            Set(value As Integer)
                If value < 0 OrElse value >= Pages.Count OrElse value = _selectedIndex Then
                    Return
                End If
                If SelectedPage IsNot Nothing Then
                    SelectedPage.OnExiting()
                End If
                _selectedIndex = value
                Dim page As WizardPage = Pages(value)
                page.OnLaunching()
                ShowPage(page.Title, Nothing, page)
                RaiseEvent CurrentPageChanged(Me, New CurrentPageChangedEventArgs(value))
                page.OnInitializing()
            End Set
        End Property

        Public Property SelectedPage As WizardPage
            Get
                Return If(_selectedIndex < 0, Nothing, Pages(_selectedIndex))
            End Get
            Set(value As WizardPage)
                SelectedIndex = Pages.IndexOf(value)
            End Set
        End Property

        ''' <summary>Shows the about page; Back returns to the page shown before.</summary>
        Public Sub GoToAboutPage()
            If _selectedIndex < 0 Then
                Return
            End If
            SelectedPage.OnExiting()
            _indexBeforeAbout = _selectedIndex
            _selectedIndex = -1
            ShowPage(AboutPageTitle, AboutPageDescription, AboutPageContent)
            RaiseEvent CurrentPageChanged(Me, New CurrentPageChangedEventArgs(-1))
        End Sub

        Private Sub MoveNext()
            Dim index As Integer = _selectedIndex
            Dim e As New WizardPageConfirmEventArgs
            SelectedPage.OnConfirm(e)
            RaiseEvent PageConfirm(Me, e)
            If Not e.Cancel AndAlso _selectedIndex = index Then
                SelectedIndex = index + 1
            End If
        End Sub

        Private Sub ShowPage(title As String, description As String, page As Object)
            _header.Text = title
            _description.Text = description
            _pageHost.Content = page
            UpdateButtons()
        End Sub

        Private Sub UpdateButtons()
            Dim onLastPage As Boolean = _selectedIndex >= 0 AndAlso _selectedIndex = Pages.Count - 1
            _btnBack.IsEnabled = _selectedIndex <> 0
            _btnNext.Visibility = If(_selectedIndex >= 0 AndAlso Not onLastPage, Visibility.Visible, Visibility.Collapsed)
            _btnFinish.Visibility = If(onLastPage, Visibility.Visible, Visibility.Collapsed)
        End Sub
    End Class

End Namespace
