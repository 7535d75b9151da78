' Implements the web service extension interface for the provisioning feature. The descriptive
' members return a name, description, link and version from resources or assembly metadata, and
' they declare one menu item and no configuration or usage statistics. Invoke reads the database
' serial number through the general-information object. Unless that serial is the fixed sample
' serial outside a debugger, Invoke shows MainForm modally and reports whether the user accepted
' it.
Imports System
Imports System.Reflection
Imports System.Windows.Forms

Imports Eltelix.PIA.RE7

Namespace WebServices.WSE.RE
	''' <summary>
	''' Inheriting MarshalByRefObject lets callers in another application domain reach the instance
	''' through a proxy instead of a copy.
	''' </summary>
	Public NotInheritable Class ServiceExtension
		Inherits MarshalByRefObject
		Implements WSECore.IBBWebServiceExtension

		''' <summary>
		''' No additional files, info strings or product requirements are declared; the index-taking
		''' members return empty or zero for any index.
		''' </summary>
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
			Return WSECore.WSEExtensionTypes.WSE_WebServiceExtension
		End Function

		''' <summary>
		''' A constant, so every call and every instance report the same identifier.
		''' </summary>
		Public Function ID() As String Implements WSECore.IBBWebServiceExtension.ID
			Return "A00D75A8-1B2F-4A1A-BFD0-F7108C29068F"
		End Function

		Public Function Invoke(ByVal iHwnd As Integer, ByVal oSC As Object, Optional ByVal oDataObject As Object = Nothing, Optional ByVal sMenuTag As String = "", Optional ByVal oDoc As Object = Nothing) As Boolean Implements WSECore.IBBWebServiceExtension.Invoke
			' Stays False unless the form closes with DialogResult.OK, so the sample-data path
			' always returns False.
			Dim dialogAccepted = False
			Dim serialNumber As String

			' The serial is read only after Init with the session context and Load, and the object
			' is closed as soon as the value is copied out.
			Dim geninfo = New RELibB.CGenInfo()
			geninfo.Init(oSC)
			geninfo.Load()
			serialNumber = CStr(geninfo(RELibB.EGENINFOFields.GENINFO_fld_SERIAL_NUMBER))
			geninfo.CloseDown()

			' The comparison ignores case, so "wre11111" is refused as well. With a debugger
			' attached the check is skipped, so the form can be opened against the sample data.
			If serialNumber.Equals("WRE11111", StringComparison.InvariantCultureIgnoreCase) AndAlso Not Debugger.IsAttached Then
				MessageBox.Show(My.Resources.Errors.SampleDataNotSupported, My.Resources.Content.WebServiceName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
			Else
				' The session context is cast to the session interface for the form; the Using
				' block disposes the form only after DialogResult has been read.
				Using form = New MainForm(CType(oSC, BBInterfaces.IBBSessionContext))
					System.Windows.Forms.Application.EnableVisualStyles()
					form.ShowDialog()
					dialogAccepted = (form.DialogResult = DialogResult.OK)
				End Using
			End If

			Return dialogAccepted
		End Function

		''' <summary>
		''' Returns False, matching SupportsConfiguration and SupportsUsageStatistics.
		''' </summary>
		Public Function InvokeConfiguration(ByVal iHwnd As Integer, ByVal oSC As Object) As Boolean Implements WSECore.IBBWebServiceExtension.InvokeConfiguration
			Return False
		End Function

		Public Function InvokeUsageStatistics(ByVal iHwnd As Integer, ByVal oSC As Object) As Boolean Implements WSECore.IBBWebServiceExtension.InvokeUsageStatistics
			Return False
		End Function

		''' <summary>
		''' Reports one menu item, while MenuTag and MenuText return empty strings for every index;
		''' Invoke does not read sMenuTag.
		''' </summary>
		Public Function MenuItemCount() As Integer Implements WSECore.IBBWebServiceExtension.MenuItemCount
			Return 1
		End Function

		Public Function MenuTag(ByVal i As Integer) As String Implements WSECore.IBBWebServiceExtension.MenuTag
			Return String.Empty
		End Function

		Public Function MenuText(ByVal i As Integer) As String Implements WSECore.IBBWebServiceExtension.MenuText
			Return String.Empty
		End Function

		Public Function MoreInfoURL() As String Implements WSECore.IBBWebServiceExtension.MoreInfoURL
			Return My.Resources.Content.WebServiceInformationUrl
		End Function

		Public Function Name() As String Implements WSECore.IBBWebServiceExtension.Name
			Return My.Resources.Content.WebServiceName
		End Function

		Public Function ProductIsRequirement(ByVal i As Integer) As Integer Implements WSECore.IBBWebServiceExtension.ProductIsRequirement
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
			Return My.Resources.Content.WebServiceDescription
		End Function

		''' <summary>
		''' Comes from this assembly's metadata, so the reported version changes whenever the
		''' assembly version changes.
		''' </summary>
		Public Function Version() As String Implements WSECore.IBBWebServiceExtension.Version
			Return Assembly.GetExecutingAssembly().GetName.Version.ToString
		End Function

	End Class
End Namespace
