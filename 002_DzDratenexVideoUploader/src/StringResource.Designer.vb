'''<summary>
'''  A strongly-typed resource class, for looking up localized strings, etc.
'''</summary>
<Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"),  _
 Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
Public Class StringResource
    
    Private Shared resourceMan As Global.System.Resources.ResourceManager
    
    Private Shared resourceCulture As Global.System.Globalization.CultureInfo
    
    Friend Sub New()
        MyBase.New
    End Sub
    
    '''<summary>
    '''  Retrieves the cached ResourceManager instance used by this class.
    '''</summary>
    <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Public Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
        Get
            If Object.ReferenceEquals(resourceMan, Nothing) Then
                Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("DzDratenexVideoUploader.StringResource", GetType(StringResource).Assembly)
                resourceMan = temp
            End If
            Return resourceMan
        End Get
    End Property
    
    '''<summary>
    '''  Overrides the current thread's CurrentUICulture property for all
    '''  resource lookups using this strongly typed resource class.
    '''</summary>
    <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Public Shared Property Culture() As Global.System.Globalization.CultureInfo
        Get
            Return resourceCulture
        End Get
        Set
            resourceCulture = value
        End Set
    End Property
    
    Public Shared ReadOnly Property LOG_LoginFinished() As String
        Get
            Return ResourceManager.GetString("LOG_LoginFinished", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property LOG_PreparingUpload() As String
        Get
            Return ResourceManager.GetString("LOG_PreparingUpload", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property LOG_UploadFailed() As String
        Get
            Return ResourceManager.GetString("LOG_UploadFailed", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property LOG_UploadFinished() As String
        Get
            Return ResourceManager.GetString("LOG_UploadFinished", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property LOG_UploadStarted() As String
        Get
            Return ResourceManager.GetString("LOG_UploadStarted", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property LOG_WaitingVideoRegistration() As String
        Get
            Return ResourceManager.GetString("LOG_WaitingVideoRegistration", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property MSG_AssignVideoFileToUpload() As String
        Get
            Return ResourceManager.GetString("MSG_AssignVideoFileToUpload", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property MSG_AssignVideoTitle() As String
        Get
            Return ResourceManager.GetString("MSG_AssignVideoTitle", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property MSG_CategoryExists() As String
        Get
            Return ResourceManager.GetString("MSG_CategoryExists", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property MSG_ConfirmAppForceShutdown() As String
        Get
            Return ResourceManager.GetString("MSG_ConfirmAppForceShutdown", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property MSG_ConfirmToCancelUpload() As String
        Get
            Return ResourceManager.GetString("MSG_ConfirmToCancelUpload", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property MSG_ConfirmToCloseApp() As String
        Get
            Return ResourceManager.GetString("MSG_ConfirmToCloseApp", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property MSG_CopiedToClipboard() As String
        Get
            Return ResourceManager.GetString("MSG_CopiedToClipboard", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property MSG_CreateNewCategory() As String
        Get
            Return ResourceManager.GetString("MSG_CreateNewCategory", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property MSG_DefaultCategoryNotDeleted() As String
        Get
            Return ResourceManager.GetString("MSG_DefaultCategoryNotDeleted", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property MSG_DeleteCategoryFailed() As String
        Get
            Return ResourceManager.GetString("MSG_DeleteCategoryFailed", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property MSG_DeleteSubCategory() As String
        Get
            Return ResourceManager.GetString("MSG_DeleteSubCategory", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property MSG_DisconnectedFromServer() As String
        Get
            Return ResourceManager.GetString("MSG_DisconnectedFromServer", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property MSG_FtpAccountNotMatched() As String
        Get
            Return ResourceManager.GetString("MSG_FtpAccountNotMatched", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property MSG_FtpHostNotFound() As String
        Get
            Return ResourceManager.GetString("MSG_FtpHostNotFound", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property MSG_FtpLoginFailed() As String
        Get
            Return ResourceManager.GetString("MSG_FtpLoginFailed", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property MSG_FtpServerFileInUse() As String
        Get
            Return ResourceManager.GetString("MSG_FtpServerFileInUse", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property MSG_FtpSubFolderExists() As String
        Get
            Return ResourceManager.GetString("MSG_FtpSubFolderExists", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property MSG_InitializeingCustomerDataFailed() As String
        Get
            Return ResourceManager.GetString("MSG_InitializeingCustomerDataFailed", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property MSG_InputPassword() As String
        Get
            Return ResourceManager.GetString("MSG_InputPassword", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property MSG_InputUserID() As String
        Get
            Return ResourceManager.GetString("MSG_InputUserID", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property MSG_InvalidCategory01() As String
        Get
            Return ResourceManager.GetString("MSG_InvalidCategory01", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property MSG_InvalidCategory02() As String
        Get
            Return ResourceManager.GetString("MSG_InvalidCategory02", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property MSG_InvalidFileNameChar() As String
        Get
            Return ResourceManager.GetString("MSG_InvalidFileNameChar", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property MSG_MaxCategoryDepthExceeded() As String
        Get
            Return ResourceManager.GetString("MSG_MaxCategoryDepthExceeded", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property MSG_NoDocZoomAppFound() As String
        Get
            Return ResourceManager.GetString("MSG_NoDocZoomAppFound", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property MSG_NotLoggedIn() As String
        Get
            Return ResourceManager.GetString("MSG_NotLoggedIn", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property MSG_RenameFtpFolderFailed() As String
        Get
            Return ResourceManager.GetString("MSG_RenameFtpFolderFailed", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property MSG_SameFileExistsAtServer() As String
        Get
            Return ResourceManager.GetString("MSG_SameFileExistsAtServer", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property MSG_SelectCategory() As String
        Get
            Return ResourceManager.GetString("MSG_SelectCategory", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property MSG_SelectVideoCategory() As String
        Get
            Return ResourceManager.GetString("MSG_SelectVideoCategory", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property MSG_SourceFileNotExist() As String
        Get
            Return ResourceManager.GetString("MSG_SourceFileNotExist", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property MSG_UnhandledErrorOccurred() As String
        Get
            Return ResourceManager.GetString("MSG_UnhandledErrorOccurred", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property TEXT_Confirm() As String
        Get
            Return ResourceManager.GetString("TEXT_Confirm", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property TEXT_CreateNewCategory() As String
        Get
            Return ResourceManager.GetString("TEXT_CreateNewCategory", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property TEXT_CreateNewSubCategory() As String
        Get
            Return ResourceManager.GetString("TEXT_CreateNewSubCategory", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property TEXT_DefaultCategory() As String
        Get
            Return ResourceManager.GetString("TEXT_DefaultCategory", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property TEXT_Error() As String
        Get
            Return ResourceManager.GetString("TEXT_Error", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property TEXT_LoginFailed() As String
        Get
            Return ResourceManager.GetString("TEXT_LoginFailed", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property TEXT_Notice() As String
        Get
            Return ResourceManager.GetString("TEXT_Notice", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property TEXT_RenameCategory() As String
        Get
            Return ResourceManager.GetString("TEXT_RenameCategory", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property TEXT_SelectVideoFileToUpload() As String
        Get
            Return ResourceManager.GetString("TEXT_SelectVideoFileToUpload", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property TEXT_SupportedVideoFormat() As String
        Get
            Return ResourceManager.GetString("TEXT_SupportedVideoFormat", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property TEXT_Warning() As String
        Get
            Return ResourceManager.GetString("TEXT_Warning", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property WindowTitle_LoginTroubleShooting() As String
        Get
            Return ResourceManager.GetString("WindowTitle_LoginTroubleShooting", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property WindowTitle_SelectVideoCategory() As String
        Get
            Return ResourceManager.GetString("WindowTitle_SelectVideoCategory", resourceCulture)
        End Get
    End Property
    
End Class
