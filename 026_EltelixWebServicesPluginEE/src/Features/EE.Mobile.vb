' Builds the mobile feature descriptor. The constructor passes Application.EEMobile to the Feature
' base, and each overridden property returns a constant. Unlike EECustom, it also overrides
' RestEndPointSuffix, which returns an empty string, and SupportsPing, which returns True. Code
' reading these through the base type gets the mobile values.
Imports Eltelix.WebServices.CommonComponents

Namespace Features
    Public Class EEMobile
        Inherits Feature

        Public Sub New()
            MyBase.New(Application.EEMobile)
        End Sub

        Public Overrides ReadOnly Property ConfigServiceName As String
            Get
                Return "Eltelix.WebServices.ServiceLibrary.EE.Mobile.MobileService"
            End Get
        End Property
        Public Overrides ReadOnly Property Description As String
            Get
                Return "Enables a connection to be established for mobile applications."
            End Get
        End Property
        Public Overrides ReadOnly Property HostingExtension As String
            Get
                Return "EEMobileService"
            End Get
        End Property
        Public Overrides ReadOnly Property Name As String
            Get
                Return "Mobile Access"
            End Get
        End Property
        Public Overrides ReadOnly Property ProvisioningApplication As Provisioning.Application
            Get
                Return Provisioning.Application.EEMobile
            End Get
        End Property
        ''' <summary>
        ''' This returns String.Empty rather than Nothing, so a caller that concatenates the suffix
        ''' adds no text and never meets a null reference.
        ''' </summary>
        Public Overrides ReadOnly Property RestEndPointSuffix As String
            Get
                Return String.Empty
            End Get
        End Property
        Public Overrides ReadOnly Property SupportsPing As Boolean
            Get
                Return True
            End Get
        End Property
    End Class
End Namespace
