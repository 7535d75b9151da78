' Stands in for the FE7 shell's plug-in interfaces (BBShell, AFNVBAMT7 and AFNInterfaces.IBBHeaderInfoEX) that 031
' implements and 026 calls; the example host stubs/EEShell implements the host side.
Namespace FE7.BBShell

    Public Enum eBBHostedDocRequests
        ebbHelpDocumentRequest = 1
    End Enum

    Public Interface IBBHost
        Sub DocumentRequest(ByVal request As eBBHostedDocRequests, ByVal helpContextId As FE7.AFNInterfaces.ESBHelpContextIDs)
    End Interface

    Public Interface IBBAppHost
        ReadOnly Property SessionContext As Object
        ReadOnly Property Host As IBBHost
    End Interface

    Public Interface IBBHostedApp
        ReadOnly Property System As IBBAppHost
    End Interface

    Public Interface IBBHostedPlugin
        Sub Authenticate(ByRef sSerialNumber As String, ByRef sThirdPartyName As String)
        Sub OnConnection(ByVal Application As FE7.AFNVBAMT7.AFNApplicationMT)
        Sub OnDisconnection()
        Sub OnClosedown()
        Sub OnInit(ByVal oApp As IBBHostedApp)
        Sub OnLoad(ByVal oDoc As Object)
        Sub OnQueryUnload(ByRef bCancel As Boolean, ByVal bHostIsUnloading As Boolean)
        ReadOnly Property ProgID As String
        ReadOnly Property URL As String
    End Interface

    Public Interface IBBHeaderInfo
        ReadOnly Property ValidSystems As Integer
        ReadOnly Property Caption As String
        ReadOnly Property Description As String
        ReadOnly Property Group As String
        ReadOnly Property Image As String
        ReadOnly Property Name As String
    End Interface

    Public Interface IBBHostedCustom
        Sub CustomizeFrontEnd_CustomFrontEndItem(ByVal customItem As Integer, ByRef pluginProgId As String, ByRef reserved As Object)
        Sub CustomizeFrontEnd_UseCustomFrontEnd(ByRef useCustomFrontEnd As Boolean, ByRef replaceFrontEnd As Boolean, ByRef numCustomItems As Integer)
    End Interface

End Namespace

Namespace FE7.AFNVBAMT7

    Public Interface AFNApplicationMT
    End Interface

    Public Interface IBBMacroClass
        ReadOnly Property ValidForSystemState As Boolean
    End Interface

End Namespace

Namespace FE7.AFNInterfaces

    Public Interface IBBHeaderInfoEX
        Sub OnInitWithoutIntentToLoad(ByRef oApp As FE7.BBShell.IBBHostedApp)
    End Interface

End Namespace
