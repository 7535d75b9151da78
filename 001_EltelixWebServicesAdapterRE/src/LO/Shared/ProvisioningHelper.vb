' Supplies one shared provisioning service client, created on first use. It points at a default
' URL unless an override is read from the local machine registry. The override is read only once
' and cached with a checked flag in module-level state, so later registry changes are not seen.
Imports Microsoft.Win32
Imports Service = Eltelix.WebServices.Common.Provisioning.Service

Namespace LO.Shared
    ''' <summary>
    ''' Provides useful functions when using a products provisioning service.
    ''' </summary>
    Public Module ProvisioningHelper

        Private _provisioningService As Service
        ''' <summary>
        ''' Returns the provisioning service.
        ''' </summary>
        Public ReadOnly Property ProvisioningService As Service
            Get
                If _provisioningService IsNot Nothing Then
                    Return _provisioningService
                Else
                    _provisioningService = New Service
                    ' An empty override, whether the value is missing or blank, keeps the default
                    ' URL.
                    If String.IsNullOrEmpty(ProvisioningServiceOverrideUrl) Then
                        _provisioningService.Url = "https://provisioning.example/Provisioning/Service.svc"
                    Else
                        _provisioningService.Url = ProvisioningServiceOverrideUrl
                    End If
                    Return _provisioningService
                End If

            End Get
        End Property

        Private Const EndpointUrlKey = "HKEY_LOCAL_MACHINE\SOFTWARE\Eltelix\Raisers Edge\7.0"
        Private Const EndpointUrlValue = "ProvisioningUrl"
        Private _provisioningServiceOverrideUrl As String
        Private _checkedProvisioningServiceOverrideUrl As Boolean
        ''' <summary>
        ''' Registry.GetValue gives the String.Empty default when the value is absent and Nothing
        ''' when the key is absent. Both count as no override. Once the flag is set, later reads
        ''' return the cached result without touching the registry.
        ''' </summary>
        Private ReadOnly Property ProvisioningServiceOverrideUrl As String
            Get
                If Not _checkedProvisioningServiceOverrideUrl Then
                    SyncLock GetType(Registry)
                        _provisioningServiceOverrideUrl = Registry.GetValue(EndpointUrlKey, EndpointUrlValue, String.Empty)
                    End SyncLock
                    _checkedProvisioningServiceOverrideUrl = True
                End If

                Return _provisioningServiceOverrideUrl
            End Get
        End Property

    End Module
End Namespace
