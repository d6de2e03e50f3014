Imports System.Windows.Controls
Imports System.Windows.Media
Imports System.Windows
Imports System.ComponentModel

''' <summary>
''' Simple button derived from Button class with some helper properties that expose both NormalImage and DisabledImage
''' </summary>
''' <remarks>
''' This button control assumes that the other images in the set (pushed, hover etc.) have been set in some usercontrol
''' resource scope (we probably should add those too to this control, but just too costly dev wise for this release).
''' </remarks>
Public Class SimpleImageButton
	Inherits Button
	''' <summary>
	''' Dependency properties
	''' </summary>
	Public Shared ReadOnly NormalImageProperty As DependencyProperty = DependencyProperty.Register("NormalImage", GetType(ImageSource), GetType(SimpleImageButton), New FrameworkPropertyMetadata(Nothing))
	''' <summary>
	''' The registered names are the wrapper names, so anything that finds these properties by
	''' name, such as a style Setter, uses NormalImage, DisabledImage and Stretch.
	''' </summary>
	Public Shared ReadOnly DisabledImageProperty As DependencyProperty = DependencyProperty.Register("DisabledImage", GetType(ImageSource), GetType(SimpleImageButton), New FrameworkPropertyMetadata(Nothing))
	''' <summary>
	''' Defaults to Uniform, which keeps the image's aspect ratio unless another Stretch is set.
	''' </summary>
	Public Shared ReadOnly StretchProperty As DependencyProperty = DependencyProperty.Register("Stretch", GetType(Stretch), GetType(SimpleImageButton), New FrameworkPropertyMetadata(Stretch.Uniform))
	''' <summary>
	''' NormalImage dependency property as a .NET property
	''' </summary>    
	<Category("Button Images")> _
	Public Property NormalImage() As ImageSource
		Get
			' Returns Nothing while no image has been set, since the registered default is
			' Nothing.
			Return DirectCast(GetValue(NormalImageProperty), ImageSource)
		End Get
		Set
			SetValue(NormalImageProperty, value)
		End Set
	End Property
	''' <summary>
	''' DisabledImage dependency property as a .NET property
	''' </summary>    
	<Category("Button Images")> _
	Public Property DisabledImage() As ImageSource
		Get
			Return DirectCast(GetValue(DisabledImageProperty), ImageSource)
		End Get
		Set
			SetValue(DisabledImageProperty, value)
		End Set
	End Property
	''' <summary>
	''' Stretch dependency property as a .NET property
	''' </summary>    
	<Category("Button Images")> _
	Public Property Stretch() As Stretch
		Get
			' The unbox cannot fail, because the property is registered with type Stretch and only
			' holds Stretch values.
			Return DirectCast(GetValue(StretchProperty), Stretch)
		End Get
		Set
			SetValue(StretchProperty, value)
		End Set
	End Property
End Class
