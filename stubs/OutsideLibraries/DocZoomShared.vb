' Stand-in for the maker's DocZoom.Windows.WPF.Shared library, which no registry serves: the
' helpers, the upload timer and the host window that the uploader calls, and no other members.
Imports System.ComponentModel
Imports System.Net
Imports System.Runtime.CompilerServices
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Threading

Namespace DocZoom.Windows.WPF.Shared

    Public Module SharedHelpers

        Private ReadOnly SizeUnits As String() = {"bytes", "KB", "MB", "GB", "TB"}

        <Extension()>
        Public Function IsNullOrEmpty(value As String) As Boolean
            Return String.IsNullOrEmpty(value)
        End Function

        ''' <summary>A size as people read it: 1536 gives "1.5 KB".</summary>
        Public Function FileBytesToString(bytes As Long) As String
            Dim size As Double = bytes
            Dim unit As Integer = 0
            While Math.Abs(size) >= 1024 AndAlso unit < SizeUnits.Length - 1
                size /= 1024
                unit += 1
            End While
            Return String.Concat(size.ToString(If(unit = 0, "0", "0.#")), " ", SizeUnits(unit))
        End Function

        ''' <summary>Opens the address in the default browser.</summary>
        Public Sub Browse(url As String)
            Process.Start(url)
        End Sub

        ''' <summary>
        ''' Gets the strings from source off the UI thread, then completes what is typed in the text
        ''' box from them. A failure goes to onError with its message.
        ''' </summary>
        Public Sub PopulateAutoCompleteTextBox(textBox As TextBox, source As Func(Of IEnumerable(Of String)), onError As Action(Of String))
            Task.Run(Function() source().ToList()).ContinueWith(
                Sub(t)
                    If t.IsFaulted Then
                        onError(t.Exception.GetBaseException().Message)
                        Return
                    End If
                    Dim completing As Boolean = False
                    AddHandler textBox.TextChanged,
                        Sub(sender, e)
                            Dim typed As String = textBox.Text
                            If completing OrElse typed.Length = 0 OrElse textBox.CaretIndex <> typed.Length OrElse
                               e.Changes.All(Function(c) c.AddedLength = 0) Then
                                Return
                            End If
                            Dim match As String = t.Result.FirstOrDefault(
                                Function(item) item.Length > typed.Length AndAlso item.StartsWith(typed, StringComparison.CurrentCultureIgnoreCase))
                            If match IsNot Nothing Then
                                completing = True
                                textBox.Text = typed & match.Substring(typed.Length)
                                textBox.Select(typed.Length, match.Length - typed.Length)
                                completing = False
                            End If
                        End Sub
                End Sub, TaskScheduler.FromCurrentSynchronizationContext())
        End Sub

        ''' <summary>
        ''' Takes the window's content out so that a wizard can show it as a page. The content keeps
        ''' the window as its DataContext, since its bindings read the window's own properties.
        ''' </summary>
        Public Function CreateWizardPageContent(window As Window) As Object
            Dim content As Object = window.Content
            window.Content = Nothing
            If TypeOf content Is FrameworkElement Then
                DirectCast(content, FrameworkElement).DataContext = window
            End If
            Return content
        End Function

        ''' <summary>Shows the event history that ClientAppLogger kept.</summary>
        Public Sub ShowDeveloperConsole()
            Dim history As New TextBox With {.Text = String.Join(Environment.NewLine, ClientAppLogger.Events), .IsReadOnly = True,
                                             .VerticalScrollBarVisibility = ScrollBarVisibility.Auto, .HorizontalScrollBarVisibility = ScrollBarVisibility.Auto}
            Dim console As New Window With {.Title = "Event History", .Width = 640, .Height = 400, .Content = history}
            console.Show()
        End Sub

        ''' <summary>Asks for a proxy address and makes it the default web proxy; ok says whether it was set.</summary>
        Public Sub ConfigProxySettings(owner As Window, ByRef ok As Boolean)
            Dim address As String = Microsoft.VisualBasic.Interaction.InputBox("Proxy server address (for example http://proxy:8080):", owner.Title)
            ok = Not String.IsNullOrEmpty(address)
            If ok Then
                WebRequest.DefaultWebProxy = New WebProxy(address)
            End If
        End Sub

    End Module

    ''' <summary>
    ''' Ticks every Interval while started and tells the bindings to read again: the elapsed time
    ''' through the value converter, the current value through the unit converter, and the current
    ''' string.
    ''' </summary>
    Public Class simpleTimer
        Implements INotifyPropertyChanged

        Private WithEvents _timer As New DispatcherTimer
        Private ReadOnly _watch As New Stopwatch
        Private _unitConverter As Func(Of Double, Integer) = Function(value) CInt(value)
        Private _valueConverter As Func(Of TimeSpan, String) = Function(elapsed) elapsed.ToString()

        Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

        Public Property CurrentValue As Double
        Public Property CurrentStringNumber As Integer
        Public Property UnformattedString As String

        Public Property Interval As TimeSpan
            Get
                Return _timer.Interval
            End Get
            Set(value As TimeSpan)
                _timer.Interval = value
            End Set
        End Property

        Public ReadOnly Property ElapsedText As String
            Get
                Return _valueConverter(_watch.Elapsed)
            End Get
        End Property

        Public ReadOnly Property UnitValue As Integer
            Get
                Return _unitConverter(CurrentValue)
            End Get
        End Property

        Public ReadOnly Property CurrentString As String
            Get
                Return UnformattedString
            End Get
        End Property

        Public Sub SetUnitConverter(converter As Func(Of Double, Integer))
            _unitConverter = converter
        End Sub

        Public Sub SetValueConverter(converter As Func(Of TimeSpan, String))
            _valueConverter = converter
        End Sub

        Public Sub Start()
            _watch.Start()
            _timer.Start()
        End Sub

        Public Sub [Stop]()
            _watch.Stop()
            _timer.Stop()
        End Sub

        Public Sub ResetTimer()
            _watch.Reset()
            CurrentValue = 0
            UnformattedString = Nothing
            _timer_Tick(Me, EventArgs.Empty)
        End Sub

        Private Sub _timer_Tick(sender As Object, e As EventArgs) Handles _timer.Tick
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(String.Empty))
        End Sub

    End Class

    ''' <summary>
    ''' The window that hosts the uploader. Its IPC properties are the values that the program's
    ''' start hands it, kept in IpcWatch.Properties.
    ''' </summary>
    Public Class HostWindow
        Inherits Window

        Public ReadOnly Property IpcWatch As New IpcWatch

        ''' <summary>The value kept under that name, or Nothing for a name it lacks.</summary>
        Public Function GetIpcPropertyValue(name As String) As Object
            Dim value As Object = Nothing
            IpcWatch.Properties.TryGetValue(name, value)
            Return value
        End Function

    End Class

    Public Class IpcWatch
        Public ReadOnly Property Properties As New IpcProperties
    End Class

    Public Class IpcProperties
        Inherits Dictionary(Of String, Object)

        Public Sub New()
            MyBase.New(StringComparer.OrdinalIgnoreCase)
        End Sub

        ''' <summary>Keeps the latest value under that name.</summary>
        Public Sub CheckPoint(name As String, value As Object)
            Me(name) = value
        End Sub
    End Class

    ''' <summary>Keeps each event (time, type, text) for ShowDeveloperConsole and writes it to the debug output.</summary>
    Public NotInheritable Class ClientAppLogger

        Public Enum EnumLogType
            DebugOK
            DebugError
            FinalError
        End Enum

        Private Shared ReadOnly _events As New List(Of String)

        Public Shared ReadOnly Property Events As String()
            Get
                SyncLock _events
                    Return _events.ToArray()
                End SyncLock
            End Get
        End Property

        Public Shared Sub LogEvent(message As String, logType As EnumLogType)
            Dim line As String = String.Format("{0:yyyy-MM-dd HH:mm:ss}  {1}  {2}", DateTime.Now, logType, message)
            SyncLock _events
                _events.Add(line)
            End SyncLock
            Debug.WriteLine(line)
        End Sub

    End Class

End Namespace
