' Configures one data service on top of the Service base class. It supplies fixed labels, help
' context IDs and option flags, writes fixed-width export rows for outgoing requests, and handles
' returned responses through external report instances. ImportResponse and RunReport follow one
' pattern. Each makes sure the response file is in the temp folder, fetching and unzipping it if
' needed, then creates and initialises a report instance, passes it the file path, help file and
' help context IDs, runs it and acts on its ProcessSelected result. Both release the instance and
' the file handlers in Finally before rethrowing any captured error.
Imports System.IO
Imports System.Runtime.InteropServices
Imports Eltelix.PIA.RE7.BBInterfaces
Imports Eltelix.PIA.RE7.RepBo18
Imports Eltelix.PIA.RE7.SuperData7_2
Imports Eltelix.PIA.RE7.RELibB
Imports Eltelix.PIA.RE7.ConstitData
Imports System.Windows.Forms


Friend Class AddressFinder
  Inherits Service

    Public Sub New(ByVal sc As IBBSessionContext)
        MyBase.New(sc)
    End Sub

    Public Overrides ReadOnly Property Abbreviation() As String
        Get
            Return "AF"
        End Get
    End Property

    Protected Overrides ReadOnly Property ControlReportHasFootnotes() As Boolean
        Get
            Return True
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
            Return "You can expect results within 1 business day."
        End Get
    End Property

    ''' <summary>
    ''' Maps each help context to its constant, and any other context returns 0. ImportResponse and
    ''' RunReport pass the HCI_ constants directly, so changing this mapping does not change what
    ''' the report instances receive.
    ''' </summary>
    Public Overloads Overrides ReadOnly Property HelpContextId(ByVal context As HelpContext) As Integer
        Get
            Select Case context
                Case HelpContext.CreateRequest
                    Return HCI_CREATE_REQUEST
                Case HelpContext.IndividualAddresses
                    Return HCI_INDIVIDUAL_ADDRESSES
                Case HelpContext.OrganizationAddresses
                    Return HCI_ORGANIZATION_ADDRESSES
                Case HelpContext.RunReport
                    Return HCI_RUN_REPORT
                Case HelpContext.UpdateDatabase
                    Return HCI_UPDATE_DATABASE
                Case Else
                    Return 0
            End Select
        End Get
    End Property

    Public Overrides ReadOnly Property Id() As ServiceId
        Get
            Return ServiceId.AddressFinder
        End Get
    End Property

    ''' <summary>
    ''' Runs the address-update report instance over the response file. When the instance returns
    ''' ProcessSelected = -15, it saves the import file, shows the progress form and calls
    ''' RaiseUpdateRunMethod with a flag read back from the instance's ftFiscalYear6 value.
    ''' </summary>
    Public Overrides Sub ImportResponse()
        Dim canceled As Boolean
        Dim ce As Exception = Nothing
        Dim db As DbHandler = Nothing
        Dim zip As ZipHandler = Nothing
        Dim ri As Eltelix.PIA.RE7.BBInterfaces.IBBReportInstance = Nothing
        Dim importIntoDatabase As Boolean
        ' Set just before the progress form is shown; from then on a cancellation no longer ends
        ' in ProcessCanceledException in Finally.
        Dim displayCanceled As Boolean = False

        Try
            ' The uncompressed response is expected directly in the temp folder under the
            ' response's file name.
            Dim file As New FileInfo(System.IO.Path.GetTempPath() + CurrentRequest.Response.FileName)
            If Not file.Exists() Then
                ' Falls back to the path ChangeExtension gives with ".zip"; file now points at the
                ' archive, and that is the path handed to DecompressData.
                file = New FileInfo(ChangeExtension(file.FullName, ".zip"))
                If Not file.Exists() Then
                    ' The response is fetched through DbHandler only when neither file exists;
                    ' otherwise db stays Nothing, which Finally checks before releasing it.
                    db = New DbHandler(_sc)
                    db.RetrieveResponseFile(CurrentRequest.Response)
                End If
                ' Decompression runs whenever the uncompressed file was missing, whether the
                ' archive was already on disk or just retrieved, with the temp folder and the
                ' response file name as targets.
                zip = New ZipHandler(_sc)
                zip.DecompressData(file.FullName, System.IO.Path.GetTempPath(), CurrentRequest.Response.FileName)
            End If

            ' The wait cursor covers only instance creation and parameter setup; it is reset to
            ' Default before Process runs.
            Cursor.Current = Cursors.WaitCursor

            ' Created through CreateInSameApartment from its class string and cast to
            ' IBBReportInstance; Init runs before any parameter is set on it.
            ri = CType(CreateInSameApartment(_sc, "RepBo18_7.CMEUpdateAddresses"), Eltelix.PIA.RE7.BBInterfaces.IBBReportInstance)
            With ri
                .Init(_sc, False)
            End With
            ' The following calls hand the instance a text from static table entry 6, a local
            ' translation, the response file path checked above, the help file, three help context
            ' IDs and the fixed value 421.
            SetSpecificProperty(ri, EReR_MEUpdateAddresses_SpecificParams.ftFiscalYearOfProcess1, EReR_ParameterValuesFields.erFieldFieldValue,
            _cts.StaticTableTranslation(EStaticTableNumbers.zReCMEUpdAddressStatus, 6))
            SetSpecificProperty(ri, EReR_MEUpdateAddresses_SpecificParams.ftFiscalYearOfProcess2, EReR_ParameterValuesFields.erFieldFieldValue, _cts.StaticLocalTableTranslation(4, 3, ri))
            SetSpecificProperty(ri, EReR_MEUpdateAddresses_SpecificParams.ftFiscalYearOfProcess, EReR_ParameterValuesFields.erFieldFieldValue, System.IO.Path.GetTempPath() + CurrentRequest.Response.FileName)
            SetSpecificProperty(ri, EReR_MEUpdateAddresses_SpecificParams.ftFiscalYearOfAdjust, EReR_ParameterValuesFields.erFieldFieldValue,
            g_helpFile)
            SetSpecificProperty(ri, EReR_MEUpdateAddresses_SpecificParams.ftFiscalYearLabel1, EReR_ParameterValuesFields.erFieldFieldValue,
            HCI_UPDATE_DATABASE)
            SetSpecificProperty(ri, EReR_MEUpdateAddresses_SpecificParams.ftFiscalYearLabel2, EReR_ParameterValuesFields.erFieldFieldValue,
            HCI_INDIVIDUAL_ADDRESSES)
            SetSpecificProperty(ri, EReR_MEUpdateAddresses_SpecificParams.ftFiscalYearOfSelect2, EReR_ParameterValuesFields.erFieldFieldValue,
            HCI_ORGANIZATION_ADDRESSES)
            SetSpecificProperty(ri, EReR_MEUpdateAddresses_SpecificParams.ftFiscalYearOfProcess3, EReR_ParameterValuesFields.erFieldFieldValue, CInt(421))
            ' Builds the footnote option list before Process; this service also reports
            ' ControlReportHasFootnotes as True.
            SetFootnoteAttributeProperties(ri)
            Cursor.Current = Cursors.Default
            ri.Process(EReR_ProcessOptions.espProcess, True, _sc.MainForm)
            ' Any ProcessSelected other than -15 counts as canceled, and because displayCanceled
            ' is still False, Finally then throws ProcessCanceledException.
            If CInt(ri.ProcessSelected) = -15 Then
                ' The value read back from the instance's ftFiscalYear3 field goes to
                ' SaveImportFile before the progress form runs.
                SaveImportFile(GetSpecificProperty(ri, EReR_MEUpdateAddresses_SpecificParams.ftFiscalYear3, EReR_ParameterValuesFields.erFieldFieldValue))
                displayCanceled = True
                If ShowProgressForm(_sc, ri, "Update Addresses", "Updating addresses...", False) Then
                    ' Val turns the returned field into a number; "1" or any other nonzero value
                    ' sets importIntoDatabase, while "0" or non-numeric text gives False.
                    importIntoDatabase = (Val(GetSpecificProperty(ri, EReR_MEUpdateAddresses_SpecificParams.ftFiscalYear6, EReR_ParameterValuesFields.erFieldFieldValue)) <> 0)
                    RaiseUpdateRunMethod(importIntoDatabase)
                Else
                    ' A False return from the progress form marks canceled, but displayCanceled is
                    ' already True, so no ProcessCanceledException follows.
                    canceled = True
                End If
            Else
                canceled = True
            End If
        Catch ex As Exception
            ' The error is held instead of thrown so the cleanup in Finally runs first; it is
            ' thrown again at the end of Finally.
            ce = ex
        Finally
            ' CloseDown runs while the COM reference is still live, then ReleaseComObject drops it
            ' and ri is cleared.
            If ri IsNot Nothing Then
                ri.CloseDown()
                Marshal.ReleaseComObject(ri)
            End If
            ri = Nothing
            If zip IsNot Nothing Then
                zip.ReleaseUnmanagedResources()
            End If
            If db IsNot Nothing Then
                db.ReleaseUnmanagedResources()
            End If
            Cursor.Current = Cursors.Default
            ' A captured error takes precedence over the cancel check that follows.
            If ce IsNot Nothing Then Throw ce
            If canceled And Not displayCanceled Then
                Throw New ProcessCanceledException()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Neither ImportResponse nor RunReport calls this row-level hook; any caller gets
    ''' NotSupportedException, as with LoadTable, ParseResponseData and RowId.
    ''' </summary>
    Protected Overrides Sub ImportRow(ByVal data As System.Data.DataRow, ByRef report As ControlReportValues, ByVal reportOnly As Boolean)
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
            Return 12
        End Get
    End Property

    Protected Overrides Sub LoadTable(ByVal writer As StreamWriter, ByRef rowsAdded As Integer)
        Throw New NotSupportedException()
    End Sub

    Public Overrides ReadOnly Property MoreInfoUrl() As String
        Get
            Return "http://www.eltelix.com/services/des.aspx#addressfinder"
        End Get
    End Property

    Public Overrides ReadOnly Property Name() As String
        Get
            Return "AddressFinder"
        End Get
    End Property

    Public Overrides Function ParseResponseData(ByVal file As String, ByRef data As System.Data.DataTable) As Boolean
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

    ''' <summary>
    ''' Shares ImportResponse's file retrieval and cleanup but drives the update-report instance.
    ''' After a -15 result it looks up the ftFiscalYearOflastSelect value in local table 2 and runs
    ''' a second Process pass: a select pass when the item ID is 0, a control-report print
    ''' otherwise.
    ''' </summary>
    Public Overrides Sub RunReport()
        Dim canceled As Boolean
        Dim ce As Exception = Nothing
        Dim db As DbHandler = Nothing
        Dim zip As ZipHandler = Nothing
        Dim ri As Eltelix.PIA.RE7.BBInterfaces.IBBReportInstance = Nothing
        Dim loadRows As Boolean

        Try
            Dim file As New FileInfo(System.IO.Path.GetTempPath() + CurrentRequest.Response.FileName)
            If Not file.Exists() Then
                file = New FileInfo(ChangeExtension(file.FullName, ".zip"))
                If Not file.Exists() Then
                    db = New DbHandler(_sc)
                    db.RetrieveResponseFile(CurrentRequest.Response)
                End If
                zip = New ZipHandler(_sc)
                zip.DecompressData(file.FullName, System.IO.Path.GetTempPath(), CurrentRequest.Response.FileName)
            End If

            Cursor.Current = Cursors.WaitCursor
            ri = CType(CreateInSameApartment(_sc, "RepBo18_7.CMEUpdateAddressReport"), Eltelix.PIA.RE7.BBInterfaces.IBBReportInstance)
            With ri
                .Init(_sc, False)
            End With
            ' Differs from ImportResponse in the local table row (4, 2 instead of 4, 3) and in
            ' passing HCI_RUN_REPORT; no footnote list is built for this instance.
            SetSpecificProperty(ri, EReR_MEUpdateAddressReport_SpecificParams.ftFiscalYearOfAdjust, EReR_ParameterValuesFields.erFieldFieldValue,
            _cts.StaticTableTranslation(EStaticTableNumbers.zReCMEUpdAddressStatus, 6))
            SetSpecificProperty(ri, EReR_MEUpdateAddressReport_SpecificParams.ftFiscalYearOfAdjust2, EReR_ParameterValuesFields.erFieldFieldValue, _cts.StaticLocalTableTranslation(4, 2, ri))
            SetSpecificProperty(ri, EReR_MEUpdateAddressReport_SpecificParams.ftFormNumberOfFiscalYear, EReR_ParameterValuesFields.erFieldFieldValue, System.IO.Path.GetTempPath() + CurrentRequest.Response.FileName)
            SetSpecificProperty(ri, EReR_MEUpdateAddressReport_SpecificParams.ftEventReportsList, EReR_ParameterValuesFields.erFieldFieldValue,
            g_helpFile)
            SetSpecificProperty(ri, EReR_MEUpdateAddressReport_SpecificParams.ftFiscalYearOfFiscalYear_FiscalYearOfAdjust, EReR_ParameterValuesFields.erFieldFieldValue,
            HCI_RUN_REPORT)
            SetSpecificProperty(ri, EReR_MEUpdateAddressReport_SpecificParams.ftFiscalYearOfPayments2, EReR_ParameterValuesFields.erFieldFieldValue,
            HCI_INDIVIDUAL_ADDRESSES)
            SetSpecificProperty(ri, EReR_MEUpdateAddressReport_SpecificParams.ftFiscalYearOfSelect1, EReR_ParameterValuesFields.erFieldFieldValue,
            HCI_ORGANIZATION_ADDRESSES)
            SetSpecificProperty(ri, EReR_MEUpdateAddressReport_SpecificParams.ftFiscalYearOfProcess, EReR_ParameterValuesFields.erFieldFieldValue, CInt(421))
            Cursor.Current = Cursors.Default
            ri.Process(EReR_ProcessOptions.espProcess, True, _sc.MainForm)

            If CInt(ri.ProcessSelected) = -15 Then
                ' loadRows is True only when the looked-up item ID is exactly 0; every other ID
                ' leads to the control-report print.
                loadRows = (_cts.StaticLocalGetItemID(2, GetSpecificProperty(ri, EReR_MEUpdateAddressReport_SpecificParams.ftFiscalYearOflastSelect, EReR_ParameterValuesFields.erFieldFieldValue), ri) = 0)

                If loadRows Then
                    ri.Process(EReR_ProcessOptions.espSelect, True, _sc.MainForm)
                Else
                    ri.Process(EReR_ProcessOptions.espPrintControlReport, True, _sc.MainForm)
                End If
            Else
                ' Unlike ImportResponse, every cancel here ends in ProcessCanceledException, since
                ' there is no displayCanceled flag.
                canceled = True
            End If
        Catch ex As Exception
            ce = ex
        Finally
            If ri IsNot Nothing Then
                ri.CloseDown()
                Marshal.ReleaseComObject(ri)
            End If
            ri = Nothing
            If zip IsNot Nothing Then
                zip.ReleaseUnmanagedResources()
            End If
            If db IsNot Nothing Then
                db.ReleaseUnmanagedResources()
            End If
            Cursor.Current = Cursors.Default
            If ce IsNot Nothing Then Throw ce
            If canceled Then
                Throw New ProcessCanceledException()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Runs the base setup first and then sets four selection values on the shared _ri instance, so
    ''' these four are applied after whatever the base method sets.
    ''' </summary>
    Protected Overrides Sub SetInitialReportInstanceParameters(ByVal setFormatParameters As Boolean, Optional ByVal postUpdate As Boolean = False)
        MyBase.SetInitialReportInstanceParameters(setFormatParameters, postUpdate)
        SetSpecificProperty(_ri, EReR_DESIntegration_SpecificParams.FtFiscalYear, EReR_ParameterValuesFields.erFieldValueSelection1, 2)
        SetSpecificProperty(_ri, EReR_DESIntegration_SpecificParams.FtNoFilter, EReR_ParameterValuesFields.erFieldValueSelection1, 50)
        SetSpecificProperty(_ri, EReR_DESIntegration_SpecificParams.FtFiscalYear2, EReR_ParameterValuesFields.erFieldValueSelection1, 30)
        SetSpecificProperty(_ri, EReR_DESIntegration_SpecificParams.FtFiscalYear4, EReR_ParameterValuesFields.erFieldValueSelection1, 28)
    End Sub

    Public Overrides ReadOnly Property ShowDeceased() As Boolean
        Get
            Return True
        End Get
    End Property

    Public Overrides ReadOnly Property SupportsCheckup() As Boolean
        Get
            Return True
        End Get
    End Property

    Public Overrides ReadOnly Property Text() As String
        Get
            Return "AddressFinder is a data service provided by Eltelix that allows you to create a data " & _
                "file.  AddressFinder then compares your data file to a standardized National Change " & _
                "of Address (NCOA) database, corrects the spelling and format of the addresses, and " & _
                "validates and corrects the ZIP codes."
        End Get
    End Property

    Public Overrides ReadOnly Property UpdateLinkText() As String
        Get
            Return "Update Addresses"
        End Get
    End Property

    ''' <summary>
    ''' Writes one fixed-width record per reader row. Eight fields are each cut with Left$ and
    ''' padded with PadRight to exact widths (50, 50, 50, 50, 28, 2, 5, 50), followed by 15 spaces,
    ''' for 300 characters before StripGack and the CRLF.
    ''' </summary>
    Public Overrides Sub WriteExportRow(ByVal reader As System.Data.OleDb.OleDbDataReader, ByVal writer As System.IO.StreamWriter)
        'Begin hard-coded fields
        Dim fn As String = SafeGetString(reader, 6)
        Dim ln As String
        Dim mn As String = SafeGetString(reader, 7)

        ln = SafeGetString(reader, 5)
        ' Joins column 6, a space if column 6 is non-empty, the uppercased first letter of column
        ' 7 plus ". " if column 7 is non-empty, and column 5; "Ann", "marie", "Lee" gives "Ann M.
        ' Lee", and with column 6 empty it gives "M. Lee".
        Dim fullName As String = fn & IIf(fn.Length() > 0, " ", "") & IIf(mn.Length() > 0, Left$(mn, 1).ToUpper() & ". ", "") & ln
        ' Columns 14 and 2 are joined by a tab into one field, which the 50-character limit below
        ' may cut.
        Dim a1 As String = SafeGetString(reader, 14) & vbTab & SafeGetString(reader, 2)
        Dim line As String

        ' Because each field has a fixed width, fields start at offsets 0, 50, 100, 150, 200, 228,
        ' 230 and 235, with the trailing spaces from 285; column 22 passes through
        ' FiveDigitZipCode before its 5-character cut.
        line = Left$(fullName, 50).PadRight(50) & _
          Left$(SafeGetString(reader, 3), 50).PadRight(50) & _
          Left$(SafeGetString(reader, 15), 50).PadRight(50) & _
          Left$(SafeGetString(reader, 16), 50).PadRight(50) & _
          Left$(SafeGetString(reader, 20), 28).PadRight(28) & _
          Left$(SafeGetString(reader, 21), 2).PadRight(2) & _
          Left$(FiveDigitZipCode(SafeGetString(reader, 22)), 5).PadRight(5) & _
          Left$(a1, 50).PadRight(50) & _
          "               "

        writer.Write(StripGack(line) & vbCrLf)
    End Sub

    ''' <summary>
    ''' Rebuilds the option list of the ftFiscalYear11 property under key "1" from a static table.
    ''' It removes the existing values, reads the table number from the property's metadata, and
    ''' adds one entry per table row keyed by its numeric value.
    ''' </summary>
    Private Sub SetFootnoteAttributeProperties(ByVal rmd As Eltelix.PIA.RE7.BBInterfaces.IBBReportMetaData)
        Dim value As Integer
        Dim description As String
        Dim tableNumber As Integer
        Dim rawTable As System.Array
        Dim i As Integer

        rmd.RemovePropertyValues(EReR_ParameterTypeOffSets.erOptData, EReR_MEUpdateAddresses_SpecificParams.ftFiscalYear11, "1")
        tableNumber = rmd.PropertyMetaData(EReR_ParameterTypeOffSets.erOptData, EReR_MEUpdateAddresses_SpecificParams.ftFiscalYear11, "1").FieldTableNumber(EReR_ParameterValuesFields.erFieldFieldValue)
        ' rmd must also implement IBBStaticDataServer, or this CType throws InvalidCastException.
        rawTable = CType(rmd, Eltelix.PIA.RE7.BBInterfaces.IBBStaticDataServer).StaticGetTableDataArray(tableNumber)
        ' Bounds come from the array itself, and rows are walked along dimension 0; column 0 is
        ' read as a number and column 1 as text.
        For i = rawTable.GetLowerBound(0) To rawTable.GetUpperBound(0)
            ' Val returns 0 for text that does not start with a number, so such a row is keyed as
            ' 0.
            value = Val(rawTable(i, 0))
            description = rawTable(i, 1)
            ' Both selection fields get the numeric value and the default field gets the
            ' description, each on the data object looked up by that value.
            SetParameterValueField(rmd.PropertyDataObject(EReR_ParameterTypeOffSets.erOptData, EReR_MEUpdateAddresses_SpecificParams.ftFiscalYear11, _
              value, "1", Nothing), EReR_ParameterValuesFields.erFieldValueSelection1, value)
            SetParameterValueField(rmd.PropertyDataObject(EReR_ParameterTypeOffSets.erOptData, EReR_MEUpdateAddresses_SpecificParams.ftFiscalYear11, _
              value, "1", Nothing), EReR_ParameterValuesFields.erFieldValueSelection2, value)
            SetParameterValueField(rmd.PropertyDataObject(EReR_ParameterTypeOffSets.erOptData, EReR_MEUpdateAddresses_SpecificParams.ftFiscalYear11, _
              value, "1", Nothing), EReR_ParameterValuesFields.erFieldDefault, description)
        Next
    End Sub

End Class
