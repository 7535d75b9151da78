' Describes the ResearchPoint integration feature with its fixed service, hosting and Azure names,
' and ping support. ConfirmFeature accepts activation without checking anything. SendEmail opens a
' mail draft that walks the recipient through setting up the integration inside ResearchPoint. The
' RERP application key is read from settings each time EmailLines is evaluated.
Namespace WebServices.WSE.RE.Features
  Public Class RERP
    Inherits Feature

    Public Sub New()
      MyBase.New(Application.RERP)
    End Sub

    Public Overrides ReadOnly Property ConfigServiceName() As String
      Get
        Return "Eltelix.WebServices.ServiceLibrary.RE.RP.RPService"
      End Get
    End Property

    Public Overrides ReadOnly Property Description() As String
      Get
        Return "Provides access for integrating ResearchPoint with The Raiser's Edge."
      End Get
    End Property

    Public Overrides ReadOnly Property HostingExtension() As String
      Get
        Return "EltelixRPService"
      End Get
    End Property

    Public Overrides ReadOnly Property Name() As String
      Get
        Return "ResearchPoint"
      End Get
    End Property

    Protected Overrides ReadOnly Property AzureNamespace() As String
      Get
        Return "re-researchpoint"
      End Get
    End Property

    Public Overrides ReadOnly Property ProvisioningApplication() As Provisioning.Application
      Get
        Return Provisioning.Application.RERP
      End Get
    End Property

    Public Overrides ReadOnly Property SupportsPing As Boolean
      Get
        Return True
      End Get
    End Property

    Public Overrides Function ConfirmFeature() As Boolean
      ' No need to check for anything - this is an optional module
      Return True
    End Function

    Public Overrides ReadOnly Property SupportsEmailLink As Boolean
      Get
        Return True
      End Get
    End Property

    Public Overrides ReadOnly Property EmailSubject As String
      Get
        Return "The Raiser’s Edge ResearchPoint Integration"

      End Get
    End Property

    ''' <summary>
    ''' Each String.Empty item between the steps produces a blank line in the mail. For example, "1.
    ''' …", "" and "2. …" join as "1. …%0A%0A2. …". The key lookup expects settings to contain an
    ''' RERP entry, and the list is rebuilt on every read.
    ''' </summary>
    Public Overrides ReadOnly Property EmailLines() As String()
      Get
        Return New List(Of String) From {
            "You are only a few steps away from configuring The Raiser’s Edge integration within your ResearchPoint database!",
            String.Empty,
            "1. Log in to ResearchPoint. From the Home page, on the explorer bar under Configuration, click The Raiser’s Edge integration.",
            String.Empty,
            "2. On The Raiser’s Edge settings page, click Configure Integration.",
            String.Empty,
            "3. Enter your RE7 database key: " & Common.Settings.Applications(Application.RERP).Key,
            String.Empty,
            "4. Click Test Connection. A confirmation screen appears with the successful result.",
            String.Empty,
            "For more information on ResearchPoint and Raiser’s Edge integration, visit our How-to page:",
            "https://www.vendor.example/howto/researchpoint/integration.aspx"
            }.ToArray
      End Get
    End Property

  End Class
End Namespace
