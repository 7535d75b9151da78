' Describes each hosted web service feature and builds the concrete one for an application value.
' Feature.Get maps EECustom and EEMobile to their subclasses and returns Nothing for any other
' value. Subclasses supply the names, the config service and the provisioning application. The
' virtual members default to empty strings or False. The application value passed to the
' constructor drives both Url, which joins the service bus URL for the current environment with
' Common.Extension, and SendEmail, which opens a prefilled mailto link.
Imports Eltelix.WebServices.CommonComponents.Attributes
Imports Eltelix.WebServices.CommonComponents.DTO.Provisioning

Namespace Features

#Region "Feature"

    Public MustInherit Class Feature
        Private app As CommonComponents.Application

#Region "Abstract Properties"

        Public MustOverride ReadOnly Property ConfigServiceName As String

        Public MustOverride ReadOnly Property Description As String

        Public MustOverride ReadOnly Property HostingExtension As String

        Public MustOverride ReadOnly Property Name As String

        Public MustOverride ReadOnly Property ProvisioningApplication As Provisioning.Application

#End Region

#Region "Factory"

        ''' <summary>
        ''' Builds a fresh instance on every call. Callers that dereference the result directly rely
        ''' on the value being one of the two mapped cases.
        ''' </summary>
        Public Shared Function [Get](app As CommonComponents.Application) As Feature
            Select Case app
                Case CommonComponents.Application.EECustom
                    Return New EECustom
                Case CommonComponents.Application.EEMobile
                    Return New EEMobile
                Case Else
                    Return Nothing
            End Select
        End Function

#End Region



#Region "Constructor"

        ''' <summary>
        ''' Because this constructor is private, subclasses cannot use it and must chain to
        ''' New(app), so every feature has an application value.
        ''' </summary>
        Private Sub New()
        End Sub

        Sub New(app As CommonComponents.Application)
            Me.app = app
        End Sub

#End Region

#Region "Virtual Properties"

        Public Overridable ReadOnly Property RestEndPointSuffix() As String
            Get
                Return String.Empty
            End Get
        End Property

        Public Overridable ReadOnly Property SupportsPing() As Boolean
            Get
                Return False ' default value for all currently supported EE services
            End Get
        End Property

        Public Overridable ReadOnly Property SupportsEmailLink() As Boolean
            Get
                Return False
            End Get
        End Property

        Public Overridable ReadOnly Property QueryCategory() As String
            Get
                Return String.Empty
            End Get
        End Property

#End Region

#Region "ReadOnly Properties, Methods"

        ''' <summary>
        ''' The URL is the service bus URL for the stored application and environment config, with
        ''' the extension appended unchanged.
        ''' </summary>
        ReadOnly Property Url As String
            Get
                ' check extension first to ensure config is valid
                Dim extension As String = Common.Extension
                Return CommonComponents.ApplicationHelper.ServiceBusUrl(Me.app, Common.EnvironmentConfig) & extension
            End Get
        End Property

        ''' <summary>
        ''' Code to execute after the feature has been activated
        ''' </summary>
        Public Sub OnAfterActivate()
        End Sub

        ''' <summary>
        ''' Send Email to SendTo with Key
        ''' </summary>
        Public Sub SendEmail()
            Dim sendText As String = "The Raiser's Edge Web Services"
            Dim message As String = String.Empty
            ' "%0A" is a URL-encoded line feed, which lets the body break lines inside the mailto
            ' URI, where raw line breaks would not carry through.
            Dim CRLF As String = "%0A"

            ' Only REMobile gets a message. For any other application the message stays empty, and
            ' the check below skips launching a mail client.
            If Me.app = Eltelix.WebServices.CommonComponents.Application.REMobile Then
                sendText = "The Raiser's Edge Mobile"

                ' The key is read from the settings entry for this application and embedded in the
                ' instructions.
                message = "You are only a few steps away from accessing The Raiser’s Edge information on your mobile device!" _
                          & CRLF & CRLF & "1. Download The Raiser’s Edge mobile app by Eltelix from your respective app store, such as Apple iTunes, or the Android or Blackberry marketplaces." _
                          & CRLF & CRLF & "2. After you download the app, add your account with your Raiser’s Edge username, and the key below:" & CRLF & "Key: " & Common.Settings.Apps(Me.app).Key _
                          & CRLF & CRLF & "3. Finally, to sign in to the app, enter your Raiser’s Edge password." _
                          & CRLF & CRLF + "If you do not have a Raiser’s Edge username, or have forgotten it, please see your Raiser’s Edge administrator."

            End If

            If Not String.IsNullOrEmpty(message) Then
                ' Leaving the recipient empty before "?" opens the draft with the To field blank
                ' for the user to fill.
                Dim mailURL As String = String.Format("mailto:?subject={0}&body={1}", sendText, message)

                Try
                    ' Starting a mailto URL hands it to the default mail handler. If this throws,
                    ' the warning tells the user to copy the key and distribute it by hand.
                    Diagnostics.Process.Start(mailURL)
                Catch ex As Exception
                    System.Windows.Forms.MessageBox.Show("Unable to launch email client. Please copy the key using the link provided and manually distribute it to your users.", My.Resources.Content.WebServiceName, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Warning)
                End Try
            End If
        End Sub

#End Region

    End Class


#End Region
End Namespace
