' Describes the Luminate Online connection feature with its fixed service, hosting and Azure
' names, and ping support. It overrides RestEndPointSuffix and QueryCategory, so OnAfterActivate
' creates the "Luminate" query category. It keeps the base ConfirmFeature, which accepts
' activation, and the base email settings, so SendEmail does nothing.
Namespace WebServices.WSE.RE.Features
  Public Class RELO
    Inherits Feature

    Public Sub New()
      MyBase.New(Application.RELO)
    End Sub

    Public Overrides ReadOnly Property ConfigServiceName() As String
      Get
        Return "Eltelix.WebServices.ServiceLibrary.RE.LO.LoService"
      End Get
    End Property

    Public Overrides ReadOnly Property Description() As String
      Get
        Return "Allows a connection to be established between The Raiser's Edge and Luminate Online."
      End Get
    End Property

    Public Overrides ReadOnly Property HostingExtension() As String
      Get
        Return "RELuminate"
      End Get
    End Property

    Public Overrides ReadOnly Property Name() As String
      Get
        Return "Luminate Online"
      End Get
    End Property

    Protected Overrides ReadOnly Property AzureNamespace() As String
      Get
        ' With an override containing "-test", the host becomes
        ' re-luminate-test.servicebus.windows.net.
        Return "re-luminate"
      End Get
    End Property

    Public Overrides ReadOnly Property ProvisioningApplication() As Provisioning.Application
      Get
        Return Provisioning.Application.RELO
      End Get
    End Property

    ''' <summary>
    ''' The base class returns an empty suffix; this feature's REST endpoint is given "Rest"
    ''' instead.
    ''' </summary>
    Public Overrides ReadOnly Property RestEndPointSuffix() As String
      Get
        Return "Rest"
      End Get
    End Property

    Public Overrides ReadOnly Property SupportsPing As Boolean
      Get
        Return True
      End Get
    End Property

    Public Overrides ReadOnly Property QueryCategory As String
      Get
        Return "Luminate"
      End Get
    End Property

  End Class
End Namespace
