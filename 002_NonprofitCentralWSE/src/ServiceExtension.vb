' Plugs the profile viewer and its options dialog into a host that works with extensions through
' IBBWebServiceExtension. The host reads descriptive members such as the name, menu entries,
' product requirements and version. It then calls Invoke to open the viewer modally for the
' current record, or InvokeConfiguration to edit settings. Inheriting MarshalByRefObject means
' callers in another application domain reach this instance through a proxy rather than a copy.
Imports System.Reflection

Public NotInheritable Class ServiceExtension
    Inherits MarshalByRefObject
    Implements WSECore.IBBWebServiceExtension

    Public Function AdditionalFileCount() As Integer Implements WSECore.IBBWebServiceExtension.AdditionalFileCount
        Return 0
    End Function

    Public Function AdditionalFileName(ByVal iFileIndex As Integer) As String Implements WSECore.IBBWebServiceExtension.AdditionalFileName
        Return String.Empty
    End Function

    Public Function AdditonalInfoStrings(ByVal i As Integer) As String Implements WSECore.IBBWebServiceExtension.AdditonalInfoStrings
        Return String.Empty
    End Function

    Public Sub CloseDown() Implements WSECore.IBBWebServiceExtension.CloseDown

    End Sub

    Public Function ExtensionType() As WSECore.WSEExtensionTypes Implements WSECore.IBBWebServiceExtension.ExtensionType
        Return WSECore.WSEExtensionTypes.wseReportMode
    End Function

    ''' <summary>
    ''' The same fixed identifier is returned on every call.
    ''' </summary>
    Public Function ID() As String Implements WSECore.IBBWebServiceExtension.ID
        Return "AE98F882-FA0D-442A-8080-DAD4A8549FB7"
    End Function

    ''' <summary>
    ''' Blocks until the viewer form closes. Retrieval errors are shown by the form itself, so True
    ''' is returned once it closes.
    ''' </summary>
    Public Function Invoke(ByVal iHwnd As Integer, ByVal oSC As Object, Optional ByVal oDataObject As Object = Nothing, Optional ByVal sMenuTag As String = "", Optional ByVal oDoc As Object = Nothing) As Boolean Implements WSECore.IBBWebServiceExtension.Invoke
        Using form As New ProfileViewerForm(oSC, oDataObject)
            form.ShowDialog()
        End Using
        Return True
    End Function

    ''' <summary>
    ''' Returns True only when the options dialog was closed with OK.
    ''' </summary>
    Public Function InvokeConfiguration(ByVal iHwnd As Integer, ByVal oSC As Object) As Boolean Implements WSECore.IBBWebServiceExtension.InvokeConfiguration
        Using form As New OptionsForm(oSC)
            form.ShowDialog()
            Return form.DialogResult = DialogResult.OK
        End Using
    End Function

    Public Function InvokeUsageStatistics(ByVal iHwnd As Integer, ByVal oSC As Object) As Boolean Implements WSECore.IBBWebServiceExtension.InvokeUsageStatistics

    End Function

    ''' <summary>
    ''' The count of 1 matches MenuTag, which answers only for index 1.
    ''' </summary>
    Public Function MenuItemCount() As Integer Implements WSECore.IBBWebServiceExtension.MenuItemCount
        Return 1
    End Function

    Public Function MenuTag(ByVal i As Integer) As String Implements WSECore.IBBWebServiceExtension.MenuTag
        Select Case i
            Case 1
                ' The tag for the single menu item. Any other index returns an empty string.
                Return "npc_showreport"
            Case Else
                Return String.Empty
        End Select
    End Function

    Public Function MenuText(ByVal i As Integer) As String Implements WSECore.IBBWebServiceExtension.MenuText
        ' The same caption is returned for every index.
        Return My.Resources.Content.MenuCaption
    End Function

    Public Function MoreInfoURL() As String Implements WSECore.IBBWebServiceExtension.MoreInfoURL
        Return My.Resources.Content.WebServiceInformationUrl
    End Function

    Public Function Name() As String Implements WSECore.IBBWebServiceExtension.Name
        Return My.Resources.Content.WebServiceName & " (tm)"
    End Function

    ''' <summary>
    ''' Only index 1 returns a value, matching ProductIsRequirementCount. Other indexes fall through
    ''' to the function's default of 0.
    ''' </summary>
    Public Function ProductIsRequirement(ByVal i As Integer) As Integer Implements WSECore.IBBWebServiceExtension.ProductIsRequirement
        Select Case i
            Case 1
                Return 20
        End Select
    End Function

    Public Function ProductIsRequirementCount() As Integer Implements WSECore.IBBWebServiceExtension.ProductIsRequirementCount
        Return 1
    End Function

    Public Function SupportsConfiguration() As Boolean Implements WSECore.IBBWebServiceExtension.SupportsConfiguration
        Return True
    End Function

    Public Function SupportsUsageStatistics() As Boolean Implements WSECore.IBBWebServiceExtension.SupportsUsageStatistics
        Return False
    End Function

    Public Function Verbiage() As String Implements WSECore.IBBWebServiceExtension.Verbiage
        Return My.Resources.Content.WebServiceDescription
    End Function

    Public Function Version() As String Implements WSECore.IBBWebServiceExtension.Version
        ' Reads the version from the executing assembly, so it tracks the built assembly rather
        ' than a constant.
        Return Reflection.Assembly.GetExecutingAssembly.GetName.Version.ToString
    End Function

End Class
