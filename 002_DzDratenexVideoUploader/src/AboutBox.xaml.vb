' Supplies the About window's text through read-only properties that read nodes of
' ApplicationInfo.xml beside the program. When the file or node is absent they fall back to the
' assembly name, the assembly version, an empty string or a fixed link. The file is parsed once,
' on the first read that finds it, and that document serves later reads. TargetCustomer instead
' comes from Customer.Current.
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Navigation
Imports System.Xml
Imports System.Reflection
Imports System.IO

''' <summary>
''' Summary description for AboutBox.
''' </summary>
Partial Public Class AboutBox
	Inherits Window
	Private Const TitleElement As String = "Title"
	Private Const DescriptionElement As String = "Description"
	Private Const ProductElement As String = "Product"
	Private Const CopyrightElement As String = "Copyright"
	Private Const CompanyElement As String = "Company"

	' Path to the ApplicationInfo element.
	Private Const PathPrefix As String = "ApplicationInfo/"
	''' <summary>
	''' Relative XPath from the document node, so "ApplicationInfo/Title" matches a Title child of a
	''' root element named ApplicationInfo.
	''' </summary>
	Private Const PathTitle As String = PathPrefix + TitleElement
	Private Const PathVersion As String = PathPrefix + "Version"
	Private Const PathDescription As String = PathPrefix + DescriptionElement
	Private Const PathProduct As String = PathPrefix + ProductElement
	Private Const PathCopyright As String = PathPrefix + CopyrightElement
	Private Const PathCompany As String = PathPrefix + CompanyElement
	''' <summary>
	''' Its InnerText is the link's caption, while PathLinkUri reads the Uri attribute of the same
	''' Link element.
	''' </summary>
	Private Const PathLink As String = PathPrefix + "Link"
	'Simplified path to the link URI so it can be used with the XmlDocument.SelectSingleNode method.
	Private Const PathLinkUri As String = PathLink + "/@Uri"

	''' <summary>
	''' Stays Nothing while the file is absent, so each read checks for the file again until it
	''' appears.
	''' </summary>
	Private _xmlDocument As XmlDocument

	Private _okButtonVisible As Boolean

	Public Sub New()
		InitializeComponent()
	End Sub

	Private Sub OnNavigationRequested(sender As Object, e As RequestNavigateEventArgs)
		Process.Start(e.Uri.ToString())
	End Sub


	Public ReadOnly Property TargetCustomer() As String
		Get
			Return Customer.Current.AppDisplayName
		End Get
	End Property


	Public ReadOnly Property ProductTitle() As String
		Get
			Return GetElementText(PathTitle, Assembly.GetExecutingAssembly().GetName().Name)
		End Get
	End Property

	Public ReadOnly Property Version() As String
		Get
			' With no Version node this shows the assembly version's four-part text, for example
			' 1.0.0.0.
			Return GetElementText(PathVersion, Assembly.GetExecutingAssembly().GetName().Version.ToString())
		End Get
	End Property

	Public ReadOnly Property Description() As String
		Get
			Return GetElementText(PathDescription, "")
		End Get
	End Property

	Public ReadOnly Property Product() As String
		Get
			Return GetElementText(PathProduct, Assembly.GetExecutingAssembly().GetName().Name)
		End Get
	End Property

	Public ReadOnly Property Copyright() As String
		Get
			Return GetElementText(PathCopyright, "")
		End Get
	End Property

	Public ReadOnly Property Company() As String
		Get
			Return GetElementText(PathCompany, "")
		End Get
	End Property

	Public ReadOnly Property LinkText() As String
		Get
			Return GetElementText(PathLink, "")
		End Get
	End Property

	Public ReadOnly Property LinkUri() As String
		Get
			Return GetElementText(PathLinkUri, "http://www.vendor.example/")
		End Get
	End Property

	''' <summary>
	''' The text at that path in the application-info document, ApplicationInfo.xml beside the
	''' program, or the default where the document or the node is missing.
	''' </summary>
	Private Function GetElementText(path As String, defaultValue As String) As String
		Dim infoFile As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "ApplicationInfo.xml")
		' Because the field is set before Load, a Load that throws leaves it non-Nothing, so later
		' reads never retry the file.
		If _xmlDocument Is Nothing AndAlso File.Exists(infoFile) Then
			_xmlDocument = New XmlDocument()
			_xmlDocument.Load(infoFile)
		End If
		Dim node As XmlNode = If(_xmlDocument Is Nothing, Nothing, _xmlDocument.SelectSingleNode(path))
		' A node that exists but is empty yields an empty string, not the default; for the @Uri
		' path InnerText is the attribute's value.
		Return If(node Is Nothing, defaultValue, node.InnerText)
	End Function

End Class
