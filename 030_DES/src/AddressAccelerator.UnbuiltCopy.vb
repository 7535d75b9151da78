' Wraps an address-correction data service as a Service subclass whose real work runs through
' external COM report objects instead of the base class's file import path. RunReport and Validate
' follow the same pattern. Each creates a report object in the session's apartment, initialises it
' with the session context and sets title, help and service-code parameters. Each then shows the
' report's setup dialog and continues only when the user chose OK. Both release the COM object in
' a Finally block and rethrow any captured exception only after that cleanup, while most other
' members return fixed values describing the service.
Imports System.Runtime.InteropServices
Imports Eltelix.PIA.RE7
Imports Eltelix.PIA.RE7.BBInterfaces

''' <summary>
''' Relies on the inherited fields _sc, _cts and _cc, and casts _cts and _cc to RELibB interfaces,
''' so those fields must hold objects implementing _CCodeTablesServer and _CCommonCode or the casts
''' fail at run time.
''' </summary>
Friend Class AddressAccelerator
    Inherits Service

    '---------------------------------------------------------------------------------------------
    Public Sub New(ByVal sc As IBBSessionContext)
        ' The session context goes to the base class, and the report methods read the session back
        ' through the inherited _sc field.
        MyBase.New(sc)
    End Sub

    '---------------------------------------------------------------------------------------------
    Public Overrides ReadOnly Property Abbreviation() As String
        Get
            Return "AA"
        End Get
    End Property

    '---------------------------------------------------------------------------------------------
    Protected Overrides ReadOnly Property ControlReportHasFootnotes() As Boolean
        Get
            ' No footnotes, no typed values and an empty value name all fit a service that never
            ' feeds import rows into a control report.
            Return False
        End Get
    End Property

    '---------------------------------------------------------------------------------------------
    Protected Overrides ReadOnly Property ControlReportValueHasType() As Boolean
        Get
            Return False
        End Get
    End Property

    '---------------------------------------------------------------------------------------------
    Protected Overrides ReadOnly Property ControlReportValueName() As String
        Get
            Return ""
        End Get
    End Property

    '---------------------------------------------------------------------------------------------
    Public Overrides ReadOnly Property ExpectedTimeToProcessText() As String
        Get
            ' An empty string means no processing-time estimate is offered for this service.
            Return ""
        End Get
    End Property

    '---------------------------------------------------------------------------------------------
    Protected Overrides Sub ImportRow(ByVal data As DataRow, ByRef report As Service.ControlReportValues, ByVal reportOnly As Boolean)
        ' Row import is not part of this service, and the same holds for ImportResponse,
        ' LoadTable, ParseResponseData and RowId. Addresses are handled inside the report objects
        ' driven by RunReport and Validate.
        Throw New NotSupportedException
    End Sub

    '---------------------------------------------------------------------------------------------
    Default Public Overrides ReadOnly Property HelpContextId(ByVal context As Common.HelpContext) As Integer
        Get
            ' Every help context maps to 0, and help for this service is supplied by the HCI
            ' constants passed to the report objects.
            Return 0
        End Get
    End Property

    '---------------------------------------------------------------------------------------------
    Public Overrides ReadOnly Property Id() As Common.ServiceId
        Get
            Return Common.ServiceId.AddressAccelerator
        End Get
    End Property

    '---------------------------------------------------------------------------------------------
    Public Overrides Sub ImportResponse()
        Throw New NotSupportedException
    End Sub

    '---------------------------------------------------------------------------------------------
    Public Overrides ReadOnly Property IncludeEmail() As Boolean
        Get
            Return False
        End Get
    End Property

    '---------------------------------------------------------------------------------------------
    Public Overrides ReadOnly Property IncludePhone() As Boolean
        Get
            Return False
        End Get
    End Property

    '---------------------------------------------------------------------------------------------
    Public Overrides ReadOnly Property KeyIndicatorMask() As Integer
        Get
            ' Only the bits with values 8 and 4 are set, and the two lowest bits are clear.
            Return 12 '1100
        End Get
    End Property

    '---------------------------------------------------------------------------------------------
    Protected Overrides Sub LoadTable(ByVal writer As IO.StreamWriter, ByRef rowsAdded As Integer)
        Throw New NotSupportedException
    End Sub

    '---------------------------------------------------------------------------------------------
    Public Overrides ReadOnly Property MoreInfoUrl() As String
        Get
            Return "http://www.eltelix.com/default.aspx?pgpid=25#address"
        End Get
    End Property

    '---------------------------------------------------------------------------------------------
    Public Overrides ReadOnly Property Name() As String
        Get
            Return "AddressAccelerator"
        End Get
    End Property

    '---------------------------------------------------------------------------------------------
    Public Overrides Function ParseResponseData(ByVal file As String, ByRef data As System.Data.DataTable) As Boolean
        Throw New NotSupportedException
    End Function

    '---------------------------------------------------------------------------------------------
    Protected Overrides Function RowId(ByVal data As DataRow) As String
        Throw New NotSupportedException
    End Function

    '---------------------------------------------------------------------------------------------
    Public Overrides ReadOnly Property ReportTitle() As String
        Get
            Return "Updated Address Report"
        End Get
    End Property

    '---------------------------------------------------------------------------------------------
    Public Overrides Sub RunReport()
        ' ex holds any failure so the Finally block can close and release the COM object before
        ' the exception reaches the caller.
        Dim ex As Exception = Nothing
        Dim rep As IBBReportInstance = Nothing

        ' The wait cursor covers object creation and parameter setup, and it is reset before the
        ' dialog so the user is not shown a busy cursor while choosing options.
        Cursor.Current = Cursors.WaitCursor

        Try

            ' Creating the object in the same apartment as the session lets it share the session's
            ' COM context, and Init runs before any parameter is set.
            rep = CType(Common.CreateInSameApartment(_sc, "RepBo18_7.CMEUpdateAddressReport"), IBBReportInstance)
            rep.Init(_sc, False)

            ' The title comes from entry 1 of the static record-type table, the same source
            ' Validate uses, so both windows show the same heading.
            Common.SetSpecificProperty(rep, RepBo18.EReR_MEPreProcess_SpecificParams.EMpp_Report_Title, BBInterfaces.EReR_ParameterValuesFields.Right_SetNow_Value, CType(_cts, RELibB._CCodeTablesServer).StaticTableTranslation(BBInterfaces.EStaticTableNumbers.TABLE_Record_Type, 1))
            Common.SetSpecificProperty(rep, RepBo18.EReR_MEUpdateAddressReport_SpecificParams.EMUar_Help_File, BBInterfaces.EReR_ParameterValuesFields.Right_SetNow_Value, Common.g_helpFile)
            Common.SetSpecificProperty(rep, RepBo18.EReR_MEUpdateAddressReport_SpecificParams.EMUar_Help_Context_ID_for_Custom_Window, BBInterfaces.EReR_ParameterValuesFields.Right_SetNow_Value, HCI_RUN_REPORT)
            Common.SetSpecificProperty(rep, RepBo18.EReR_MEUpdateAddressReport_SpecificParams.EMUar_Help_ID_for_Individual_Addresses, BBInterfaces.EReR_ParameterValuesFields.Right_SetNow_Value, HCI_INDIVIDUAL_ADDRESSES)
            Common.SetSpecificProperty(rep, RepBo18.EReR_MEUpdateAddressReport_SpecificParams.EMUar_Help_ID_for_Organization_Addresses, BBInterfaces.EReR_ParameterValuesFields.Right_SetNow_Value, HCI_ORGANIZATION_ADDRESSES)
            ' Service code 421 is also what Validate sets, so both report objects are tied to the
            ' same service.
            Common.SetSpecificProperty(rep, RepBo18.EReR_MEUpdateAddressReport_SpecificParams.EMUar_Service_Code, BBInterfaces.EReR_ParameterValuesFields.Right_SetNow_Value, 421)

            Cursor.Current = Cursors.Default

            ' The first pass with Dlg runs the setup dialog, and the user's choice is read back
            ' from ProcessSelected.
            rep.Process(BBInterfaces.EReR_ProcessOptions.Dlg, True, _sc.MainForm, BBInterfaces.EReR_WebReportType.NonWebReport)

            If rep.ProcessSelected = BBInterfaces.EReR_ProcessSelectedFromSetup.ESel_Ok Then
                ' The sort order picked in the dialog is read back as a string and looked up in
                ' local table 2 of the code tables server. Item id 0 gives a Prog run and any
                ' other id a Rep run, while a dialog result other than OK skips both.
                If CType(_cts, RELibB._CCodeTablesServer).StaticLocalGetItemID(2, CStr(Common.GetSpecificProperty(rep, RepBo18.EReR_MEPreProcess_SpecificParams.EMpp_Print_Sort_Order, BBInterfaces.EReR_ParameterValuesFields.Right_SetNow_Value)), rep) = 0 Then
                    rep.Process(BBInterfaces.EReR_ProcessOptions.Prog, True, _sc.MainForm, BBInterfaces.EReR_WebReportType.NonWebReport)
                Else
                    rep.Process(BBInterfaces.EReR_ProcessOptions.Rep, True, _sc.MainForm, BBInterfaces.EReR_WebReportType.NonWebReport)
                End If
            End If


        Catch exOuter As Exception
            ex = exOuter
        Finally
            ' CloseDown runs before ReleaseComObject so the report shuts down while the reference
            ' is still live. Both calls check for Nothing because creation or the cast may fail
            ' before rep is assigned.
            If rep IsNot Nothing Then rep.CloseDown()
            If rep IsNot Nothing Then Marshal.ReleaseComObject(rep)
            rep = Nothing
            ' The cursor is reset again because an exception can skip the earlier reset.
            Cursor.Current = Cursors.Default

            ' Any failure surfaces only after COM cleanup and cursor reset have finished.
            If ex IsNot Nothing Then Throw ex
        End Try

    End Sub

    '---------------------------------------------------------------------------------------------
    Public Overrides ReadOnly Property ShowDeceased() As Boolean
        Get
            Return False
        End Get
    End Property

    '---------------------------------------------------------------------------------------------
    Public Overrides ReadOnly Property SupportsCheckup() As Boolean
        Get
            Return False
        End Get
    End Property

    '---------------------------------------------------------------------------------------------
    Public Overrides ReadOnly Property Text() As String
        Get
            Return "AddressAccelerator is an address correction data service provided by Eltelix.  You can update missing or misspelled address information, correct missing or incorrect 5-digit ZIP codes, add ZIP+4 codes to an address, add Carrier Route and Delivery Point codes, and standardize street addresses."
        End Get
    End Property

    '---------------------------------------------------------------------------------------------
    Public Overrides ReadOnly Property UpdateLinkText() As String
        Get
            Return "Validate Addresses"
        End Get
    End Property

    '---------------------------------------------------------------------------------------------
    Public Sub Download()
        ' Process.Start hands DOWNLOAD_URL to the shell, so whatever program is registered for
        ' that address opens it.
        Process.Start(DOWNLOAD_URL)
    End Sub

    '---------------------------------------------------------------------------------------------
    Public ReadOnly Property Installed() As Boolean
        Get
            ' True only when the common code object reports the address accelerator range product.
            Return CType(_cc, RELibB._CCommonCode).ProductIs(BBInterfaces.EBBProductTypes.Range_Application_Address_Accelerator_AAC)
        End Get
    End Property

    '---------------------------------------------------------------------------------------------
    Public Sub Validate()
        ' processCancelled and ex are both decided inside Try but acted on in Finally, after the
        ' report object has been released.
        Dim processCancelled As Boolean = False
        Dim ex As Exception = Nothing
        Dim rep As IBBReportInstance = Nothing

        Cursor.Current = Cursors.WaitCursor

        Try

            rep = CType(Common.CreateInSameApartment(_sc, "RepBo18_7.CMEUpdateAddresses"), IBBReportInstance)
            rep.Init(_sc, False)

            Common.SetSpecificProperty(rep, RepBo18.EReR_MEUpdateAddresses_SpecificParams.EMUa_Report_Title, BBInterfaces.EReR_ParameterValuesFields.Right_SetNow_Value, CType(_cts, RELibB._CCodeTablesServer).StaticTableTranslation(BBInterfaces.EStaticTableNumbers.TABLE_Record_Type, 1))
            ' Validate also sets a standard report format, translated from local table 4, entry 3,
            ' for this report, which RunReport does not set.
            Common.SetSpecificProperty(rep, RepBo18.EReR_MEUpdateAddresses_SpecificParams.EMUa_Standard_Report_Format, BBInterfaces.EReR_ParameterValuesFields.Right_SetNow_Value, CType(_cts, RELibB._CCodeTablesServer).StaticLocalTableTranslation(4, 3, rep))
            Common.SetSpecificProperty(rep, RepBo18.EReR_MEUpdateAddresses_SpecificParams.EMUa_Help_File, BBInterfaces.EReR_ParameterValuesFields.Right_SetNow_Value, Common.g_helpFile)
            ' The custom window uses HCI_UPDATE_DATABASE here, where RunReport uses
            ' HCI_RUN_REPORT, while the per-address help ids are the same in both.
            Common.SetSpecificProperty(rep, RepBo18.EReR_MEUpdateAddresses_SpecificParams.EMUa_Help_Context_ID_for_Custom_Window, BBInterfaces.EReR_ParameterValuesFields.Right_SetNow_Value, HCI_UPDATE_DATABASE)
            Common.SetSpecificProperty(rep, RepBo18.EReR_MEUpdateAddresses_SpecificParams.EMUa_Help_Id_for_Individual_Addresses, BBInterfaces.EReR_ParameterValuesFields.Right_SetNow_Value, HCI_INDIVIDUAL_ADDRESSES)
            Common.SetSpecificProperty(rep, RepBo18.EReR_MEUpdateAddresses_SpecificParams.EMUa_Help_Id_for_Organization_Addresses, BBInterfaces.EReR_ParameterValuesFields.Right_SetNow_Value, HCI_ORGANIZATION_ADDRESSES)
            Common.SetSpecificProperty(rep, RepBo18.EReR_MEUpdateAddresses_SpecificParams.EMUa_Service_Code, BBInterfaces.EReR_ParameterValuesFields.Right_SetNow_Value, 421)

            Cursor.Current = Cursors.Default

            rep.Process(BBInterfaces.EReR_ProcessOptions.Dlg, True, _sc.MainForm, BBInterfaces.EReR_WebReportType.NonWebReport)

            ' Unlike RunReport, no second Process call is made here, and the report object goes to
            ' the progress form along with its caption and message.
            If rep.ProcessSelected = BBInterfaces.EReR_ProcessSelectedFromSetup.ESel_Ok Then
                ' Prog
                Common.ShowProgressForm(_sc, rep, "Update Addresses", "Updating addresses...", False)

            Else ' Cancel Setup, or quit back to main program menu
                processCancelled = True
            End If


        Catch exOuter As Exception
            ex = exOuter
        Finally
            If rep IsNot Nothing Then rep.CloseDown()
            If rep IsNot Nothing Then Marshal.ReleaseComObject(rep)
            rep = Nothing
            Cursor.Current = Cursors.Default

            If ex IsNot Nothing Then Throw ex
            ' If both an exception and a cancel occur, only the exception reaches the caller. A
            ' cancel is turned into ProcessCanceledException because Validate returns nothing, and
            ' callers need some way to tell it apart from a completed run.
            If processCancelled Then Throw New Common.ProcessCanceledException
        End Try

    End Sub

End Class
