Namespace My.Resources

    ''' <summary>
    ''' The plug-in's text resources, in their plainest form.
    ''' </summary>
    Friend Module Content

        ''' <summary>
        ''' ProgressForm uses this as the default Title for its window and message boxes.
        ''' </summary>
        Friend ReadOnly Property WebServiceName As String = "Mobile Web Service"
        Friend ReadOnly Property WebServiceDescription As String = "Gives mobile devices access to this database through the mobile web service."
        Friend ReadOnly Property WebServiceInformationUrl As String = "http://127.0.0.1/mobile/help"
        ''' <summary>
        ''' InstallOptions and MainForm use this name both for ServiceController and for the
        ''' registry path under Services. It must match the name the executable's installer
        ''' registers. Otherwise stop and start fail silently, and ServiceLocation returns an empty
        ''' string.
        ''' </summary>
        Friend ReadOnly Property WindowsServiceName As String = "Eltelix Web Services"

        Friend ReadOnly Property Status_Active As String = "Active"
        Friend ReadOnly Property Status_Inactive As String = "Inactive"
        Friend ReadOnly Property Status_Installed As String = "Installed"
        Friend ReadOnly Property Status_NotInstalled As String = "Not installed"
        Friend ReadOnly Property Status_Running As String = "Running"
        Friend ReadOnly Property Status_Stopped As String = "Stopped"

        Friend ReadOnly Property Help_NotInstalled As String = "Install the mobile web service to get a key."
        Friend ReadOnly Property Loading As String = "Loading..."
        Friend ReadOnly Property Connecting As String = "Connecting to the mobile web service..."
        Friend ReadOnly Property ConnectionSuccessful As String = "The connection to the mobile web service succeeded."
        Friend ReadOnly Property CopyKeySuccess As String = "The key was copied to the clipboard."
        Friend ReadOnly Property DatabaseAlreadyStamped As String = "This database is already activated for the mobile web service. Install the service on this computer anyway?"
        Friend ReadOnly Property DeactivateConfirmation As String = "Deactivating stops every mobile device from reaching this database. Deactivate?"
        ''' <summary>
        ''' DeactivateDatabase also reports this text as its status during Uninstall.
        ''' </summary>
        Friend ReadOnly Property Deactivating As String = "Deactivating..."
        Friend ReadOnly Property UpdatedWebServiceAvailable As String = "A newer version of the mobile web service is available. Update it now?"

        Friend ReadOnly Property Install_InstallName As String = "Mobile Web Service Setup"
        ''' <summary>
        ''' InstallOptions.CurrentStatus returns this until the first step reports, and ProgressForm
        ''' shows it in its constructor.
        ''' </summary>
        Friend ReadOnly Property Install_InitialText As String = "Initializing..."
        Friend ReadOnly Property Install_DefaultFolderName As String = "Mobile Web Service"
        Friend ReadOnly Property Install_CancelPrompt As String = "Are you sure you want to cancel setup?"
        Friend ReadOnly Property Install_CancelText As String = "Cancel"
        Friend ReadOnly Property Install_NextText As String = "Next"
        Friend ReadOnly Property Install_PreviousText As String = "Previous"
        Friend ReadOnly Property Install_FinishText As String = "Finish"
        Friend ReadOnly Property Install_InstallButtonText As String = "Install"
        Friend ReadOnly Property Install_UninstallButtonText As String = "Uninstall"
        Friend ReadOnly Property Install_Validating As String = "Validating customer information..."
        ''' <summary>
        ''' Each Install_ text from here down is passed to OnStatusChange by the matching
        ''' InstallOptions step. None of them is shown once a rollback has begun.
        ''' </summary>
        Friend ReadOnly Property Install_StartService As String = "Starting the service..."
        Friend ReadOnly Property Install_StopService As String = "Stopping the service..."
        Friend ReadOnly Property Install_CopyingFiles As String = "Copying files..."
        Friend ReadOnly Property Install_RemovingFiles As String = "Removing files..."
        Friend ReadOnly Property Install_RegisterService As String = "Registering the service..."
        Friend ReadOnly Property Install_UnregisterService As String = "Removing the service registration..."
        Friend ReadOnly Property Install_UpdateConfigFile As String = "Updating the service configuration..."
        ''' <summary>
        ''' GetKey shows this text for both Install and Activate.
        ''' </summary>
        Friend ReadOnly Property Install_RegisteringEndpoint As String = "Activating the database..."

    End Module

End Namespace
