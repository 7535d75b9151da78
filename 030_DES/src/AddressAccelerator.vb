' This file contains functionality for this service object that may not yet be implemented.  This code will be useful when we document which methods are not implemented for each service.

Imports System.IO
Imports Eltelix.PIA.RE7.BBInterfaces
Imports Eltelix.PIA.RE7.RepBo18
Imports Eltelix.PIA.RE7.RELibUI


#Region "AddressAccelerator Class"

''' <summary>
''' Wraps an address-correction data service as a Service whose import, parse and load overrides all
''' throw NotSupportedException, so its working paths are the two report-engine runs. RunReport and
''' Validate follow the same pattern: create a report object through Common.CreateInSameApartment
''' with the session context held by the base class, call Init, set its parameters through
''' Common.SetSpecificProperty, let the user confirm, and act only when ProcessSelected reports
''' eReR_Processed. Both methods use a Try/Finally. The Finally calls CloseDown, releases the COM
''' object and restores the cursor before any captured exception is rethrown. Installed and Download
''' let callers check whether the matching product is licensed through _cc and open the download
''' location.
''' </summary>
Friend Class AddressAccelerator : Inherits Service


	Public Sub New(ByVal sc As IBBSessionContext)
		MyBase.New(sc)
	End Sub


#Region "Public Properties"

	Public Overrides ReadOnly Property Abbreviation() As String
		Get
			Return "AA"
		End Get
	End Property


	'This should be overridden by service object that use control reports
	Protected Overrides ReadOnly Property ControlReportHasFootnotes() As Boolean
		Get
			Return False
		End Get
	End Property


	Protected Overrides ReadOnly Property ControlReportValueHasType() As Boolean
		Get
			Return False
		End Get
	End Property


	Protected Overrides ReadOnly Property ControlReportValueName() As String
		Get
			Return ""
		End Get
	End Property


	Public Overrides ReadOnly Property ExpectedTimeToProcessText() As String
		Get
			Return ""
		End Get
	End Property


	''' <summary>
	''' Any base-class path that imports rows for this service ends here with NotSupportedException,
	''' so callers must not route this service through row import.
	''' </summary>
	Protected Overrides Sub ImportRow(ByVal data As System.Data.DataRow, ByRef report As Service.ControlReportValues, ByVal reportOnly As Boolean)
		Throw New NotSupportedException()
	End Sub


	Default Public Overrides ReadOnly Property HelpContextId(ByVal context As Common.HelpContext) As Integer
		Get
			Return 0
		End Get
	End Property


	Public Overrides ReadOnly Property Id() As Common.ServiceId
		Get
			Return Common.ServiceId.AddressAccelerator
		End Get
	End Property


	Public Overrides Sub ImportResponse()
		Throw New NotSupportedException()
	End Sub


	Public Overrides ReadOnly Property IncludeEmail() As Boolean
		Get
			Return False
		End Get
	End Property


	Public Overrides ReadOnly Property IncludePhone() As Boolean
		Get
			Return False
		End Get
	End Property


	Public Overrides ReadOnly Property KeyIndicatorMask() As Integer
		Get
			Return KIMASK_BOTH
		End Get
	End Property


	'This should be overridden by service objects that use Opt File processing
	Protected Overrides Sub LoadTable(ByVal writer As IO.StreamWriter, ByRef rowsAdded As Integer)
		Throw New NotSupportedException()
	End Sub


	Public Overrides ReadOnly Property MoreInfoUrl() As String
		Get
			Return "http://www.dataservices.example/default.aspx?pgpid=25#address"
		End Get
	End Property


	Public Overrides ReadOnly Property Name() As String
		Get
			Return "AddressAccelerator"
		End Get
	End Property


	Public Overrides Function ParseResponseData(ByVal file As String, ByRef data As DataTable) As Boolean
		Throw New NotSupportedException()
	End Function


	Protected Overrides Function RowId(ByVal data As System.Data.DataRow) As String
		Throw New NotSupportedException()
	End Function


	Public Overrides ReadOnly Property ReportTitle() As String
		Get
			Return "Updated Address Report"
		End Get
	End Property


	Public Overrides Sub RunReport()
		' The caught exception is held in excp rather than rethrown at once, so that the Finally
		' block can close and release the COM report before the error propagates.
		Dim reUpdateAddressReport As IBBReportInstance = Nothing, excp As Exception = Nothing

		' The wait cursor covers object creation and parameter setup, which can be slow for a
		' cross-apartment COM object.
		Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor
		Try
			' The instance must be created in the session's apartment and initialised with the
			' same session context before any parameter is set on it.
			reUpdateAddressReport = Common.CreateInSameApartment(_sc, "RepBo18_7.CMEUpdateAddressReport")
			reUpdateAddressReport.Init(_sc)

			'Fill in the parameters for the Update Address Report run
			Common.SetSpecificProperty(reUpdateAddressReport, EReR_MEPreProcess_SpecificParams.EReR_MEPreProcess_SpecificParams_Sorting1, EReR_ParameterValuesFields.eConstantValue, _cts.StaticTableTranslation(EStaticTableNumbers.eStaticTableAddressType, 1))
			Common.SetSpecificProperty(reUpdateAddressReport, EReR_MEUpdateAddressReport_SpecificParams.EReR_MEUpdateAddressReport_SpecificParams_HelpFile, EReR_ParameterValuesFields.eConstantValue, Common.g_helpFile)
			Common.SetSpecificProperty(reUpdateAddressReport, EReR_MEUpdateAddressReport_SpecificParams.EReR_MEUpdateAddressReport_SpecificParams_AddApproach, EReR_ParameterValuesFields.eConstantValue, HCI_RUN_REPORT)
			Common.SetSpecificProperty(reUpdateAddressReport, EReR_MEUpdateAddressReport_SpecificParams.EReR_MEUpdateAddressReport_SpecificParams_ConstitType, EReR_ParameterValuesFields.eConstantValue, HCI_INDIVIDUAL_ADDRESSES)
			Common.SetSpecificProperty(reUpdateAddressReport, EReR_MEUpdateAddressReport_SpecificParams.EReR_MEUpdateAddressReport_SpecificParams_OrgType, EReR_ParameterValuesFields.eConstantValue, HCI_ORGANIZATION_ADDRESSES)
			Common.SetSpecificProperty(reUpdateAddressReport, EReR_MEUpdateAddressReport_SpecificParams.EReR_MEUpdateAddressReport_SpecificParams_MaxReport, EReR_ParameterValuesFields.eConstantValue, 421)
			' The cursor is reset before the first Process call, which is interactive and owned by
			' the main form, so the user does not see a wait cursor while choosing options.
			Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default

			' This first pass runs without preview. Its outcome is read from ProcessSelected, not
			' from a return value.
			reUpdateAddressReport.Process(EReR_ProcessOptions.eReR_DontPreview, True, _sc.MainForm)

			' If the user did not confirm, the method returns quietly with no exception, unlike
			' Validate.
			If reUpdateAddressReport.ProcessSelected = EReR_ProcessSelectedValues.eReR_Processed Then
				' The criteria parameter chosen during the first pass is looked up through
				' StaticLocalGetItemID. A result of 0 sends the report to preview, and any other
				' value sends it straight to print.
				If _cts.StaticLocalGetItemID(2, CStr(Common.GetSpecificProperty(reUpdateAddressReport, EReR_MEPreProcess_SpecificParams.EReR_MEPreProcess_SpecificParams_Criteria, EReR_ParameterValuesFields.eConstantValue)), reUpdateAddressReport) = 0 Then
					reUpdateAddressReport.Process(EReR_ProcessOptions.eReR_Preview, True, _sc.MainForm)
				Else
					reUpdateAddressReport.Process(EReR_ProcessOptions.eReR_Print, True, _sc.MainForm)
				End If
			End If
		Catch ex As Exception
			excp = ex
		Finally
			' CloseDown is guarded against an instance that was never created. The release and
			' cursor reset still run on every exit path.
			If reUpdateAddressReport IsNot Nothing Then reUpdateAddressReport.CloseDown()
			Marshal.ReleaseComObject(reUpdateAddressReport)
			reUpdateAddressReport = Nothing
			Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
			' This is rethrown last, so cleanup is finished whether the run succeeded, was
			' abandoned or failed.
			If excp IsNot Nothing Then Throw excp
		End Try
	End Sub


	Public Overrides ReadOnly Property ShowDeceased() As Boolean
		Get
			Return False
		End Get
	End Property


	Public Overrides ReadOnly Property SupportsCheckup() As Boolean
		Get
			Return False
		End Get
	End Property


	Public Overrides ReadOnly Property Text() As String
		Get
			Return "AddressAccelerator is an address correction data service provided by Eltelix.  You can update missing or misspelled address information, correct missing or incorrect 5-digit ZIP codes, add ZIP+4 codes to an address, add Carrier Route and Delivery Point codes, and standardize street addresses."
		End Get
	End Property


	Public Overrides ReadOnly Property UpdateLinkText() As String
		Get
			Return "Validate Addresses"
		End Get
	End Property


#End Region


	Public Sub Download()
		' Process.Start with a URL hands it to the shell, which opens it in the default handler.
		Process.Start(DOWNLOAD_URL)
	End Sub


	Public ReadOnly Property Installed() As Boolean
		Get
			' Reports true only when the client context says the address-updates product is
			' present. It does not inspect the file system.
			Return _cc.ProductIs(EBBProductTypes.eAddress_Updates)
		End Get
	End Property


	''' <summary>
	''' Runs the database-updating counterpart of RunReport. Its AddApproach value is
	''' HCI_UPDATE_DATABASE instead of HCI_RUN_REPORT, and it sets a second sort parameter. After
	''' the user confirms, the work proceeds under a progress form.
	''' </summary>
	Public Sub Validate()
		Dim reUpdateAddresses As IBBReportInstance = Nothing, canceled As Boolean = False, excp As Exception = Nothing

		Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor
		Try
			reUpdateAddresses = Common.CreateInSameApartment(_sc, "RepBo18_7.CMEUpdateAddresses")
			reUpdateAddresses.Init(_sc)

			'Fill in the parameters for the Update Addresse process
			Common.SetSpecificProperty(reUpdateAddresses, EReR_MEUpdateAddresses_SpecificParams.EReR_MEUpdateAddresses_SpecificParams_Sorting1, EReR_ParameterValuesFields.eConstantValue, _cts.StaticTableTranslation(EStaticTableNumbers.eStaticTableAddressType, 1))
			' The second sort value comes from a local table translation that needs the report
			' instance itself, so it can only be set after Init.
			Common.SetSpecificProperty(reUpdateAddresses, EReR_MEUpdateAddresses_SpecificParams.EReR_MEUpdateAddresses_SpecificParams_Sorting2, EReR_ParameterValuesFields.eConstantValue, _cts.StaticLocalTableTranslation(4, 3, reUpdateAddresses))
			Common.SetSpecificProperty(reUpdateAddresses, EReR_MEUpdateAddresses_SpecificParams.EReR_MEUpdateAddresses_SpecificParams_HelpFile2, EReR_ParameterValuesFields.eConstantValue, Common.g_helpFile)
			Common.SetSpecificProperty(reUpdateAddresses, EReR_MEUpdateAddresses_SpecificParams.EReR_MEUpdateAddresses_SpecificParams_AddApproach, EReR_ParameterValuesFields.eConstantValue, HCI_UPDATE_DATABASE)
			Common.SetSpecificProperty(reUpdateAddresses, EReR_MEUpdateAddresses_SpecificParams.EReR_MEUpdateAddresses_SpecificParams_ConstitType, EReR_ParameterValuesFields.eConstantValue, HCI_INDIVIDUAL_ADDRESSES)
			Common.SetSpecificProperty(reUpdateAddresses, EReR_MEUpdateAddresses_SpecificParams.EReR_MEUpdateAddresses_SpecificParams_OrgType, EReR_ParameterValuesFields.eConstantValue, HCI_ORGANIZATION_ADDRESSES)
			Common.SetSpecificProperty(reUpdateAddresses, EReR_MEUpdateAddresses_SpecificParams.EReR_MEUpdateAddresses_SpecificParams_MaxReport, EReR_ParameterValuesFields.eConstantValue, 421)
			Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default

			reUpdateAddresses.Process(EReR_ProcessOptions.eReR_DontPreview, True, _sc.MainForm)

			If reUpdateAddresses.ProcessSelected = EReR_ProcessSelectedValues.eReR_Processed Then
				' The confirmed instance is passed to Common.ShowProgressForm with its caption and
				' message, and the update proceeds under that form.
				Common.ShowProgressForm(_sc, reUpdateAddresses, "Update Addresses", "Updating addresses...", False)
			Else
				' For example, if the user dismisses the options dialog, ProcessSelected is not
				' eReR_Processed, canceled becomes True, and after cleanup the caller receives
				' ProcessCanceledException.
				canceled = True
			End If
		Catch ex As Exception
			excp = ex
		Finally
			If reUpdateAddresses IsNot Nothing Then reUpdateAddresses.CloseDown()
			Marshal.ReleaseComObject(reUpdateAddresses)
			reUpdateAddresses = Nothing
			Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
			' A real error is checked before cancellation, so it takes precedence. In practice
			' both cannot be set together, because canceled is assigned only after Process returns
			' normally.
			If excp IsNot Nothing Then Throw excp
			If canceled Then Throw New Common.ProcessCanceledException
		End Try
	End Sub

End Class

#End Region
