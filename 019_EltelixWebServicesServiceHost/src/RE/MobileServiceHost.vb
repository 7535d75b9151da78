Namespace RE.Mobile

    ''' <summary>
    ''' Hosts 020's MobileService (names, URL path and relay namespace as in 004's feature of this service).
    ''' </summary>
    Friend Class MobileServiceHost
        Inherits ServiceHostBase

        Public Overrides ReadOnly Property ServiceName As String = "Mobile"
        Public Overrides ReadOnly Property ServiceType As Type = GetType(Eltelix.WebServices.ServiceLibrary.RE.Mobile.MobileService)
        Public Overrides ReadOnly Property ImplementedContract As Type = GetType(Eltelix.WebServices.ServiceLibrary.RE.Mobile.IMobileService)
        Public Overrides ReadOnly Property ServiceBusIssuer As String = "owner"
        Public Overrides ReadOnly Property ServiceBusKey As String = "<SERVICE_BUS_KEY>"
        Public Overrides ReadOnly Property UsesRest As Boolean = True
        Public Overrides ReadOnly Property RestEndPointSuffix As String = ""
        Public Overrides ReadOnly Property UsesSoap As Boolean = False
        Public Overrides ReadOnly Property SoapEndPointSuffix As String = String.Empty
        Public Overrides ReadOnly Property LocalhostExtension As String = "EltelixMobileService"
        Public Overrides ReadOnly Property AppConfigServiceName As String = "Eltelix.WebServices.ServiceLibrary.RE.Mobile.MobileService"
        Public Overrides ReadOnly Property ExtensionKey As String = "Extension"

        Public Overrides ReadOnly Property ServiceBusNamespace As String
            Get
                Select Case CurrentEnvironment
                    Case Environment.Dev
                        Return "mobileapp-dev"
                    Case Environment.Test
                        Return "mobileapp-test"
                    Case Else
                        Return "mobileapp"
                End Select
            End Get
        End Property

        ''' <summary>
        ''' Before the host opens, the mobile lock rows this machine left in each RE7 database (REINI_n) are removed, each database on its own pool thread so an unreachable one doesn't hold up the start.
        ''' </summary>
        Protected Overrides Sub OnOpenBegin()
            Dim names As String()
            SyncLock GetType(Microsoft.Win32.Registry)
                Using eltelixKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software\Eltelix")
                    If eltelixKey Is Nothing Then Return
                    names = eltelixKey.GetSubKeyNames()
                End Using
            End SyncLock
            For Each name In names.Where(Function(n) n.StartsWith("REINI_", StringComparison.OrdinalIgnoreCase))
                Dim databaseNumber As Integer
                If Integer.TryParse(name.Substring(6), databaseNumber) Then Threading.ThreadPool.QueueUserWorkItem(Sub(state) Global.Eltelix.WebServices.Adapter.RE.Mobile.MobileFacade.CleanLockConnections(CInt(state)), databaseNumber)
            Next
        End Sub

    End Class

End Namespace
