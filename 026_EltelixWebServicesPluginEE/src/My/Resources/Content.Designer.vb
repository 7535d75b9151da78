Namespace My.Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Friend Class Content
        
        Private Shared resourceMan As Global.System.Resources.ResourceManager
        
        Private Shared resourceCulture As Global.System.Globalization.CultureInfo
        
        <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")>  _
        Friend Sub New()
            MyBase.New
        End Sub
        
        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("Eltelix.WebServices.Plugin.EE.Content", GetType(Content).Assembly)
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
        Friend Shared Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property
        
        Friend Shared ReadOnly Property Connecting() As String
            Get
                Return ResourceManager.GetString("Connecting", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ConnectionSuccessful() As String
            Get
                Return ResourceManager.GetString("ConnectionSuccessful", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property CopyKeySuccess() As String
            Get
                Return ResourceManager.GetString("CopyKeySuccess", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property DatabaseAlreadyStamped() As String
            Get
                Return ResourceManager.GetString("DatabaseAlreadyStamped", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property DeactivateConfirmation() As String
            Get
                Return ResourceManager.GetString("DeactivateConfirmation", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Deactivating() As String
            Get
                Return ResourceManager.GetString("Deactivating", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property DisplayName() As String
            Get
                Return ResourceManager.GetString("DisplayName", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Help_NotActivated() As String
            Get
                Return ResourceManager.GetString("Help_NotActivated", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Help_NotInstalled() As String
            Get
                Return ResourceManager.GetString("Help_NotInstalled", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Install_CancelPrompt() As String
            Get
                Return ResourceManager.GetString("Install_CancelPrompt", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Install_CancelText() As String
            Get
                Return ResourceManager.GetString("Install_CancelText", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Install_CopyingBackupFiles() As String
            Get
                Return ResourceManager.GetString("Install_CopyingBackupFiles", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Install_CopyingFiles() As String
            Get
                Return ResourceManager.GetString("Install_CopyingFiles", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Install_DefaultFolderName() As String
            Get
                Return ResourceManager.GetString("Install_DefaultFolderName", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Install_FinishText() As String
            Get
                Return ResourceManager.GetString("Install_FinishText", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Install_InitialServiceInstall() As String
            Get
                Return ResourceManager.GetString("Install_InitialServiceInstall", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Install_InitialServiceUninstall() As String
            Get
                Return ResourceManager.GetString("Install_InitialServiceUninstall", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Install_InitialText() As String
            Get
                Return ResourceManager.GetString("Install_InitialText", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Install_InstallButtonText() As String
            Get
                Return ResourceManager.GetString("Install_InstallButtonText", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Install_InstallComplete() As String
            Get
                Return ResourceManager.GetString("Install_InstallComplete", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Install_InstallName() As String
            Get
                Return ResourceManager.GetString("Install_InstallName", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Install_NextText() As String
            Get
                Return ResourceManager.GetString("Install_NextText", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Install_PreviousText() As String
            Get
                Return ResourceManager.GetString("Install_PreviousText", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Install_RegisteringEndpoint() As String
            Get
                Return ResourceManager.GetString("Install_RegisteringEndpoint", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Install_RegisterService() As String
            Get
                Return ResourceManager.GetString("Install_RegisterService", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Install_RemovingFiles() As String
            Get
                Return ResourceManager.GetString("Install_RemovingFiles", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Install_StartService() As String
            Get
                Return ResourceManager.GetString("Install_StartService", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Install_StopService() As String
            Get
                Return ResourceManager.GetString("Install_StopService", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Install_UninstallButtonText() As String
            Get
                Return ResourceManager.GetString("Install_UninstallButtonText", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Install_UninstallComplete() As String
            Get
                Return ResourceManager.GetString("Install_UninstallComplete", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Install_UnregisterService() As String
            Get
                Return ResourceManager.GetString("Install_UnregisterService", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Install_UpdateConfigFile() As String
            Get
                Return ResourceManager.GetString("Install_UpdateConfigFile", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Install_Validating() As String
            Get
                Return ResourceManager.GetString("Install_Validating", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Loading() As String
            Get
                Return ResourceManager.GetString("Loading", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ServiceExeName() As String
            Get
                Return ResourceManager.GetString("ServiceExeName", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ServiceNotAvailable() As String
            Get
                Return ResourceManager.GetString("ServiceNotAvailable", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ServiceVersionFileName() As String
            Get
                Return ResourceManager.GetString("ServiceVersionFileName", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Status_Active() As String
            Get
                Return ResourceManager.GetString("Status_Active", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Status_Inactive() As String
            Get
                Return ResourceManager.GetString("Status_Inactive", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Status_Installed() As String
            Get
                Return ResourceManager.GetString("Status_Installed", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Status_NotInstalled() As String
            Get
                Return ResourceManager.GetString("Status_NotInstalled", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Status_Running() As String
            Get
                Return ResourceManager.GetString("Status_Running", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Status_Stopped() As String
            Get
                Return ResourceManager.GetString("Status_Stopped", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property UpdatedWebServiceAvailable() As String
            Get
                Return ResourceManager.GetString("UpdatedWebServiceAvailable", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property WebServiceDescription() As String
            Get
                Return ResourceManager.GetString("WebServiceDescription", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property WebServiceInformationUrl() As String
            Get
                Return ResourceManager.GetString("WebServiceInformationUrl", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property WebServiceName() As String
            Get
                Return ResourceManager.GetString("WebServiceName", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property WindowsServiceName() As String
            Get
                Return ResourceManager.GetString("WindowsServiceName", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
