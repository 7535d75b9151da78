' Builds a feature descriptor from fixed values: the constructor hands Application.EECustom to the
' Feature base, and each overridden read-only property returns a constant. Nothing is computed or
' stored per instance.
Imports Eltelix.WebServices.CommonComponents

Namespace Features
    Public Class EECustom
        Inherits Feature

        Public Sub New()
            MyBase.New(Application.EECustom)
        End Sub

        Public Overrides ReadOnly Property ConfigServiceName As String
            Get
                ' The service's fully qualified type name is written as text here, so renaming or
                ' moving that class will not update this string.
                Return "Eltelix.WebServices.ServiceLibrary.EE.Custom.CustomService"
            End Get
        End Property
        Public Overrides ReadOnly Property Description As String
            Get
                Return "Provides select LMS solutions access to the Education Edge data"
            End Get
        End Property
        Public Overrides ReadOnly Property HostingExtension As String
            Get
                Return "EECustomService"
            End Get
        End Property
        Public Overrides ReadOnly Property Name As String
            Get
                Return "LMS Access"
            End Get
        End Property
        ''' <summary>
        ''' This member comes from the Provisioning.Application enum, which is qualified separately
        ''' from the Application value passed to the base constructor.
        ''' </summary>
        Public Overrides ReadOnly Property ProvisioningApplication As Provisioning.Application
            Get
                Return Provisioning.Application.EECustom
            End Get
        End Property
    End Class
End Namespace
