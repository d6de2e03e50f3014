Imports System.Collections.Specialized

Namespace CommandLine.Utility
    ''' <summary>
    ''' The CommandLineInterpreter will interpret a set of arguments into a string dictionary.
    ''' </summary>
    ''' <example>
    ''' The following sample reads the File argument.
    ''' <code>Dim interpreter As New CommandLineInterpreter(Environment.CommandLine.Split(" ".ToCharArray()))
    ''' Dim fileName As String = interpreter.Parameters("File")
    ''' </code>
    ''' </example>
    ''' <remarks>
    ''' Switches are represented by the a hyphen or slash character followed by the name of the argument.  
    ''' Switches can also be followed by a value. Double quotes (") can be used to contain spaces as part of the value.
    ''' Parameters are single values without a switch.
    ''' </remarks>

    Friend Class CommandLineInterpreter
        Private commandlineArguments As StringDictionary

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' Creates a new instance of the CommandLineInterpreter
        ''' </summary>
        ''' <param name="args">The set of command line arguments.</param>
        Friend Sub New(args As String())
            commandlineArguments = New StringDictionary()

            ' A switch starts with "-", "/" or "|", since the bar sits inside the character class.
            ' A name of letters or digits 1-9 follows, then an optional colon, then either a
            ' quoted value stored without its quotes or the rest of the text. For example,
            ' /File:"a b.txt" gives key File and value a b.txt, and -v gives value "".
            Dim regEx As New System.Text.RegularExpressions.Regex("[-|/](?<Argument>[a-zA-Z1-9]+):?(?:(?:\x22(?<Value>.+?)\x22)|(?<Value>.*))?")
            For Each arg As String In args
                If arg.Trim().Length = 0 Then

                Else
                    ' The match is not anchored, so a prefix anywhere in the text starts a switch:
                    ' "a-b" gives key "b" with an empty value.
                    Dim result As System.Text.RegularExpressions.Match = regEx.Match(arg.Trim())
                    If result.Success Then
                        ' StringDictionary stores keys in lower case, and a repeated switch
                        ' overwrites the earlier value.
                        commandlineArguments(result.Groups("Argument").Value) = result.Groups("Value").Value.Trim()
                    Else
                        ' Assume the argument is a Parameter
                        Dim argText As String = arg.Trim()
                        ' Remove a trailing colon
                        argText = argText.TrimEnd(":"c)
                        ' Remove the leading hyphen or slash (if present)
                        argText = argText.TrimStart("-"c, "/"c)
                        ' Set parameters as a string dictionary key with no value
                        commandlineArguments(argText) = String.Empty
                    End If
                End If
            Next arg
        End Sub


        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' A dictionary containing the interpreted Command Line Arguments.
        ''' </summary>
        Friend ReadOnly Property Parameters() As StringDictionary
            Get
                Return commandlineArguments
            End Get
        End Property
        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' Gets the value of an argument regardless of case.
        ''' </summary>
        ''' <param name="key">The argument for which the value is required.</param>
        ''' <returns>The value of the Argument</returns>

        Friend Default ReadOnly Property GetArgument(key As String) As String
            Get
                If String.IsNullOrEmpty(key) Then
                    Return Nothing
                End If

                ' Returns "" for a switch given without a value and Nothing when the switch is
                ' absent, so callers can tell the two apart.
                Dim arg As DictionaryEntry
                For Each arg In commandlineArguments
                    If [String].Compare(DirectCast(arg.Key, String), key, StringComparison.InvariantCultureIgnoreCase) = 0 Then
                        Return DirectCast(arg.Value, String)
                    End If
                Next arg
                Return Nothing
            End Get
        End Property
    End Class
End Namespace
