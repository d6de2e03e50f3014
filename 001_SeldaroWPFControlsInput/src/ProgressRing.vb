Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Media
Imports System.Windows.Media.Animation
Imports System.Windows.Shapes

''' <summary>
''' An indeterminate busy indicator: a dashed ring that turns for as long as it is shown.
''' </summary>
Public Class ProgressRing
    Inherits UserControl

    Public Sub New()
        Dim rotation As New RotateTransform
        Content = New Ellipse With {.Width = 32, .Height = 32, .StrokeThickness = 4, .Stroke = Brushes.SteelBlue,
                                    .StrokeDashArray = New DoubleCollection({4, 2}),
                                    .RenderTransformOrigin = New Point(0.5, 0.5), .RenderTransform = rotation}
        rotation.BeginAnimation(RotateTransform.AngleProperty,
                                New DoubleAnimation(0, 360, New Duration(TimeSpan.FromSeconds(1))) With {.RepeatBehavior = RepeatBehavior.Forever})
    End Sub

End Class
