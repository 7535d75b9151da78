' Each web-service feature is a subclass that supplies fixed names, a description and an Azure
' Service Bus namespace, and the base class builds shared behaviour from these. Get creates the
' subclass for an Application value, and Url combines the namespace with the configured extension.
' ConfirmFeature lets a subclass refuse activation. OnAfterActivate and SendEmail do nothing
' unless a subclass supplies a query category or turns on the email link.
Namespace WebServices.WSE.RE.Features
  Partial Public MustInherit Class Feature

    ''' <summary>
    ''' Each known Application value produces a new instance of its subclass, and any other value
    ''' returns Nothing, so callers must check the result before using it.
    ''' </summary>
    Public Shared Function [Get](ByVal app As Application) As Feature
      Select Case app
        Case Application.REMobile
          Return New REMobile
        Case Application.REEvents
          Return New REEvents
        Case Application.RELO
          Return New RELO
        Case Application.RERP
          Return New RERP
        Case Else
          Return Nothing
      End Select
    End Function

    Public MustOverride ReadOnly Property ConfigServiceName() As String

    Public MustOverride ReadOnly Property Description() As String

    Public MustOverride ReadOnly Property HostingExtension() As String

    Public MustOverride ReadOnly Property Name() As String

    ''' <summary>
    ''' This constructor is private, so a subclass cannot call it and must chain to the overload
    ''' that records its Application.
    ''' </summary>
    Private Sub New()
    End Sub

    Public Sub New(ByVal app As Application)
      Me.app = app
    End Sub

    Public Overridable ReadOnly Property RestEndPointSuffix() As String
      Get
        Return String.Empty
      End Get
    End Property

    Public MustOverride ReadOnly Property ProvisioningApplication() As Provisioning.Application

    Public Overridable ReadOnly Property SupportsPing() As Boolean
      Get
        Return False
      End Get
    End Property

    ' RE:Mobile SharedConfig installs are "minimally safe" installs in that no configuration, placing of assemblies, etc. is
    '   done as the webservices will not be running. However, there's information we notify users of for testing the server
    '   that, if RE:Mobile is selected, makes more sense than the end of the process. This bool defines if that process
    '   is called during the run and, if so, what the email details are that should be populated.
    Public Overridable ReadOnly Property SupportsEmailLink As Boolean
      Get
        Return False
      End Get
    End Property

    Public Overridable ReadOnly Property EmailSubject As String
      Get
        Return String.Empty
      End Get
    End Property

    Public Overridable ReadOnly Property EmailLines As String()
      Get
        Return {}
      End Get
    End Property

    Public Overridable ReadOnly Property QueryCategory As String
      Get
        Return String.Empty
      End Get
    End Property

    Public Overridable Function ConfirmFeature() As Boolean
      Return True
    End Function

    Public ReadOnly Property Url() As String
      Get
        Dim ext As String = Common.Settings.Extension
        If String.IsNullOrEmpty(ext) Then
          ext = Common.Extension
        End If
        Return ServiceBusBaseUrl & ext
      End Get
    End Property

    ''' <summary>
    ''' The override URL is only inspected here and never returned. With no override the host is
    ''' production; an override containing "-test" selects the -test host, and any other override
    ''' selects -dev.
    ''' </summary>
    Private ReadOnly Property ServiceBusBaseUrl() As String
      Get
        If String.IsNullOrEmpty(Common.ProvisioningServiceOverrideUrl) Then
          Return "https://" & AzureNamespace & ".servicebus.windows.net/"
        ElseIf Common.ProvisioningServiceOverrideUrl.Contains("-test") Then
          Return "https://" & AzureNamespace & "-test.servicebus.windows.net/"
        Else
          Return "https://" & AzureNamespace & "-dev.servicebus.windows.net/"
        End If
      End Get
    End Property

    Protected MustOverride ReadOnly Property AzureNamespace() As String

    Private app As Application

    ''' <summary>
    ''' A category is created only when a subclass overrides QueryCategory with a non-empty name.
    ''' </summary>
    Public Sub OnAfterActivate()

      If Not String.IsNullOrEmpty(QueryCategory) Then
        CreateQueryCategory(QueryCategory)
      End If

    End Sub

    Public Sub SendEmail()
      If Not SupportsEmailLink Then
        Return
      End If

      ' Lines are escaped one at a time and joined with an encoded line feed. For example, {"A",
      ' "", "B"} becomes "A%0A%0AB". A separator is added only after some text has built up, so
      ' empty lines at the start are dropped.
      Dim lineData As String = String.Empty
      Dim lineBreak As String = "%0A"

      For Each line In EmailLines
        If lineData.Length > 0 Then lineData += lineBreak
        lineData += Uri.EscapeUriString(line)
      Next

      ' An empty EmailLines array, or one whose lines are all empty, sends no email.
      If Not String.IsNullOrEmpty(lineData) Then
        ' The body is already escaped, so it goes in as it is; only the subject is escaped here.
        Dim mailtoUrl = String.Format("mailto:?subject={0}&body={1}", Uri.EscapeUriString(EmailSubject), lineData)

        Try
          System.Diagnostics.Process.Start(mailtoUrl)
        Catch ex As Exception
          ' If the mailto launch fails, the user is told to copy the key by hand instead.
          MessageBox.Show("Unable to launch email client. Please copy the key using the link provided and manually distribute it to your users.", My.Resources.Content.WebServiceName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
      End If
    End Sub
  End Class
End Namespace
