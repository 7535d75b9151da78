' Stand-in for the RE7 host's WSECore interop assembly: the contract the host uses to load a
' web-service-extension plug-in and its extension types. Written from the implementing parts
' (002, 003, 004, 011, 018, 030).
Namespace WSECore

    ''' <summary>Kind of extension; each spelling the plug-ins use is listed, aliases share a value.</summary>
    Public Enum WSEExtensionTypes
        WSE_WebServiceExtension = 0
        WSE40 = 0
        wseConstituentExtension = 1
        wseReportMode = 2
        wseExternalExecutable = 3
        wset_Special = 4
    End Enum

    ''' <summary>What the host calls on a plug-in: catalogue data, menu, the actions and CloseDown.
    ''' 030 also has HelpFileName/HtmlFileName, which the host reads when the plug-in has them.</summary>
    Public Interface IBBWebServiceExtension
        Function Name() As String
        Function Verbiage() As String
        Function ID() As String
        Function Version() As String
        Function ExtensionType() As WSEExtensionTypes
        Function MenuItemCount() As Integer
        Function MenuTag(ByVal i As Integer) As String
        Function MenuText(ByVal i As Integer) As String
        Function MoreInfoURL() As String
        Function ProductIsRequirementCount() As Integer
        Function ProductIsRequirement(ByVal i As Integer) As Integer
        Function SupportsConfiguration() As Boolean
        Function SupportsUsageStatistics() As Boolean
        Function AdditionalFileCount() As Integer
        Function AdditionalFileName(ByVal iFileIndex As Integer) As String
        Function AdditonalInfoStrings(ByVal i As Integer) As String
        Function Invoke(ByVal iHwnd As Integer, ByVal oSC As Object, Optional ByVal oDataObject As Object = Nothing, Optional ByVal sMenuTag As String = "", Optional ByVal oDoc As Object = Nothing) As Boolean
        Function InvokeConfiguration(ByVal iHwnd As Integer, ByVal oSC As Object) As Boolean
        Function InvokeUsageStatistics(ByVal iHwnd As Integer, ByVal oSC As Object) As Boolean
        Sub CloseDown()
    End Interface

End Namespace

Namespace WSECore

    ''' <summary>The page a plug-in with an HTML console gives the host (030): its help file and the
    ''' HTML file the host shows and hands to Invoke as the document.</summary>
    Public Interface IBBWebServiceExtensionPage
        ReadOnly Property HelpFileName() As String
        ReadOnly Property HtmlFileName() As String
    End Interface

End Namespace
