' Stand-in for the CustomerContracts library, which no registry serves: only the members that the
' uploader calls.
Imports System.Reflection

Namespace CustomerContracts

    ''' <summary>The customer data of the application; the uploader only holds it.</summary>
    Public Class AppData
    End Class

    ''' <summary>The outcome of a call: Result, and the text that tells why it failed.</summary>
    Public Class BooleanResult
        Public Property Result As Boolean
        Public Property Details As String

        Public ReadOnly Property ErrorMessage As String
            Get
                Return Details
            End Get
        End Property
    End Class

    ''' <summary>
    ''' The customer this build is for, named by the entry assembly's AssemblyMetadata "Customer".
    ''' </summary>
    Public Class Customer
        Public Shared ReadOnly Property Current As New Customer

        Public ReadOnly Property AppDisplayName As String
            Get
                Dim entry As Assembly = Assembly.GetEntryAssembly()
                If entry Is Nothing Then
                    Return Nothing
                End If
                Return entry.GetCustomAttributes(Of AssemblyMetadataAttribute)().
                    Where(Function(a) a.Key = "Customer").Select(Function(a) a.Value).FirstOrDefault()
            End Get
        End Property
    End Class

End Namespace
