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
End Class
