'''<summary>
'''  A strongly-typed resource class, for looking up localized strings, etc.
'''</summary>
<Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"),  _
 Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
Public Class UILocalizationResource
    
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
                Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("DzDratenexVideoUploader.UILocalizationResource", GetType(UILocalizationResource).Assembly)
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
    
    Public Shared ReadOnly Property AboutAppLink() As String
        Get
            Return ResourceManager.GetString("AboutAppLink", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property Button_Finish() As String
        Get
            Return ResourceManager.GetString("Button_Finish", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property Button_Next() As String
        Get
            Return ResourceManager.GetString("Button_Next", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property Button_Previous() As String
        Get
            Return ResourceManager.GetString("Button_Previous", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property Cancel() As String
        Get
            Return ResourceManager.GetString("Cancel", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property Change() As String
        Get
            Return ResourceManager.GetString("Change", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property Close() As String
        Get
            Return ResourceManager.GetString("Close", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property CloseApplicationAfterVideoUploaded() As String
        Get
            Return ResourceManager.GetString("CloseApplicationAfterVideoUploaded", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property FinishPage_Desc01() As String
        Get
            Return ResourceManager.GetString("FinishPage_Desc01", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property Group_VideoFileInfo() As String
        Get
            Return ResourceManager.GetString("Group_VideoFileInfo", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property Header_Finish() As String
        Get
            Return ResourceManager.GetString("Header_Finish", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property Header_Intro() As String
        Get
            Return ResourceManager.GetString("Header_Intro", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property Header_Login() As String
        Get
            Return ResourceManager.GetString("Header_Login", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property Header_Upload() As String
        Get
            Return ResourceManager.GetString("Header_Upload", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property Header_VideoSettings() As String
        Get
            Return ResourceManager.GetString("Header_VideoSettings", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property IntroPage_Desc() As String
        Get
            Return ResourceManager.GetString("IntroPage_Desc", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property IntroPage_Desc2() As String
        Get
            Return ResourceManager.GetString("IntroPage_Desc2", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property Label_Category() As String
        Get
            Return ResourceManager.GetString("Label_Category", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property Label_CreationDate() As String
        Get
            Return ResourceManager.GetString("Label_CreationDate", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property Label_Description() As String
        Get
            Return ResourceManager.GetString("Label_Description", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property Label_FileSize() As String
        Get
            Return ResourceManager.GetString("Label_FileSize", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property Label_LoggedInAccount() As String
        Get
            Return ResourceManager.GetString("Label_LoggedInAccount", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property Label_MainNode() As String
        Get
            Return ResourceManager.GetString("Label_MainNode", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property Label_Message() As String
        Get
            Return ResourceManager.GetString("Label_Message", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property Label_Password() As String
        Get
            Return ResourceManager.GetString("Label_Password", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property Label_Privacy() As String
        Get
            Return ResourceManager.GetString("Label_Privacy", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property Label_ProductDetails() As String
        Get
            Return ResourceManager.GetString("Label_ProductDetails", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property Label_QRCodeImage() As String
        Get
            Return ResourceManager.GetString("Label_QRCodeImage", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property Label_Tag() As String
        Get
            Return ResourceManager.GetString("Label_Tag", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property Label_TargetCustomer() As String
        Get
            Return ResourceManager.GetString("Label_TargetCustomer", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property Label_Title() As String
        Get
            Return ResourceManager.GetString("Label_Title", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property Label_uploaded() As String
        Get
            Return ResourceManager.GetString("Label_uploaded", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property Label_UploadFile() As String
        Get
            Return ResourceManager.GetString("Label_UploadFile", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property Label_UserID() As String
        Get
            Return ResourceManager.GetString("Label_UserID", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property Label_VideoSecurity() As String
        Get
            Return ResourceManager.GetString("Label_VideoSecurity", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property Login() As String
        Get
            Return ResourceManager.GetString("Login", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property LoginInformation() As String
        Get
            Return ResourceManager.GetString("LoginInformation", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property LoginPage_Desc01() As String
        Get
            Return ResourceManager.GetString("LoginPage_Desc01", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property LoginPage_Desc02() As String
        Get
            Return ResourceManager.GetString("LoginPage_Desc02", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property LoginPage_Desc1() As String
        Get
            Return ResourceManager.GetString("LoginPage_Desc1", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property LoginTroubleshootingGuide() As String
        Get
            Return ResourceManager.GetString("LoginTroubleshootingGuide", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property LogOut() As String
        Get
            Return ResourceManager.GetString("LogOut", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property MoreInfo() As String
        Get
            Return ResourceManager.GetString("MoreInfo", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property Notice() As String
        Get
            Return ResourceManager.GetString("Notice", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property OK() As String
        Get
            Return ResourceManager.GetString("OK", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property OpenContentsBank() As String
        Get
            Return ResourceManager.GetString("OpenContentsBank", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property OpenIESettingsDialog() As String
        Get
            Return ResourceManager.GetString("OpenIESettingsDialog", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property OpenOnlineClassroom() As String
        Get
            Return ResourceManager.GetString("OpenOnlineClassroom", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property OpenServiceHomepage() As String
        Get
            Return ResourceManager.GetString("OpenServiceHomepage", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property PlayVideo() As String
        Get
            Return ResourceManager.GetString("PlayVideo", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property Privacy_Private() As String
        Get
            Return ResourceManager.GetString("Privacy_Private", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property Privacy_Public() As String
        Get
            Return ResourceManager.GetString("Privacy_Public", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property RememberAccount() As String
        Get
            Return ResourceManager.GetString("RememberAccount", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property ToolTip_AddCategory() As String
        Get
            Return ResourceManager.GetString("ToolTip_AddCategory", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property ToolTip_AddSubCategory() As String
        Get
            Return ResourceManager.GetString("ToolTip_AddSubCategory", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property ToolTip_DeleteCategory() As String
        Get
            Return ResourceManager.GetString("ToolTip_DeleteCategory", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property ToolTip_RenameCategory() As String
        Get
            Return ResourceManager.GetString("ToolTip_RenameCategory", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property UploadPage_Desc01() As String
        Get
            Return ResourceManager.GetString("UploadPage_Desc01", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property VideoSecurity_Encrypted() As String
        Get
            Return ResourceManager.GetString("VideoSecurity_Encrypted", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property VideoSecurity_Normal() As String
        Get
            Return ResourceManager.GetString("VideoSecurity_Normal", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property VideoSettingsPage_Desc01() As String
        Get
            Return ResourceManager.GetString("VideoSettingsPage_Desc01", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property VideoSettingsPage_Desc02() As String
        Get
            Return ResourceManager.GetString("VideoSettingsPage_Desc02", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property VideoSettingsPage_Desc03() As String
        Get
            Return ResourceManager.GetString("VideoSettingsPage_Desc03", resourceCulture)
        End Get
    End Property
    
End Class
