' Describes the mobile event-management feature: its fixed service, hosting and Azure names, with
' ping support. ConfirmFeature asks the current RE session whether the Events product is present.
' If it is not, the method shows a message and refuses activation. The email draft contains the
' REEvents application key, which is read from settings every time EmailLines is evaluated.
Namespace WebServices.WSE.RE.Features
  Public Class REEvents
    Inherits Feature

    Public Sub New()
      MyBase.New(Application.REEvents)
    End Sub

    Public Overrides ReadOnly Property ConfigServiceName() As String
      Get
        Return "Eltelix.WebServices.ServiceLibrary.RE.Events.EventService"
      End Get
    End Property

    Public Overrides ReadOnly Property Description() As String
      Get
        Return "Provides access to the Event Management mobile application."
      End Get
    End Property

    Public Overrides ReadOnly Property HostingExtension() As String
      Get
        Return "EltelixEventsService"
      End Get
    End Property

    Public Overrides ReadOnly Property Name() As String
      Get
        Return "Mobile Event Management"
      End Get
    End Property

    Protected Overrides ReadOnly Property AzureNamespace() As String
      Get
        Return "re-events"
      End Get
    End Property

    Public Overrides ReadOnly Property ProvisioningApplication() As Provisioning.Application
      Get
        Return Provisioning.Application.REEvents
      End Get
    End Property

    Public Overrides ReadOnly Property SupportsPing As Boolean
      Get
        Return True
      End Get
    End Property

    Public Overrides Function ConfirmFeature() As Boolean
      ' Test for the presence of the RE: Events module
      Dim cmn As PIA.RE7.RELibB.CCommonCode = New PIA.RE7.RELibB.CCommonCode
      Dim hasEvents As Boolean
      ' The helper must be initialised with the session before ProductIs is called. Afterwards it
      ' is closed down and its COM reference released at once, instead of waiting for garbage
      ' collection.
      cmn.Init(Common.SessionContext)
      hasEvents = cmn.ProductIs(PIA.RE7.BBInterfaces.EBBProductTypes.bbPRODUCT_RE_EVENT)
      cmn.CloseDown()
      If Runtime.InteropServices.Marshal.IsComObject(cmn) Then Runtime.InteropServices.Marshal.ReleaseComObject(cmn)

      ' A missing module both shows this message and returns False, which refuses activation.
      If Not hasEvents Then
        MessageBox.Show("You must have the RE:Events module in order to activate """ & Name & """.", Name, MessageBoxButtons.OK, MessageBoxIcon.Information)
      End If

      Return hasEvents
    End Function

    Public Overrides ReadOnly Property SupportsEmailLink As Boolean
      Get
        Return True
      End Get
    End Property

    Public Overrides ReadOnly Property EmailSubject As String
      Get
        Return "The Raiser’s Edge Mobile Events"
      End Get
    End Property

    ''' <summary>
    ''' The list is rebuilt on every read, so the key always matches the current settings. Settings
    ''' are expected to contain an REEvents entry. The String.Empty item becomes a blank line
    ''' between the greeting and the steps.
    ''' </summary>
    Public Overrides ReadOnly Property EmailLines() As String()
      Get
        Return New List(Of String) From {
            "You are only a few steps away from accessing events in The Raiser’s Edge on your iPad!",
            String.Empty,
            "1. Download The Raiser’s Edge mobile event app by Eltelix from Apple iTunes. Search for app name ""RE: Events.""",
            "2. After you download the app, add your account with your Raiser’s Edge username, and the key below:",
            "    Key:  " & Common.Settings.Applications(Application.REEvents).Key,
            "3. Finally, to sign in to the app, enter your Raiser’s Edge password. If you do not have a Raiser’s Edge username, or have forgotten it, please see your Raiser’s Edge administrator."
            }.ToArray
      End Get
    End Property

  End Class
End Namespace
