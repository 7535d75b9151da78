Namespace My.Resources

    ''' <summary>
    ''' The plug-in's text resources, in their plainest form.
    ''' </summary>
    Friend Module Content

        ''' <summary>
        ''' This is used as the main dialog's caption; the texts in this module are fixed strings
        ''' rather than resx lookups, so changing one means editing this file.
        ''' </summary>
        Friend ReadOnly Property WebServiceName As String = "RE Web Services"
        Friend ReadOnly Property WebServiceDescription As String = "Switches on the web services of this database: Mobile, LO, Mobile Event Management and RP."
        Friend ReadOnly Property WebServiceInformationUrl As String = "http://127.0.0.1/webservices/help"
        ''' <summary>The Windows service of the RE web services host (019) and its executable.</summary>
        Friend ReadOnly Property WindowsServiceName As String = "Eltelix Web Services"
        ''' <summary>
        ''' RegisterService and UpdateServiceConfigFile both join this name to InstallLocation, so
        ''' both reach the copied executable only if a carried Service.* resource has exactly this
        ''' file name.
        ''' </summary>
        Friend ReadOnly Property ServiceExeName As String = "Eltelix.WebServices.ServiceHost.exe"

        Friend ReadOnly Property Status_Active As String = "Active"
        Friend ReadOnly Property Status_Inactive As String = "Inactive"
        ''' <summary>
        ''' Shown while DeactivateDatabase removes the keys.
        ''' </summary>
        Friend ReadOnly Property Deactivating As String = "Deactivating..."

        Friend ReadOnly Property Install_InstallName As String = "RE Web Services Setup"
        Friend ReadOnly Property Install_DefaultFolderName As String = "Web Services"
        Friend ReadOnly Property Install_CancelText As String = "Cancel"
        Friend ReadOnly Property Install_InstallButtonText As String = "Install"
        Friend ReadOnly Property Install_UninstallButtonText As String = "Uninstall"
        ''' <summary>
        ''' Install and Uninstall each set one of these two as their FinishText; Activate sets an
        ''' empty one.
        ''' </summary>
        Friend ReadOnly Property Install_InstallComplete As String = "Setup has completed successfully."
        Friend ReadOnly Property Install_UninstallComplete As String = "The web services were removed from this computer."
        ''' <summary>
        ''' ClarifyCreds shows this while the provisioning service checks the site ID and email.
        ''' </summary>
        Friend ReadOnly Property Install_Validating As String = "Validating customer information..."
        Friend ReadOnly Property Install_StartService As String = "Starting the service..."
        Friend ReadOnly Property Install_StopService As String = "Stopping the service..."
        Friend ReadOnly Property Install_CopyingFiles As String = "Copying files..."
        Friend ReadOnly Property Install_RemovingFiles As String = "Removing files..."
        Friend ReadOnly Property Install_RegisterService As String = "Registering the service..."
        Friend ReadOnly Property Install_UnregisterService As String = "Removing the service registration..."
        Friend ReadOnly Property Install_UpdateConfigFile As String = "Updating the service configuration..."
        ''' <summary>
        ''' GetKey shows this while it registers the database for a feature with the provisioning
        ''' service.
        ''' </summary>
        Friend ReadOnly Property Install_RegisteringEndpoint As String = "Activating the database..."

    End Module

    ''' <summary>
    ''' The plug-in's error texts, in their plainest form.
    ''' </summary>
    Friend Module Errors

        Friend ReadOnly Property SampleDataNotSupported As String = "The web services cannot be used with the sample database."
        Friend ReadOnly Property InsufficientRights As String = "Insufficient rights: only a supervisor of this database can administer the web services."
        ''' <summary>
        ''' RegisterService and UnregisterService throw this whenever the service control manager or
        ''' the service can't be opened, created or deleted, whatever the underlying cause.
        ''' </summary>
        Friend ReadOnly Property InsufficientWindowsRights As String = "Administration rights required: this Windows account cannot administer the web services' Windows service. Start the program with administration rights and try again."
        Friend ReadOnly Property ClarifyValidationFailed As String = "The Site ID and email address could not be validated. Check them and try again."
        ''' <summary>
        ''' {0} is filled with a label text without its colon, giving for example "Site ID is not
        ''' set. Correct the value and try again."
        ''' </summary>
        Friend ReadOnly Property Install_FieldNotSet As String = "{0} is not set. Correct the value and try again."
        Friend ReadOnly Property Install_InvalidInstallPath As String = "The Install Path is not valid. Please correct and try again."
        ''' <summary>
        ''' GetKey throws this when the provisioning reply leaves Key empty.
        ''' </summary>
        Friend ReadOnly Property UnableToActivate As String = "Unable to activate. Please verify the activation code and try again."

    End Module

    ''' <summary>
    ''' The plug-in's images (Resources.resx).
    ''' </summary>
    Friend Module Resources

        ''' <summary>
        ''' This is created on the first read of ResourceManager and reused for every image
        ''' afterwards.
        ''' </summary>
        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then
                    ' The base name must match the embedded name of Resources.resx in this
                    ' assembly; otherwise every image lookup throws
                    ' MissingManifestResourceException.
                    resourceMan = New Global.System.Resources.ResourceManager("Eltelix.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property cancelx_32() As System.Drawing.Bitmap
            Get
                ' For a name that the resource set lacks, GetObject returns Nothing, and CType
                ' passes that through as a Nothing bitmap.
                Return CType(ResourceManager.GetObject("cancelx_32"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property folder_open() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("folder_open"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property re_install_banner() As System.Drawing.Bitmap
            Get
                ' MainForm stretches this image to 560 by 58 as its banner.
                Return CType(ResourceManager.GetObject("re_install_banner"), System.Drawing.Bitmap)
            End Get
        End Property

    End Module

End Namespace
