' The interfaces between the host shim and the plug-in it loads by reflection (026's PluginMain and
' PluginListener implement them). They sit in this assembly, beside the shim, so both sides share one type.
Namespace Global.EEWebServicesPluginHostBase

    Public Interface IWebServicesPluginMain
        ReadOnly Property RELEASECOMOBJECT As Boolean
        ReadOnly Property DocumentName As String
        Sub OnInit(ByRef oEEHost As Eltelix.PIA.FE7.BBShell.IBBHostedApp, ByRef validForSystem As Boolean)
        Sub OnLoad(ByRef oDoc As Object)
        Function UpdateIsAvailable() As Boolean
    End Interface

    Public Interface IWebServicesPluginListener
        Function PluginTrace() As System.Diagnostics.TraceSwitch
    End Interface

End Namespace
