' Implements the phone-append service on top of the shared Service base class. It builds request
' parameters from the export form, reads the returned comma-delimited file through the OLE DB text
' driver, shows it as an HTML selection table, and writes the chosen rows back to constituent
' address phones with attributes. The parameter string ties the stages together: the VERIFY and
' DONOTCALL flags set at export decide which rows ParseResponseData keeps, whether LoadTable shows
' a DNC column and whether a DNC semaphore is uploaded. One of the two Prepare methods has to run
' before importing, because they set the attribute type id and, for database updates, the
' alternate phone type that the import reads. A second service class, GarveRix, follows and
' returns fixed or default values.
Imports DES.Common
Imports Eltelix.PIA.RE7
Imports Eltelix.PIA.RE7.ConstitData
Imports Eltelix.PIA.RE7.RELibA
Imports Eltelix.PIA.RE7.REAPI

Partial Friend Class PhoneFinder
    Inherits Service

    Public Sub New(ByVal sc As Eltelix.PIA.RE7.BBInterfaces.IBBSessionContext)
        MyBase.New(sc)
    End Sub

#Region "Constant Values"
    ''' <summary>
    ''' Zero-based column positions in the response file rows. Columns 0 and 1 hold the name data
    ''' read by GetConstituentName. Parsing, the HTML table and the import all use these same
    ''' positions, so a change to the file layout means changing all of them together.
    ''' </summary>
    Private Const COLUMN_ADDR1 = 2
    Private Const COLUMN_ADDR2 = 3
    Private Const COLUMN_CITY = 4
    Private Const COLUMN_STATE_CODE = 5
    ''' <summary>
    ''' The ID column (7) comes after the original phone column (6). ParseResponseData filters on it
    ''' by position, so it has to match the order of the file's headers.
    ''' </summary>
    Private Const COLUMN_ID_CONSTITID = 7
    Private Const COLUMN_ORIGINAL_PHONE = 6
    Private Const COLUMN_IMPORT_PHONE = 9
    Private Const COLUMN_MATCH_CODE = 10
    Private Const COLUMN_PHONE_STATUS = 12
    Private Const COLUMN_DONOTCALL_FLAG = 13
#End Region

#Region "Private Data Members"
#End Region

#Region "Service Implementation"
    Public Overrides ReadOnly Property Abbreviation() As String
        Get
            Return "Ph"
        End Get
    End Property

    Protected Overrides ReadOnly Property ControlReportHasFootnotes() As Boolean
        Get
            Return True
        End Get
    End Property

    Protected Overrides ReadOnly Property ControlReportValueHasType() As Boolean
        Get
            Return True
        End Get
    End Property

    Protected Overrides ReadOnly Property ControlReportValueName() As String
        Get
            Return "Phone"
        End Get
    End Property

    Public Overrides ReadOnly Property ExpectedTimeToProcessText() As String
        Get
            Return "You can expect results within 3-5 business days."
        End Get
    End Property

    ''' <summary>
    ''' Chooses the import path from the host's major version number, compared as an integer against
    ''' 794. Both paths receive the same row, report and reportOnly flag.
    ''' </summary>
    Protected Overrides Sub ImportRow(ByVal data As System.Data.DataRow, ByRef report As ControlReportValues, ByVal reportOnly As Boolean)

        ' Determine whether to use the old or new code
        If _sc.VersionInfo(Eltelix.PIA.RE7.BBInterfaces.BBVersionInfo.REUS_MAJOR_VER) >= 794 Then

            ' Build 7.94 and higher uses "PHONE" attributes instead of "AVAILABILITY" attributes.
            ImportRow_New(data, report, reportOnly)
        Else

            ' Deprecated - Prior to Build 7.94, PhoneFinder uses "AVAILABILITY" attributes.
            ImportRow_Old(data, report, reportOnly)
        End If

    End Sub

    ''' <summary>
    ''' Writes one response row into the constituent record. It finds the row's address and matches
    ''' the original phone by formatted number. It then either flags a verified number for review or
    ''' appends the new number, adds attributes, and validates or saves. Any failure is held until
    ''' the COM objects are released, then rethrown as an ImportRowException that carries the
    ''' constituent ID and row number.
    ''' </summary>
    Private Sub ImportRow_Old(ByVal data As System.Data.DataRow, ByRef report As ControlReportValues, ByVal reportOnly As Boolean)
        ' Format values
        Dim strFormattedImportedPhone As String = _ff.FormatPhone(data(COLUMN_IMPORT_PHONE), BBInterfaces.EST_PhoneFormat.CASF_UXF_Basic)
        ' The report is created before the Try, so the caller still gets the name and the found
        ' number when later steps throw.
        report = New ControlReportValues(GetConstituentName(data), strFormattedImportedPhone)

        ' Set variables for import
        Dim constitId As String = data(COLUMN_ID_CONSTITID)
        Dim addrId As String = ""
        Dim re As ConstitData.CRecord = Nothing
        Dim addr As ConstitData.CConstitAddress = Nothing
        Dim phone As ConstitData.CConstitAddressPhone = Nothing
        Dim rowNum As Integer = 0
        ' Holds any exception from the Try so that Finally can release the COM objects before
        ' rethrowing it.
        Dim impErr As Exception = Nothing

        Try
            ' Format the values from the csv file
            Dim matchKind As MatchType = TranslateMatchType(data(COLUMN_MATCH_CODE))
            ' The original phone may be missing, so SafeGetFieldValue is used here. The imported
            ' phone is read directly because ParseResponseData only keeps rows whose import phone
            ' is longer than 7 characters.
            Dim phoneOrig As String = _ff.FormatPhone(SafeGetFieldValue(data, COLUMN_ORIGINAL_PHONE),
                                                        BBInterfaces.EST_PhoneFormat.CASF_UXF_Basic)
            Dim status As PhoneStatus = TranslatePhoneStatus(data(COLUMN_PHONE_STATUS))
            Dim dnc As Boolean = False
            ' A null DNC column counts as not do-not-call.
            If Not IsDBNull(data(COLUMN_DONOTCALL_FLAG)) Then
                dnc = TranslateDoNotCall(data(COLUMN_DONOTCALL_FLAG))
            End If

            ' Get the record object
            re = GetReDataObjects(constitId, addrId)
            ' Val turns a non-numeric reference ID into 0. rowNum also stays 0 if GetReDataObjects
            ' throws.
            rowNum = Val(re.Fields(BBInterfaces.ERECORDSFields.CCB_REFERENCE_ID))
            ' The identifiers are filled in before any change, so a later exception still reports
            ' which record it hit.
            report.SetValues(rowNum, re.Fields(BBInterfaces.ERECORDSFields.CCB_LOOKUP_ID), re.Fields(BBInterfaces.ERECORDSFields.CCB_CONKEY), phoneOrig, strFormattedImportedPhone)

            ' Get the address object
            addr = re.Addresses(addrId)

            ' Grab the matching phone object
            If phoneOrig.Length > 0 AndAlso addr.Phones.Count() > 0 Then
                ' Both sides are formatted the same way, so numbers stored with different
                ' punctuation still compare equal. An empty original phone skips matching and
                ' leaves phone as Nothing.
                For Each addrPhone As ConstitData.CConstitAddressPhone In addr.Phones
                    If _ff.FormatPhone(addrPhone.Fields(ConstitData.ECONSTIT_ADDRESS_PHONEFields.CCAP_PHONE_NUMBER), BBInterfaces.EST_PhoneFormat.CASF_UXF_Basic) = phoneOrig Then
                        phone = addrPhone
                        report.ValueType = phone.Fields(ConstitData.ECONSTIT_ADDRESS_PHONEFields.CCAP_TYPE)
                    End If
                    ' After a match the loop exits before the release call. The matched object
                    ' therefore stays alive for the review flag below and is released in Finally,
                    ' while each non-matching phone is released at once.
                    If Not phone Is Nothing Then
                        Exit For
                    End If
                    System.Runtime.InteropServices.Marshal.ReleaseComObject(addrPhone)
                Next
            End If

            ' Update the riRE7 record with the info from the file
            Dim attrText As String = ""
            ' Only the match codes "A" and "B" reach this branch; every other code is treated as a
            ' new number to append.
            If matchKind = MatchType.CurrentNumberVerified Then
                ' This is a existing phone number on the record, but verify
                If (dnc And Not phone Is Nothing) AndAlso Val(phone.Fields(ConstitData.ECONSTIT_ADDRESS_PHONEFields.CCAP_REVIEW_IND)) = 0 Then
                    report.Change = "Update"
                    phone.Fields(ConstitData.ECONSTIT_ADDRESS_PHONEFields.CCAP_REVIEW_IND) = BBInterfaces.bbTF.bbTrue
                Else
                    report.Change = "None"
                End If

                ' Add Attributes
                attrText = AddAttributes(addr.Attributes, phoneOrig, matchKind, status, dnc)
            Else
                ' This is a new phone number, so append it
                report.Change = "Append"
                ' The code allows one phone of each type per address. It tries the service's own
                ' type ("PhoneFinder") first, then the alternate type set in
                ' PrepareToUpdateReDatabase. An empty alternate type skips the second try.
                If Not AlreadyOnAddress(addr, Name) Then
                    ' First, try and add the one for which this service is configured (e.g., "Phone")
                    AddPhoneToAddress(addr, Name, strFormattedImportedPhone, dnc)
                ElseIf _alternatePhoneType.Length > 0 AndAlso Not AlreadyOnAddress(addr, _alternatePhoneType) Then
                    ' Second, if the other type is available (e.g., "Phone 2"), use that instead
                    AddPhoneToAddress(addr, _alternatePhoneType, strFormattedImportedPhone, dnc)
                Else
                    ' Neither "Phone" nor "Phone 2" are available, so there must be a pre-existing problem with this
                    ' address object.  This error is not caught by the pre-import validation checks because we don't
                    ' hook into the database until this import phase.  Therefore, we throw an exception so the user
                    ' can correct this issue and try again (and not get errors here).
                    If _alternatePhoneType.Length = 0 Then
                        ' Thrown inside the Try, so it leaves Finally unwrapped because it is
                        ' already an ImportRowException.
                        Throw New ImportRowException("A phone type of """ & Name & """ is already present on this address", constitId, rowNum)
                    Else
                        Throw New ImportRowException("Phone types of """ & Name & """ and """ & _alternatePhoneType & """ are already present on this address", constitId, rowNum)
                    End If
                End If
                ' Attributes for an appended number record the new number, while the verified
                ' branch records the original one.
                attrText = AddAttributes(addr.Attributes, strFormattedImportedPhone, matchKind, status, dnc)
            End If

            ' If doing a test run, then run validate.  Otherwise, save the record
            If reportOnly Then
                ' reportOnly runs Validate instead of Save, so a test run reports record errors
                ' without writing the record.
                re.Validate()
            Else
                re.Save()
            End If

            ' The footnotes carry the text that AddAttributes built.
            report.Footnotes = attrText
        Catch ex As Exception
            impErr = ex
        Finally
            ' Release the com objects
            If Not phone Is Nothing Then
                ' Release runs from the child objects up to the record, and the record also gets
                ' CloseDown before it is released.
                System.Runtime.InteropServices.Marshal.ReleaseComObject(phone)
                phone = Nothing
            End If
            If Not addr Is Nothing Then
                System.Runtime.InteropServices.Marshal.ReleaseComObject(addr)
                addr = Nothing
            End If
            If Not re Is Nothing Then
                re.CloseDown()
                System.Runtime.InteropServices.Marshal.ReleaseComObject(re)
                re = Nothing
            End If

            ' If there's an error to throw, thow it.
            If Not impErr Is Nothing Then
                ' An ImportRowException is rethrown as it is; any other exception is wrapped with
                ' the constituent ID and the row number known so far.
                If TypeOf impErr Is ImportRowException Then
                    Throw impErr
                Else
                    Throw New ImportRowException(impErr.Message, impErr, constitId, rowNum)
                End If
            End If
        End Try

    End Sub

    Public Overrides ReadOnly Property IncludeEmail() As Boolean
        Get
            Return False
        End Get
    End Property

    Public Overrides ReadOnly Property IncludePhone() As Boolean
        Get
            Return True
        End Get
    End Property

    ''' <summary>
    ''' Maps each help context to its constant. A context not listed falls out of the Select, and
    ''' the getter then yields 0.
    ''' </summary>
    Default Public Overrides ReadOnly Property HelpContextId(ByVal context As HelpContext) As Integer
        Get
            Select Case context
                Case HelpContext.CreateRequest : Return HCI_CREATE_REQUEST
                Case HelpContext.IndividualAddresses : Return HCI_INDIVIDUAL_ADDRESSES
                Case HelpContext.OrganizationAddresses : Return HCI_ORGANIZATION_ADDRESSES
                Case HelpContext.RunReport : Return HCI_RUN_REPORT
                Case HelpContext.UpdateDatabase : Return HCI_UPDATE_DATABASE
            End Select
        End Get
    End Property

    Public Overrides ReadOnly Property Id() As ServiceId
        Get
            Return ServiceId.PhoneFinder
        End Get
    End Property

    Public Overrides ReadOnly Property KeyIndicatorMask() As Integer
        Get
            Return 12
        End Get
    End Property

    ''' <summary>
    ''' Writes the HTML selection table for every response row: one header, then two table rows per
    ''' record. The DNC column appears only when the request parameters contain "DONOTCALL=YES", the
    ''' same test that UploadAuxiliaryInformation uses.
    ''' </summary>
    Protected Overrides Sub LoadTable(ByVal writer As System.IO.StreamWriter, ByRef rowsAdded As Integer)

        Dim includeDnc As Boolean = CurrentRequest.Parameters.IndexOf("DONOTCALL=YES") >= 0
        AddHeaderRow(writer, includeDnc)
        Dim numRows As Integer = 0
        For Each row As DataRow In CurrentRequest.Response.Data.Rows
            ' numRows starts at 1 and also serves as the row index for shading and checkbox
            ' numbering.
            numRows += 1
            AddDataRow(row, writer, numRows, includeDnc)

            ' On every 50th row (50, 100, ...) the message loop is allowed to run, so the window
            ' keeps responding during long writes.
            If (numRows Mod 50) = 0 Then
                Application.DoEvents()
            End If
        Next
        rowsAdded = numRows
    End Sub

    Public Overrides ReadOnly Property MoreInfoUrl() As String
        Get
            Return "http://www.eltelix.example/services/des.aspx#phoneappend"
        End Get
    End Property

    Public Overrides ReadOnly Property Name() As String
        Get
            Return "PhoneFinder"
        End Get
    End Property

    ''' <summary>
    ''' Loads the returned comma-delimited file into data. It keeps only rows with a constituent ID
    ''' and an import phone longer than 7 characters, and unless the request asked for verification
    ''' it also drops rows with phone status "A" or "B". Errors are held until the connection and
    ''' the temp file are cleaned up, then rethrown.
    ''' </summary>
    Public Overrides Function ParseResponseData(ByVal file As String, ByRef data As System.Data.DataTable) As Boolean

        Dim conn As OleDb.OleDbConnection = Nothing
        Dim cmd As OleDb.OleDbCommand = Nothing
        Dim adapter As OleDb.OleDbDataAdapter = Nothing
        Dim exp As Exception = Nothing

        ' Matches the "VERIFY=YES," text built by RequestParameters.
        Dim verify As Boolean = CurrentRequest.Parameters.IndexOf("VERIFY=YES") >= 0

        ' This code is enhanced because we found the values were initially cut off prematurely.
        ' We've found that using the OLE DB Text driver truncates everything to a length of 255.
        ' To handle this, we work on a temporary copy of the export text file.
        Dim tempFile As String = System.IO.Path.GetTempFileName
        ' The text driver treats the folder as the database and the file name as the table, so the
        ' temp file's directory and name are used below.
        Try
            ' Empty the table
            data.Clear()

            ' Copy the file
            FileCopy(file, tempFile)

            ' Open the connection
            conn = New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & System.IO.Path.GetDirectoryName(tempFile) & ";Extended Properties='text;HDR=Yes;FMT=CommaDelimited'")
            conn.Open()

            ' Get the schema from it
            cmd = New OleDb.OleDbCommand("SELECT * FROM " & System.IO.Path.GetFileName(tempFile), conn)
            adapter = New OleDb.OleDbDataAdapter(cmd)
            ' FillSchema reads the header names first, so the WHERE clause can name columns found
            ' by position through the constants.
            adapter.FillSchema(data, SchemaType.Mapped)
            cmd.Dispose()

            ' Process only rows that have a constituent ID and a phone number
            Dim sql As String = "SELECT * FROM " & System.IO.Path.GetFileName(tempFile) & " WHERE " &
                                    "[" & data.Columns(COLUMN_ID_CONSTITID).ColumnName & "] IS NOT NULL AND " &
                                    "LEN([" & data.Columns(COLUMN_IMPORT_PHONE).ColumnName & "]) > 7 "
            ' Example: with VERIFY=NO the query gets "AND [status] NOT IN ('A', 'B')", so only
            ' rows with other status codes reach the table.
            If Not verify Then
                sql &= "AND [" & data.Columns(COLUMN_PHONE_STATUS).ColumnName & "] NOT IN ('A', 'B')"
            End If

            ' Get the data
            cmd = New OleDb.OleDbCommand(sql, conn)
            adapter.SelectCommand = cmd
            adapter.Fill(data)

        Catch tryException As Exception
            exp = tryException
        Finally
            If Not adapter Is Nothing Then adapter.Dispose()
            If Not cmd Is Nothing Then cmd.Dispose()
            If Not conn Is Nothing Then
                conn.Close()
                conn.Dispose()
            End If

            ' Remove the temp file
            Try
                ' Deleting the temp file is best effort. A failure here is ignored so that it
                ' cannot replace the original exception.
                Kill(tempFile)
            Catch ex As Exception
            End Try

            ' Rethrown only after every resource is disposed and the temp file removal has been
            ' tried.
            If Not exp Is Nothing Then
                Throw exp
            End If
        End Try

    End Function

    ''' <summary>
    ''' Registers the service's phone type and the attribute type before the update report runs, and
    ''' stores the attribute type id that AddAttributes uses later. The version test matches the one
    ''' in ImportRow: at 794 and above attributes go on the phone record, and below that on the
    ''' address.
    ''' </summary>
    Protected Overrides Sub PrepareToRunUpdateReport()

        ' Call base class implementation first
        MyBase.PrepareToRunUpdateReport()

        ' Prepare phone types and attribute types
        AddPhoneType(Name, BBInterfaces.EST_PhoneType.CASTP_UXF_Phone)

        ' Determine whether to use the old or new code
        If _sc.VersionInfo(Eltelix.PIA.RE7.BBInterfaces.BBVersionInfo.REUS_MAJOR_VER) >= 794 Then

            ' Build 7.94 and higher uses "PHONE" attributes instead of "AVAILABILITY" attributes.
            _attributeTypesId = AddAttributeType(BBInterfaces.bbAttributeRecordTypes.bbConstitAddressPhone)
        Else

            ' Deprecated - Prior to Build 7.94, PhoneFinder uses "AVAILABILITY" attributes.
            _attributeTypesId = AddAttributeType(BBInterfaces.bbAttributeRecordTypes.bbConstitAddress)
        End If

    End Sub

    ''' <summary>
    ''' Does the same setup as PrepareToRunUpdateReport, then stores the alternate phone type chosen
    ''' on the update form. ImportRow_Old falls back to that type when the service's own type is
    ''' already on an address.
    ''' </summary>
    Protected Overrides Sub PrepareToUpdateReDatabase(ByVal parameters As UpdateParametersForm)

        ' Call base class implementation first
        MyBase.PrepareToUpdateReDatabase(parameters)

        ' Prepare phone types and attribute types
        AddPhoneType(Name, BBInterfaces.EST_PhoneType.CASTP_UXF_Phone)

        ' Determine whether to use the old or new code
        If _sc.VersionInfo(Eltelix.PIA.RE7.BBInterfaces.BBVersionInfo.REUS_MAJOR_VER) >= 794 Then

            ' Build 7.94 and higher uses "PHONE" attributes instead of "AVAILABILITY" attributes.
            _attributeTypesId = AddAttributeType(BBInterfaces.bbAttributeRecordTypes.bbConstitAddressPhone)
        Else

            ' Deprecated - Prior to Build 7.94, PhoneFinder uses "AVAILABILITY" attributes.
            _attributeTypesId = AddAttributeType(BBInterfaces.bbAttributeRecordTypes.bbConstitAddress)
        End If

        _alternatePhoneType = parameters.AlternatePhoneEmailType
    End Sub

    ''' <summary>
    ''' Builds the parameter string that is later read back by substring search, for example
    ''' "VERIFY=YES,DONOTCALL=NO". The comma after the VERIFY value keeps the two flags apart.
    ''' </summary>
    Protected Overrides Function RequestParameters(ByVal form As ExportForm) As String
        Return "VERIFY=" & IIf(form.chkPhoneFinder_Verify.Checked, "YES,", "NO,") &
                "DONOTCALL=" & IIf(form.chkPhoneFinder_DoNotCall.Checked, "YES", "NO")
    End Function

    Public Overrides ReadOnly Property ReportTitle() As String
        Get
            Return "Updated Phone Report"
        End Get
    End Property

    ''' <summary>
    ''' The constituent ID column identifies each row.
    ''' </summary>
    Protected Overrides Function RowId(ByVal data As System.Data.DataRow) As String
        Return data(COLUMN_ID_CONSTITID)
    End Function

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
            Return "If your organization conducts phone-based campaigns or would " &
                    "like to in the future, Eltelix can provide accurate phone " &
                    "numbers for your donors and prospects. Match rates for " &
                    "PhoneFinder are generally 50-60%. Phone numbers can also be " &
                    "screened against the national Do-Not-Call registry to help you " &
                    "respect your donor's preferences."
        End Get
    End Property

    Public Overrides ReadOnly Property UpdateLinkText() As String
        Get
            Return "Update Phones"
        End Get
    End Property

    ''' <summary>
    ''' When the request asked for do-not-call screening, uploads an "INCLUDEDNC" semaphore named
    ''' after the request file. Any upload error is swallowed, so the method returns normally either
    ''' way.
    ''' </summary>
    Public Overrides Sub UploadAuxiliaryInformation(ByVal ftp As FtpHandler)
        If CurrentRequest.Parameters.IndexOf("DONOTCALL=YES") >= 0 Then
            Try
                ftp.PutSemaphore(CurrentRequest.FileName, "INCLUDEDNC")
            Catch ex As Exception
                ' Don't do anything if this fails.
            End Try
        End If
    End Sub

#End Region

#Region "Private Methods"
    ''' <summary>
    ''' Renders one record as two HTML table rows. The checkbox, name and address cells span both
    ''' rows. The first row carries the original number, the found number and the optional DNC mark,
    ''' and the second row carries the match description under those columns.
    ''' </summary>
    Private Sub AddDataRow(ByVal data As System.Data.DataRow, ByVal writer As System.IO.StreamWriter, ByVal index As Integer, ByVal includeDnc As Boolean)
        ' Shading alternates by index: row 1 gets "styData", row 2 gets "styDataShaded", and so
        ' on.
        Dim styClass As String = IIf(index Mod 2 = 0, "styDataShaded", "styData")
        Dim html As String = ""
        AddLine(html, "<TR>", 2)

        ' Selection
        AddLine(html, "<TD class=""" & styClass & """ rowspan=2 align=center style=""text-align: center; vertical-align: middle"">" & m_update.SelectionCheckbox(index, data(COLUMN_ID_CONSTITID)) & "</TD>", 3)

        ' Constituent, 2 rows
        AddLine(html, "<TD class=""" & styClass & """ rowspan=2>" & GetConstituentName(data) & "</TD>", 3)

        ' Original phone
        AddLine(html, "<TD class=""" & styClass & """>" & _ff.FormatPhone(SafeGetFieldValueForHtml(data, COLUMN_ORIGINAL_PHONE),
                                                                         BBInterfaces.EST_PhoneFormat.CASF_UXF_Basic_HTML) & "</TD>", 3)
        ' Phone number found
        AddLine(html, "<TD class=""" & styClass & """>" & _ff.FormatPhone(data(COLUMN_IMPORT_PHONE),
                                                                         BBInterfaces.EST_PhoneFormat.CASF_UXF_Basic_HTML) & "</TD>", 3)
        ' The DNC cell shows "DNC" for the flags "B" or "J" and a non-breaking space otherwise, so
        ' the cell is never empty.
        If includeDnc Then
            Dim dnc As Boolean = False
            If Not IsDBNull(data(COLUMN_DONOTCALL_FLAG)) Then
                dnc = TranslateDoNotCall(data(COLUMN_DONOTCALL_FLAG))
            End If
            AddLine(html, "<TD class=""" & styClass & """ align=center>" & IIf(dnc, "DNC", "&nbsp;") & "</TD>", 3)
        End If

        ' Address, 2 rows
        AddLine(html, "<TD class=""" & styClass & """ rowspan=2>" &
                        FormatAddressForHtml(
                            SafeGetFieldValue(data, COLUMN_ADDR1),
                            SafeGetFieldValue(data, COLUMN_ADDR2),
                            SafeGetFieldValue(data, COLUMN_CITY),
                            SafeGetFieldValue(data, COLUMN_STATE_CODE)) & "</TD>", 3)

        ' Close the row
        AddLine(html, "</TR>", 2)

        ' Start a new row
        AddLine(html, "<TR>", 2)

        ' Validation
        AddLine(html, "<TD class=""" & styClass & """ colspan=" & IIf(includeDnc, 3, 2) & ">" & TranslateMatchTypeOut(CStr(data(COLUMN_MATCH_CODE))) & "</TD>", 3)

        ' Close the row
        AddLine(html, "</TR>", 2)

        ' Write to the file
        writer.Write(html)
    End Sub

    ''' <summary>
    ''' The header follows AddDataRow's layout. The widths total 100% in both layouts:
    ''' 5+25+20+20+5+25 with DNC and 5+25+20+20+30 without.
    ''' </summary>
    Private Sub AddHeaderRow(ByVal writer As System.IO.StreamWriter, ByVal includeDnc As Boolean)
        Dim html As String = ""
        AddLine(html, "<TR>", 2)
        AddLine(html, "<TD class=""styDataHeader"" width=""5%"">Append?</TD>", 3)
        AddLine(html, "<TD class=""styDataHeader"" width=""25%"">Constituent Name</TD>", 3)
        AddLine(html, "<TD class=""styDataHeader"" width=""20%"">Original Number</TD>", 3)
        AddLine(html, "<TD class=""styDataHeader"" width=""20%"">Number Found</TD>", 3)
        If includeDnc Then
            AddLine(html, "<TD class=""styDataHeader"" width=""5%"">DNC?</TD>", 3)
            AddLine(html, "<TD class=""styDataHeader"" width=""25%"">Address</TD>", 3)
        Else
            AddLine(html, "<TD class=""styDataHeader"" width=""30%"">Address</TD>", 3)
        End If
        AddLine(html, "</TR>", 2)
        AddLine(html, "<TR>", 2)
        AddLine(html, "<TD class=""styDataHeader"" colspan=2>&nbsp;</TD>", 3)
        AddLine(html, "<TD class=""styDataHeader"" colspan=2 style=""text-align: left"">Validation</TD>", 3)
        ' This choice makes the second header row span 6 columns with DNC and 5 without, matching
        ' the first row.
        If includeDnc Then
            AddLine(html, "<TD class=""styDataHeader"" colspan=2>&nbsp;</TD>", 3)
        Else
            AddLine(html, "<TD class=""styDataHeader"">&nbsp;</TD>", 3)
        End If
        AddLine(html, "</TR>", 2)
        writer.Write(html)
    End Sub

    ''' <summary>
    ''' Adds one attribute holding the translated match type and phone status, plus a "Do Not Call"
    ''' attribute holding the number when dnc is set. It returns their texts joined by ", ". For
    ''' example, match code "D" with status "C" passes "New Phone Appended" and "Connected".
    ''' </summary>
    Private Function AddAttributes(ByVal attributes As BBInterfaces.IBBAttributesAPI, ByVal number As String, ByVal matchKind As MatchType, ByVal status As PhoneStatus, ByVal dnc As Boolean) As String
        Dim errors As String = AddAttribute(attributes, _attributeTypesId, TranslateMatchTypeOut(matchKind), TranslatePhoneStatusOut(status), True)
        If dnc Then
            errors &= ", " & AddAttribute(attributes, _attributeTypesId, "Do Not Call", number, False)
        End If

        Return errors
    End Function

    ''' <summary>
    ''' Parses "last,first,middle" into display order and needs at least three comma-separated
    ''' parts. For example, "Last,First,M" gives "First M. Last", because a one-letter middle name
    ''' gets a period. Input of ",," gives "&amp;nbsp;", so the HTML cell is not empty.
    ''' </summary>
    Private Function FormatName(ByVal raw As String) As String
        ' lastname, firstname, middlename
        Dim data As String() = Split(raw, ",")

        ' Add the first name
        Dim fullName As String = data(1)
        If data(2).Length > 0 Then

            ' Add the middle initial
            fullName += IIf(fullName.Length > 0, " ", "") + data(2) + IIf(data(2).Length = 1, ".", "")
        End If
        fullName += IIf(fullName.Length > 0, " ", "") + data(0)

        ' Just in case, if the name is blank
        If fullName.Length = 0 Then
            fullName = "&nbsp;"
        End If

        Return fullName
    End Function

    ''' <summary>
    ''' Uses column 1 when it has a value; otherwise it parses the comma-delimited name in column 0
    ''' with FormatName.
    ''' </summary>
    Private Function GetConstituentName(ByVal row As DataRow) As String
        ' We changed the format in Build 7.91.  In the previous builds, the file had only 1 column with a comma delimited value.
        ' In 7.91, there are two columns which we expect, and therefore check against.  If either of these occurs, assume the
        ' format hasn't been updated and attempt to parse out the name ourselves.
        If IsDBNull(row(1)) Then

            Return FormatName(row(0))
        Else

            ' This is the expected format
            Return row(1)
        End If

    End Function

    ''' <summary>
    ''' "B" and "J", in either case, mean do-not-call; every other code does not.
    ''' </summary>
    Private Function TranslateDoNotCall(ByVal value As String) As Boolean
        Select Case value.ToUpper
            Case "B", "J" : Return True
        End Select

        Return False
    End Function

    ''' <summary>
    ''' Case-insensitive mapping of the file's match codes. "A" and "B" are the only codes that
    ''' ImportRow_Old treats as a verified existing number.
    ''' </summary>
    Private Function TranslateMatchType(ByVal value As String) As MatchType
        Select Case value.ToUpper
            Case "A", "B" : Return MatchType.CurrentNumberVerified
            Case "C", "F" : Return MatchType.ExistingNumberUpdated
            Case "D" : Return MatchType.NewPhoneAppended
            Case "E" : Return MatchType.NewPrivateNumberFound
            Case "G" : Return MatchType.ExistingPrivateNumberUpdated
        End Select
    End Function

    ''' <summary>
    ''' Overload used for display, which translates the raw file code first.
    ''' </summary>
    Private Function TranslateMatchTypeOut(ByVal value As String) As String
        Dim translated As MatchType = TranslateMatchType(value)
        Return TranslateMatchTypeOut(translated)
    End Function

    ''' <summary>
    ''' Any match type not listed gives an empty string.
    ''' </summary>
    Private Function TranslateMatchTypeOut(ByVal value As MatchType) As String
        Select Case value
            Case MatchType.CurrentNumberVerified : Return "Current Number Verified"
            Case MatchType.ExistingNumberUpdated : Return "Existing Number Updated"
            Case MatchType.ExistingPrivateNumberUpdated : Return "Existing Number Found, but Private"
            Case MatchType.NewPhoneAppended : Return "New Phone Appended"
            Case MatchType.NewPrivateNumberFound : Return "New Number Found, but Private"
        End Select

        Return ""
    End Function

    ''' <summary>
    ''' Only "C" and "D" are recognised. All other codes, including the statuses "A" and "B" that
    ''' ParseResponseData can filter out, become Unknown.
    ''' </summary>
    Private Function TranslatePhoneStatus(ByVal value As String) As PhoneStatus
        Select Case value.ToUpper
            Case "C" : Return PhoneStatus.Connected
            Case "D" : Return PhoneStatus.Delisted
            Case Else : Return PhoneStatus.Unknown
        End Select
    End Function

    ''' <summary>
    ''' Any status not listed gives an empty string.
    ''' </summary>
    Private Function TranslatePhoneStatusOut(ByVal value As PhoneStatus) As String
        Select Case value
            Case PhoneStatus.Connected : Return "Connected"
            Case PhoneStatus.Delisted : Return "Delisted"
            Case PhoneStatus.Unknown : Return "Unknown"
        End Select

        Return ""
    End Function
#End Region

End Class   ' Class PhoneFinder

''' <summary>
''' Another service built on the same Service base, with abbreviation "WP" and service ID GarveRix.
''' Most members return empty strings, False or nothing, while SupportsCheckup returns True, and its
''' import, load and parse methods do no work.
''' </summary>
Friend Class GarveRix
    Inherits Service
    Public Sub New(ByVal sc As Eltelix.PIA.RE7.BBInterfaces.IBBSessionContext)
        MyBase.New(sc)
    End Sub
    Public Overrides ReadOnly Property Abbreviation() As String
        Get
            Return "WP"
        End Get
    End Property

    ''' <summary>
    ''' A getter with no Return yields the type's default, here False.
    ''' </summary>
    Protected Overrides ReadOnly Property ControlReportHasFootnotes() As Boolean
        Get

        End Get
    End Property

    Protected Overrides ReadOnly Property ControlReportValueHasType() As Boolean
        Get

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
    ''' With no Return, the getter yields 0 for every context.
    ''' </summary>
    Default Public Overrides ReadOnly Property HelpContextId(ByVal context As HelpContext) As Integer
        Get

        End Get
    End Property

    Public Overrides ReadOnly Property Id() As ServiceId
        Get
            Return ServiceId.GarveRix
        End Get
    End Property

    Protected Overrides Sub ImportRow(ByVal data As System.Data.DataRow, ByRef report As ControlReportValues, ByVal reportOnly As Boolean)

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
            Return 8
        End Get
    End Property

    Protected Overrides Sub LoadTable(ByVal writer As System.IO.StreamWriter, ByRef rowsAdded As Integer)

    End Sub

    Public Overrides ReadOnly Property MoreInfoUrl() As String
        Get
            Return ""
        End Get
    End Property

    Public Overrides ReadOnly Property Name() As String
        Get
            Return "GarveRix"
        End Get
    End Property

    ''' <summary>
    ''' Leaves data untouched and returns False, the default for a Boolean function with no Return.
    ''' </summary>
    Public Overrides Function ParseResponseData(ByVal file As String, ByRef data As System.Data.DataTable) As Boolean

    End Function

    Public Overrides ReadOnly Property ReportTitle() As String
        Get
            Return ""
        End Get
    End Property

    Protected Overrides Function RowId(ByVal data As System.Data.DataRow) As String
        Return ""
    End Function

    Public Overrides ReadOnly Property ShowDeceased() As Boolean
        Get
            Return False
        End Get
    End Property

    Public Overrides ReadOnly Property SupportsCheckup() As Boolean
        Get
            Return True
        End Get
    End Property

    Public Overrides ReadOnly Property Text() As String
        Get
            Return ""
        End Get
    End Property

    Public Overrides ReadOnly Property UpdateLinkText() As String
        Get
            Return ""
        End Get
    End Property
End Class
