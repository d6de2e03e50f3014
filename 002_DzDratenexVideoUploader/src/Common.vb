''' <summary>
''' Defines the data shapes for course weeks returned by an API and the immutable argument objects
''' raised for errors and for HTTP upload start, completion, failure and progress. The completed and
''' failed upload arguments inherit from the started arguments, so each carries the source file,
''' server folder and server file name through the base constructor. The upload argument
''' constructors are Friend, so only code in the same assembly builds them, and all their properties
''' are read-only afterwards.
''' </summary>
Public Class CourseWeek
	Public Property id As Integer
	Public Property name As String
End Class

Public Class WeekListAPIResult
	Inherits APIResult
	''' <summary>
	''' Nothing in this class assigns the list, so it stays Nothing unless a caller or deserializer
	''' fills it.
	''' </summary>
	Public Property weeks As List(Of CourseWeek)
End Class

Public Class ExceptionEventArgs
	Inherits EventArgs
	Private _errorObject As Exception
	Private _errorCode As Integer
	Public ReadOnly Property ErrorObject() As Exception
		Get
			Return _errorObject
		End Get
	End Property
	Public ReadOnly Property ErrorCode() As Integer
		Get
			Return _errorCode
		End Get
	End Property
	Public Sub New(ex As Exception, code As Integer)
		_errorObject = ex
		_errorCode = code
	End Sub
End Class

Public Class HttpUploadStartedEventArgs
	Inherits EventArgs
	Protected _sourceFile As String
	Protected _serverFolder As String
	Protected _serverFileName As String
	Public ReadOnly Property SourceFile() As String
		Get
			Return _sourceFile
		End Get
	End Property

	Public ReadOnly Property ServerFolder() As String
		Get
			Return _serverFolder
		End Get
	End Property

	Public ReadOnly Property ServerFileName() As String
		Get
			Return _serverFileName
		End Get
	End Property

	''' <summary>
	''' The length of the source file in bytes.
	''' </summary>
	Public ReadOnly Property UploadSize() As Long
		Get
			' Reads the file system on every access, so the value tracks the file's current
			' length, and FileInfo.Length throws if the file has been moved or deleted.
			Return New IO.FileInfo(_sourceFile).Length
		End Get
	End Property
	Friend Sub New(sourceFile As String, serverFolder As String, serverFileName As String)
		_sourceFile = sourceFile
		_serverFolder = serverFolder
		_serverFileName = serverFileName
	End Sub
End Class

Public Class HttpUploadCompletedEventArgs
	Inherits HttpUploadStartedEventArgs
	Private _elapsedTime As TimeSpan
	Public ReadOnly Property ElapsedTime() As TimeSpan
		Get
			Return _elapsedTime
		End Get
	End Property
	Friend Sub New(sourceFile As String, serverFolder As String, serverFileName As String, elapsedTime As TimeSpan)
		MyBase.New(sourceFile, serverFolder, serverFileName)
		_elapsedTime = elapsedTime
	End Sub
End Class

Public Class HttpUploadFailedEventArgs
	Inherits HttpUploadStartedEventArgs
	Private _errorObject As Exception
	Private _videoInfoJSON As String
	Public ReadOnly Property ErrorObject() As Exception
		Get
			Return _errorObject
		End Get
	End Property
	Public ReadOnly Property ErrorMessage() As String
		Get
			' Dereferences the stored exception, so this throws if the arguments were built with
			' Nothing as the error.
			Return _errorObject.Message
		End Get
	End Property
	''' <summary>
	''' The properties of the video that failed to upload, as JSON.
	''' </summary>
	Public ReadOnly Property VideoInfoJSON() As String
		Get
			Return _videoInfoJSON
		End Get
	End Property
	Friend Sub New(sourceFile As String, serverFolder As String, serverFileName As String, errorObject As Exception, videoInfoJSON As String)
		MyBase.New(sourceFile, serverFolder, serverFileName)
		_errorObject = errorObject
		_videoInfoJSON = videoInfoJSON
	End Sub
End Class

Public Class HttpUploadProgressChangedEventArgs
	Inherits EventArgs
    Private _bytesSent As Long
    Private _totalSize As Long
    Public ReadOnly Property BytesSent() As Long
        Get
            Return _bytesSent
        End Get
    End Property

    Public ReadOnly Property TotalSize() As Long
        Get
            Return _totalSize
        End Get
    End Property

    Public ReadOnly Property UploadPercent() As Double
        Get
            ' A total of zero or less returns 0, because Double division here would otherwise
            ' yield NaN or infinity instead of failing.
            If _totalSize <= 0 Then
                Return 0
            End If
            ' The result is a fraction, not a percentage: 512 bytes sent of 2048 gives 0.25.
            Return _bytesSent / _totalSize
        End Get
    End Property
    Friend Sub New(bytesSent As Long, totalSize As Long)
        _bytesSent = bytesSent
        _totalSize = totalSize
    End Sub
End Class
