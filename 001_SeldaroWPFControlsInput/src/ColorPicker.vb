Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Controls.Primitives
Imports System.Windows.Media

''' <summary>
''' Picks a colour with a red, a green and a blue slider under a preview swatch. Dragging a slider
''' raises SelectedColorChanging for each step; releasing it, or any other slider change, sets
''' SelectedColor, which raises SelectedColorChanged, also when SelectedColor is set from code.
''' </summary>
Public Class ColorPicker
    Inherits UserControl

    ''' <summary>
    ''' SelectedColor defaults to Black and binds two-way by default. WPF calls
    ''' OnSelectedColorChanged only when the stored value actually differs, so assigning the colour
    ''' already held raises no SelectedColorChanged.
    ''' </summary>
    Public Shared ReadOnly SelectedColorProperty As DependencyProperty =
        DependencyProperty.Register("SelectedColor", GetType(Color), GetType(ColorPicker),
        New FrameworkPropertyMetadata(Colors.Black, FrameworkPropertyMetadataOptions.BindsTwoWayByDefault,
                                      New PropertyChangedCallback(AddressOf OnSelectedColorChanged)))

    Public Event SelectedColorChanged As SelectedColorChangedHandler
    Public Event SelectedColorChanging As SelectedColorChangingHandler

    ''' <summary>
    ''' The preview starts Black to match SelectedColor's default, because the change callback never
    ''' runs for a default value.
    ''' </summary>
    Private ReadOnly _preview As New Border With {.Height = 40, .Margin = New Thickness(2), .BorderBrush = Brushes.Gray, .BorderThickness = New Thickness(1), .Background = Brushes.Black}
    Private ReadOnly _sliders As New List(Of Slider)
    ''' <summary>
    ''' True between a thumb's DragStarted and DragCompleted. While it is set, slider steps update
    ''' only the preview and SelectedColorChanging, and SelectedColor waits for the release.
    ''' </summary>
    Private _dragging As Boolean
    ''' <summary>
    ''' Set while OnSelectedColorChanged writes the three sliders, so that Slider_ValueChanged
    ''' ignores those writes. Without it, moving from (0,0,0) to (10,20,30) would first read the
    ''' half-written (10,0,0) and assign that back to SelectedColor.
    ''' </summary>
    Private _showingColor As Boolean

    Public Property SelectedColor() As Color
        Get
            Return DirectCast(GetValue(SelectedColorProperty), Color)
        End Get
        Set(ByVal value As Color)
            SetValue(SelectedColorProperty, value)
        End Set
    End Property

    Public Sub New()
        Dim panel As New StackPanel
        panel.Children.Add(_preview)
        For Each channelBrush As Brush In {Brushes.Red, Brushes.Green, Brushes.Blue}
            Dim slider As New Slider With {.Minimum = 0, .Maximum = 255, .SmallChange = 1, .LargeChange = 16,
                                           .IsSnapToTickEnabled = True, .TickFrequency = 1, .Foreground = channelBrush, .Margin = New Thickness(2)}
            AddHandler slider.ValueChanged, AddressOf Slider_ValueChanged
            slider.AddHandler(Thumb.DragStartedEvent, New DragStartedEventHandler(Sub(sender, e) _dragging = True))
            slider.AddHandler(Thumb.DragCompletedEvent, New DragCompletedEventHandler(Sub(sender, e)
                                                                                         _dragging = False
                                                                                         ' The release commits whatever the sliders show. If
                                                                                         ' the drag ends where it began, the value is
                                                                                         ' unchanged and no SelectedColorChanged follows.
                                                                                         SelectedColor = SliderColor()
                                                                                     End Sub))
            _sliders.Add(slider)
            panel.Children.Add(slider)
        Next
        Content = panel
    End Sub

    Private Function SliderColor() As Color
        ' The sliders are indexed red, green, blue in the order the constructor added them. The
        ' 0–255 range with snapping to whole ticks keeps each value within Byte.
        Return Color.FromRgb(CByte(_sliders(0).Value), CByte(_sliders(1).Value), CByte(_sliders(2).Value))
    End Function

    Private Sub Slider_ValueChanged(ByVal sender As Object, ByVal e As RoutedPropertyChangedEventArgs(Of Double))
        If _showingColor Then
            Return
        End If

        Dim color As Color = SliderColor()
        _preview.Background = New SolidColorBrush(color)
        ' Changing is raised for every slider step, including keyboard and click steps that then
        ' also set SelectedColor.
        RaiseEvent SelectedColorChanging(Me, New SelectedColorEventArgs(color))
        If Not _dragging Then
            SelectedColor = color
        End If
    End Sub

    Private Shared Sub OnSelectedColorChanged(ByVal d As DependencyObject, ByVal e As DependencyPropertyChangedEventArgs)
        ' Forwards the shared property callback to the instance's overridable handler.
        CType(d, ColorPicker).OnSelectedColorChanged(CType(e.NewValue, Color))
    End Sub

    Protected Overridable Sub OnSelectedColorChanged(ByVal color As Color)
        _showingColor = True
        _sliders(0).Value = color.R
        _sliders(1).Value = color.G
        _sliders(2).Value = color.B
        _showingColor = False
        ' The preview is repainted here because the guarded slider writes above skipped
        ' Slider_ValueChanged.
        _preview.Background = New SolidColorBrush(color)
        RaiseEvent SelectedColorChanged(Me, New SelectedColorEventArgs(color))
    End Sub

End Class
