Imports System.Windows
Imports System.Windows.Media
Imports AvalonWizard

Public Class BannerWizardPage
	Inherits WizardPage
	''' <summary>
	''' Defaults to Nothing, so the page shows no banner image until one is assigned.
	''' </summary>
	Public Shared ReadOnly BannerImageProperty As DependencyProperty = DependencyProperty.Register("BannerImage", GetType(ImageSource), GetType(BannerWizardPage), New PropertyMetadata(Nothing))
	Public Property BannerImage() As ImageSource
		Get
			Return DirectCast(GetValue(BannerImageProperty), ImageSource)
		End Get
		Set
			SetValue(BannerImageProperty, value)
		End Set
	End Property
	''' <summary>
	''' The text that follows the program's name in the host window's title while the page shows.
	''' </summary>
	Public Property WindowTitle As String
	''' <summary>
	''' The page's height; the host window is this plus its 31-pixel frame.
	''' </summary>
	Public Property PageHeight As Double
End Class
