Imports DzDratenexVideoUploader.CommandLine.Utility

''' <summary>
''' The command-line tests pin down the lookup rules: keys match without regard to case, a switch
''' given without a value reads as an empty string, an unknown key reads as Nothing, and the blank
''' last argument is not counted among the four parameters.
''' </summary>
Public Class CommandLineAndProgressTests

    <Fact>
    Public Sub CommandLineInterpreter_ReadsSwitchesAndParameters()
        Dim commandLine As New CommandLineInterpreter({"-v", "/f:""C:\videos\a b.wmv""", "/Mode:fast", "report.txt", " "})

        Assert.Equal("", commandLine("v"))
        Assert.Equal("C:\videos\a b.wmv", commandLine("F"))
        Assert.Equal("fast", commandLine("MODE"))
        Assert.Equal("", commandLine("report.txt"))
        Assert.Null(commandLine("x"))
        Assert.Equal(4, commandLine.Parameters.Count)
    End Sub

    <Fact>
    Public Sub UploadPercent_IsAFraction_AndZeroForAnUnknownSize()
        ' 512 of 2048 bytes gives 0.25, a fraction rather than a percentage; a size of zero must
        ' give 0 instead of dividing by zero.
        Assert.Equal(0.25, New HttpUploadProgressChangedEventArgs(512, 2048).UploadPercent)
        Assert.Equal(0, New HttpUploadProgressChangedEventArgs(512, 0).UploadPercent)
    End Sub

End Class
