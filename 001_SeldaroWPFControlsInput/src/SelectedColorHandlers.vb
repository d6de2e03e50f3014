''' <summary>
''' Handlers of the SelectedColorChanged and SelectedColorChanging events raised by ColorPicker and
''' ExtendedColorPicker.
''' </summary>
Public Delegate Sub SelectedColorChangedHandler(ByVal sender As Object, ByVal e As SelectedColorEventArgs)

Public Delegate Sub SelectedColorChangingHandler(ByVal sender As Object, ByVal e As SelectedColorEventArgs)
