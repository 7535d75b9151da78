Namespace WebServices.WSE.RE.Features
  ''' <summary>
  ''' Needs no licensing check. After activation it creates the "Mobile" query category, and it
  ''' offers the key email.
  ''' </summary>
  Public Class REMobile
    Inherits Feature

    ''' <summary>
    ''' Application.REMobile is passed to the base constructor, and EmailLines uses the same value
    ''' to look up the key in Common.Settings.Applications, so both read the same application entry.
    ''' </summary>
    Public Sub New()
      MyBase.New(Application.REMobile)
    End Sub

    Public Overrides ReadOnly Property ConfigServiceName() As String
      Get
        Return "Eltelix.WebServices.ServiceLibrary.RE.Mobile.MobileService"
      End Get
    End Property

    Public Overrides ReadOnly Property Description() As String
      Get
        Return "Provides access to The Raiser's Edge for mobile devices."
      End Get
    End Property

    Public Overrides ReadOnly Property HostingExtension() As String
      Get
        Return "EltelixMobileService"
      End Get
    End Property

    Public Overrides ReadOnly Property Name() As String
      Get
        ' Name and QueryCategory both return "Mobile", but they are separate overrides, so
        ' changing one leaves the other unchanged.
        Return "Mobile"
      End Get
    End Property

    Protected Overrides ReadOnly Property AzureNamespace() As String
      Get
        Return "mobileapp"
      End Get
    End Property

    Public Overrides ReadOnly Property ProvisioningApplication() As Provisioning.Application
      Get
        Return Provisioning.Application.REMobile
      End Get
    End Property

    Public Overrides ReadOnly Property SupportsPing As Boolean
      Get
        ' Returning True marks this feature as pingable; unlike the email overrides below, it
        ' needs no other member to supply data.
        Return True
      End Get
    End Property

    Public Overrides ReadOnly Property QueryCategory As String
      Get
        Return "Mobile"
      End Get
    End Property

    Public Overrides ReadOnly Property SupportsEmailLink As Boolean
      Get
        ' Returning True goes together with EmailSubject and EmailLines, which supply the subject
        ' and body of the key email this feature offers.
        Return True
      End Get
    End Property

    Public Overrides ReadOnly Property EmailSubject As String
      Get
        Return "The Raiser's Edge Mobile"
      End Get
    End Property

    ''' <summary>
    ''' The key line's leading spaces are escaped to %20 by SendEmail, so the indent survives in the
    ''' mail body.
    ''' </summary>
    Public Overrides ReadOnly Property EmailLines() As String()
      Get
        ' Each read builds a new array in a fixed order: an intro, a blank line from String.Empty,
        ' then numbered steps. The key is read from settings on every read, so the body shows the
        ' stored key at that moment rather than a cached one.
        Return New List(Of String) From {
            "You are only a few steps away from accessing The Raiser’s Edge information on your mobile device!",
            String.Empty,
            "1. Download The Raiser’s Edge mobile app by Eltelix from your respective app store, such as Apple iTunes, or the Android or Blackberry marketplaces.",
            "2. After you download the app, add your account with your Raiser’s Edge username, and the key below:",
            "    Key:  " & Common.Settings.Applications(Application.REMobile).Key,
            "3. Finally, to sign in to the app, enter your Raiser’s Edge password.",
            "If you do not have a Raiser’s Edge username, or have forgotten it, please see your Raiser’s Edge administrator."
            }.ToArray
      End Get
    End Property

  End Class
End Namespace
