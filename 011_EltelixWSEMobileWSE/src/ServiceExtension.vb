#Region " Namespaces "
Imports System.Reflection
Imports Eltelix.WSE.MobileWSE.Configuration
Imports System.Drawing
Imports System.Runtime.InteropServices
Imports Direct = Eltelix.PIA.RE7.BBInterfaces
Imports Eltelix.PIA.RE7.RELibB

#End Region

''' <summary>
''' MarshalByRefObject means a caller in another application domain reaches this instance through a
''' proxy rather than a serialized copy.
''' </summary>
Public NotInheritable Class ServiceExtension
    Inherits MarshalByRefObject
    Implements WSECore.IBBWebServiceExtension

#Region " Members from IBBWebServiceExtension "
    ''' <summary>
    ''' Returning Nothing from an Integer function yields 0, so no additional files are declared.
    ''' </summary>
    Public Function AdditionalFileCount() As Integer Implements WSECore.IBBWebServiceExtension.AdditionalFileCount
        'You can also attach any additional files to include with the Web Service Extension.
        Return Nothing
    End Function

    Public Function AdditionalFileName(ByVal iFileIndex As Integer) As String Implements WSECore.IBBWebServiceExtension.AdditionalFileName
        'You can also attach any additional files to include with the Web Service Extension.
        Return String.Empty
    End Function

    Public Function AdditonalInfoStrings(ByVal i As Integer) As String Implements WSECore.IBBWebServiceExtension.AdditonalInfoStrings
        Return String.Empty
    End Function

    Public Sub CloseDown() Implements WSECore.IBBWebServiceExtension.CloseDown

    End Sub

    Public Function ExtensionType() As WSECore.WSEExtensionTypes Implements WSECore.IBBWebServiceExtension.ExtensionType
        Return WSECore.WSEExtensionTypes.WSE40
    End Function

    Public Function ID() As String Implements WSECore.IBBWebServiceExtension.ID
        ' This fixed identifier is what the host receives as the extension's identity, so keep it
        ' unchanged between builds.
        Return "42DBBF75-E500-47af-A3B1-99477FE7A89C"
    End Function


    ''' <summary>
    ''' Returns True only when the form closes with OK. For the sample database it returns False
    ''' without opening the form.
    ''' </summary>
    Public Function Invoke(ByVal iHwnd As Integer, ByVal oSC As Object, Optional ByVal oDataObject As Object = Nothing, Optional ByVal sMenuTag As String = "", Optional ByVal oDoc As Object = Nothing) As Boolean Implements WSECore.IBBWebServiceExtension.Invoke

        'Always include this line when creating a custom web service. Do NOT remove this entry.
        Dim oGI As CGenInfo = New CGenInfo
        ' The session context arrives as Object. The cast throws if it is not an
        ' IBBSessionContext.
        oGI.Init(CType(oSC, Direct.IBBSessionContext))
        oGI.Load()
        Dim internalIDDatabase As String
        ' Read the database identifier before CloseDown releases the general info object.
        internalIDDatabase = oGI.Fields(EGENINFOFields.gInternalISDID)
        oGI.CloseDown()

        'This allows you to look up which database ID you are using versus the serial number.
        'This may be a 'better' key to use when differentiating vs. just using the serial number of the database.


        If internalIDDatabase.Equals("WRE11111", StringComparison.InvariantCultureIgnoreCase) Then
            ' Reached only for the sample database, matched case-insensitively against a fixed
            ' identifier.
            MessageBox.Show(My.Resources.Errors.SampleDataNotSupported, My.Resources.Content.WebServiceName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            ' This compares two different enum values, so it always returns False, the same result
            ' as a cancelled form.
            Return DialogResult.OK = Windows.Forms.DialogResult.Cancel
        End If

        ' Using disposes the form even though the Return inside the block leaves the method.
        Using frmMainform As New MainForm(CType(oSC, Direct.IBBSessionContext))

            'Enables XP theme manager or your own visual styles to work for this project
            Application.EnableVisualStyles()

            'Open the custom form that you created
            Dim theResult As DialogResult = frmMainform.ShowDialog()

            'Determine the result of what was done
            Return (theResult = DialogResult.OK)

        End Using

    End Function

    ''' <summary>
    ''' The empty body returns False, which matches SupportsUsageStatistics returning False.
    ''' </summary>
    Public Shadows Function InvokeUsageStatistics(ByVal iHwnd As Integer, ByVal oSC As Object) As Boolean Implements WSECore.IBBWebServiceExtension.InvokeUsageStatistics

    End Function

    ''' <summary>
    ''' The empty body returns False, which matches SupportsConfiguration returning False.
    ''' </summary>
    Public Shadows Function InvokeConfiguration(ByVal iHwnd As Integer, ByVal oSC As Object) As Boolean Implements WSECore.IBBWebServiceExtension.InvokeConfiguration

    End Function

    Public Function MenuItemCount() As Integer Implements WSECore.IBBWebServiceExtension.MenuItemCount
        ' One menu item. MenuTag and MenuText ignore the index and return empty strings.
        Return 1
    End Function

    Public Function MenuTag(ByVal i As Integer) As String Implements WSECore.IBBWebServiceExtension.MenuTag
        'NOT USED ANYMORE
        Return String.Empty
    End Function

    Public Function MenuText(ByVal i As Integer) As String Implements WSECore.IBBWebServiceExtension.MenuText
        'NOT USED ANYMORE
        Return String.Empty
    End Function

    Public Function MoreInfoURL() As String Implements WSECore.IBBWebServiceExtension.MoreInfoURL
        Return My.Resources.Content.WebServiceInformationUrl
    End Function

    Public Function Name() As String Implements WSECore.IBBWebServiceExtension.Name
        Return My.Resources.Content.WebServiceName & " (tm)"
    End Function

    Public Function ProductIsRequirement(ByVal i As Integer) As Integer Implements WSECore.IBBWebServiceExtension.ProductIsRequirement
        ' No products are listed as requirements, consistent with ProductIsRequirementCount
        ' returning 0.
        Return 0
    End Function

    Public Function ProductIsRequirementCount() As Integer Implements WSECore.IBBWebServiceExtension.ProductIsRequirementCount
        Return 0
    End Function

    Public Function SupportsConfiguration() As Boolean Implements WSECore.IBBWebServiceExtension.SupportsConfiguration
        Return False
    End Function

    Public Function SupportsUsageStatistics() As Boolean Implements WSECore.IBBWebServiceExtension.SupportsUsageStatistics
        Return False
    End Function

    Public Function Verbiage() As String Implements WSECore.IBBWebServiceExtension.Verbiage
        'Add in a description for configuration/help purposes. This descriptions is seen within Configuration/Web Service Extensions.
        Return My.Resources.Content.WebServiceDescription
    End Function

    Public Function Version() As String Implements WSECore.IBBWebServiceExtension.Version
        ' The reported version comes from the assembly metadata, so it changes only when the
        ' assembly version changes.
        Return System.Reflection.Assembly.GetExecutingAssembly.GetName.Version.ToString
    End Function

    'end of members from IBBWebServiceExtension
#End Region

End Class
