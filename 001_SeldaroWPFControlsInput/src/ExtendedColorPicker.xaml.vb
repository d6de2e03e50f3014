' A color picker that wraps an embedded ColorPickerControl and mirrors its color through a
' SelectedColor dependency property, which defaults to red. Setting the property pushes the new
' color down into the embedded control. The embedded control's Changing and Changed notifications
' are passed back out as this picker's own events, each with a fresh SelectedColorEventArgs.
' Palette buttons set the embedded control's color from their background brush and then raise
' ColorPaletteButtonClick.
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Media

Public Class ExtendedColorPicker

#Region "Declarations"

''' <summary>
''' The metadata sets red as the default and registers the shared callback, which routes every
''' change to the instance method.
''' </summary>
Public Shared ReadOnly SelectedColorProperty As DependencyProperty = _
             DependencyProperty.Register("SelectedColor", GetType(Color), GetType(ExtendedColorPicker), New PropertyMetadata(Colors.Red, New System.Windows.PropertyChangedCallback(AddressOf OnSelectedColorChanged)))

#End Region

#Region "Properties"

Public Property SelectedColor() As Color
    Get
        Return DirectCast(GetValue(SelectedColorProperty), Color)
    End Get
    Set(ByVal value As Color)
        SetValue(SelectedColorProperty, value)
    End Set
End Property

Private Shared Sub OnSelectedColorChanged(ByVal d As DependencyObject, ByVal e As DependencyPropertyChangedEventArgs)

    ' The callback is only registered for this property, so d is an ExtendedColorPicker or a
    ' subclass of it.
    CType(d, ExtendedColorPicker).OnSelectedColorChanged(e)
End Sub

#End Region

#Region "Methods"

Protected Overridable Sub OnSelectedColorChanged(ByVal e As DependencyPropertyChangedEventArgs)
    Me.SetCurrentValue(SelectedColorProperty, CType(e.NewValue, Color))
    ' This keeps the embedded control showing the property's value whenever the property changes.
    ColorPickerControl.SelectedColor = CType(e.NewValue, Color)

End Sub

Public Sub New()

    ' This call is required by the designer.
    InitializeComponent()

End Sub


#End Region

#Region "Events"

Public Event SelectedColorChanged As SelectedColorChangedHandler

Friend Sub FireSelectedColorChangingEvent(ByVal selectedColor As System.Windows.Media.Color)
    Dim args As New SelectedColorEventArgs(selectedColor)
    RaiseEvent SelectedColorChanging(Me, args)
End Sub

Friend Sub FireSelectedColorChangedEvent(ByVal selectedColor As System.Windows.Media.Color)
    Dim args As New SelectedColorEventArgs(selectedColor)
    RaiseEvent SelectedColorChanged(Me, args)
End Sub

Public Event SelectedColorChanging As SelectedColorChangingHandler

Private Sub ColorPickerControl_SelectedColorChanged(ByVal sender As Object, ByVal e As SelectedColorEventArgs) Handles ColorPickerControl.SelectedColorChanged
    Me.FireSelectedColorChangedEvent(e.SelectedColor)
End Sub

Private Sub ColorPickerControl_SelectedColorChanging(ByVal sender As Object, ByVal e As SelectedColorEventArgs) Handles ColorPickerControl.SelectedColorChanging
    Me.FireSelectedColorChangingEvent(e.SelectedColor)
End Sub


Public Event ColorPaletteButtonClick(ByVal sender As Object, ByVal e As EventArgs)

Public Sub ColorPaletteButton_Click(ByVal sender As Object, ByVal e As RoutedEventArgs)

    '' Set selected color to be the palette button clicked:
    Me.ColorPickerControl.SelectedColor = CType(CType(sender, Button).Background, SolidColorBrush).Color

    ' Raise the event. 
    RaiseEvent ColorPaletteButtonClick(Me, e)

End Sub

#End Region

End Class

Public Class SelectedColorEventArgs
    Inherits EventArgs

    ''' <summary>
    ''' The field is set once, in the constructor, and is read-only after that.
    ''' </summary>
    Public ReadOnly SelectedColor As Color

    Public Sub New(ByVal color As Color)
        SelectedColor = color
    End Sub

End Class
