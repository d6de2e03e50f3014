' Stand-in for the maker's update service client (wizAppUpdateClientUI), which no registry serves:
' it holds the approval settings and never downloads or installs an update.
Namespace wizAppUpdateClientUI

    Public Class AppUpdater
        Public Property RequireWizApprovalToApply As Boolean
        Public Property RequireWizApprovalToInstall As Boolean
    End Class

End Namespace
