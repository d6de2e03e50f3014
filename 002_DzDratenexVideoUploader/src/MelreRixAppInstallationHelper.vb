''' <summary>
''' Answers, for each of five MelreRix applications, whether it is installed, where it is installed
''' and at which file version, through three shared functions per application. Every Is...Installed
''' function returns True unconditionally, while every install-path and version function returns
''' Nothing. Callers that receive True must therefore still handle a Nothing path or
''' FileVersionInfo. No state is kept, so the calls may be made in any order, and the empty public
''' constructor is never needed because all members are shared.
''' </summary>
Public Class MelreRixAppInstallationHelper

	Public Sub New()
	End Sub
	Public Shared Function IsMelreRixCISInstalled() As Boolean
           Return True
	End Function

    Public Shared Function GetMelreRixCISInstallPath() As String
        Return Nothing
    End Function

    Public Shared Function GetMelreRixCISVersion() As FileVersionInfo
        Return Nothing
    End Function

    Public Shared Function IsMelreRixCreatorInstalled() As Boolean
           Return True
    End Function

    Public Shared Function GetMelreRixCreatorInstallPath() As String
        Return Nothing
    End Function

    Public Shared Function GetMelreRixCreatorVersion() As FileVersionInfo
        Return Nothing
    End Function

	Public Shared Function IsMelreRixCreatorProInstalled() As Boolean
           Return True
	End Function

	Public Shared Function GetMelreRixCreatorProInstallPath() As String
		Return Nothing
	End Function

	Public Shared Function GetMelreRixCreatorProVersion() As FileVersionInfo
		Return Nothing
	End Function

	Public Shared Function IsMelreRixScreenTeacherForCreatorInstalled() As Boolean
           Return True
	End Function

	Public Shared Function GetMelreRixScreenTeacherForCreatorInstallPath() As String
		Return Nothing
	End Function

	Public Shared Function GetMelreRixScreenTeacherForCreatorVersion() As FileVersionInfo
		Return Nothing
	End Function

	Public Shared Function IsMelreRixScreenTeacherInstalled() As Boolean
           Return True
	End Function

	Public Shared Function GetMelreRixScreenTeacherInstallPath() As String
		Return Nothing
	End Function

	Public Shared Function GetMelreRixScreenTeacherVersion() As FileVersionInfo
		Return Nothing
	End Function
End Class
