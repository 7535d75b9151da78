' Implements an email-append service: it writes an opt-out email file to go with a request, reads
' the returned comma-delimited response through the Jet OLE DB text driver, renders the rows as an
' HTML table, and imports them into constituent address records as email phone entries. Values
' captured by GatherAuxiliaryRequestData are held in OptOutEmailFields and read back by
' AddAuxiliaryFilesToRequest. ParseResponseData fills a DataTable whose zero-based columns 11, 12
' and 13 (ADDRIMPID, EMAIL_FOUND, OPTOUT1 in the schema) drive LoadTable, RowId and ImportRow.
' PrepareToUpdateReDatabase registers the service name as an email phone type and stores the
' alternate type that ImportRow_Old falls back to when that name is already on an address.
Partial Friend Class EmailFinder
    Inherits Service

    Public Sub New(ByVal sc As Eltelix.PIA.RE7.BBInterfaces.IBBSessionContext)
        MyBase.New(sc)
    End Sub

    ''' <summary>
    ''' Writes the four opt-out fields set by GatherAuxiliaryRequestData into a fixed-name temp file
    ''' and appends its path to files; any failure while writing is rethrown afterwards, wrapped
    ''' with the original as inner exception.
    ''' </summary>
    Public Overrides Sub AddAuxiliaryFilesToRequest(ByRef files() As String)
        MyBase.AddAuxiliaryFilesToRequest(files)


        Dim t As Exception
        Dim fileLoc As String = ""
        Dim readmeStream As IO.FileStream = Nothing
        Dim readmeWriter As IO.StreamWriter = Nothing
        t = Nothing

        Try
            fileLoc = IO.Path.GetTempPath & "OptOutEmail.txt"

            ' FileMode.CreateNew fails if the file exists, so any earlier copy is removed first; a
            ' failed delete, such as when no file exists yet, is ignored.
            Try
                Kill(fileLoc)
            Catch ex As Exception
            End Try

            readmeStream = New IO.FileStream(fileLoc, IO.FileMode.CreateNew)
            readmeWriter = New IO.StreamWriter(readmeStream)
            readmeWriter.WriteLine("From: " & Me.OptOutEmailFields(OptOutEmailFieldConstants.OPT_OUT_EMAIL_fld_FROM))
            readmeWriter.WriteLine("Subject: " & Me.OptOutEmailFields(OptOutEmailFieldConstants.OPT_OUT_EMAIL_fld_SUBJECT))
            readmeWriter.WriteLine("Reply-To: " & Me.OptOutEmailFields(OptOutEmailFieldConstants.OPT_OUT_EMAIL_fld_REPLY_TO))
            readmeWriter.WriteLine("Message Body:")
            readmeWriter.WriteLine(Me.OptOutEmailFields(OptOutEmailFieldConstants.OPT_OUT_EMAIL_fld_MESSAGE_BODY))
        Catch ex As Exception
            t = ex
        Finally
            ' Writer is closed before the stream so buffered text is flushed to disk.
            If Not readmeWriter Is Nothing Then readmeWriter.Close()
            If Not readmeStream Is Nothing Then readmeStream.Close()
        End Try

        If t Is Nothing Then
            ' Grows the array by one slot: with 2 entries, Length is 2, ReDim Preserve files(2)
            ' gives indexes 0 to 2, and the path goes into index 2.
            Dim l As Long = files.Length
            ReDim Preserve files(l)
            files(l) = fileLoc
        Else
            Throw New Exception("Unable to create opt out email file:" & vbCrLf & t.Message, t)
        End If


    End Sub

    Public Overrides ReadOnly Property Abbreviation() As String
        Get
            Return "EF"
        End Get
    End Property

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
            Return "Value"
        End Get
    End Property

    Public Overrides ReadOnly Property ExpectedTimeToProcessText() As String
        Get
            Return "You can expect results within 4 weeks."
        End Get
    End Property

    ''' <summary>
    ''' Copies the form's email values into OptOutEmailFields, the only place in this class where
    ''' they are set before AddAuxiliaryFilesToRequest reads them.
    ''' </summary>
    Protected Overrides Sub GatherAuxiliaryRequestData(ByVal frm As ExportForm)
        MyBase.GatherAuxiliaryRequestData(frm)
        Me.OptOutEmailFields(OptOutEmailFieldConstants.OPT_OUT_EMAIL_fld_FROM) = frm.txtEmailFrom.Text
        Me.OptOutEmailFields(OptOutEmailFieldConstants.OPT_OUT_EMAIL_fld_REPLY_TO) = frm.txtEmailReplyTo.Text
        Me.OptOutEmailFields(OptOutEmailFieldConstants.OPT_OUT_EMAIL_fld_SUBJECT) = frm.txtEmailSubject.Text
        Me.OptOutEmailFields(OptOutEmailFieldConstants.OPT_OUT_EMAIL_fld_MESSAGE_BODY) = frm.OptOutEmailBody
    End Sub

    Public Overrides ReadOnly Property HelpContextId(ByVal context As Common.HelpContext) As Integer
        Get
            ' Any context not listed returns 0.
            Select Case context
                Case Common.HelpContext.CreateRequest
                    Return HCI_CREATE_REQUEST
                Case Common.HelpContext.IndividualAddresses
                    Return HCI_INDIVIDUAL_ADDRESSES
                Case Common.HelpContext.OrganizationAddresses
                    Return HCI_ORGANIZATION_ADDRESSES
                Case Common.HelpContext.RunReport
                    Return HCI_RUN_REPORT
                Case Common.HelpContext.UpdateDatabase
                    Return HCI_UPDATE_DATABASE
                Case Else
                    Return 0
            End Select
        End Get
    End Property

    Public Overrides ReadOnly Property Id() As Common.ServiceId
        Get
            Return Common.ServiceId.EmailFinder
        End Get
    End Property

    Protected Overrides Sub ImportRow(ByVal data As System.Data.DataRow, ByRef report As ControlReportValues, ByVal reportOnly As Boolean)

        ' Picks the import path by comparing the eVersion entry of _sc.VersionInfo with 794.
        If _sc.VersionInfo(Eltelix.PIA.RE7.BBInterfaces.BBVersionInfo.eVersion) < 794 Then
            ImportRow_Old(data, report, reportOnly)
        Else
            ImportRow_New(data, report, reportOnly)
        End If

    End Sub

    ''' <summary>
    ''' Builds a report entry for one response row, then, unless reportOnly, adds the found email as
    ''' a phone on the matching address and sets the record's no-email flag for opted-out rows.
    ''' </summary>
    Private Sub ImportRow_Old(ByVal data As System.Data.DataRow, ByRef report As ControlReportValues, ByVal reportOnly As Boolean)

        Const OFX_EMAIL_PHONE_TYPE As Eltelix.PIA.RE7.BBInterfaces.EST_PhoneType = Eltelix.PIA.RE7.BBInterfaces.EST_PhoneType.EST_PhoneType_Email

        ' Column 12 is the found email and column 13 the opt-out marker; any non-null opt-out
        ' value counts as opted out.
        Dim importid As String = SafeGetFieldValue(data, 12)
        Dim sample As String = importid
        Dim addrImpId As String
        Dim optOut As Boolean = Not IsDBNull(data(13))

        If optOut Then
            If sample.Length > 0 Then sample = sample & ", Do not contact, "
            sample = sample & "Requests no email"
        End If

        report = New ControlReportValues(GetConstituentName(data), sample)
        ' Column 11 is the address import id, the same key RowId returns.
        addrImpId = CStr(data(11))

        Dim addrId As String
        Dim record As Eltelix.PIA.RE7.ConstitData.CRecord
        Dim address As Eltelix.PIA.RE7.ConstitData.CConstitAddress
        Dim phone As Eltelix.PIA.RE7.ConstitData.CConstitAddressPhone
        Dim icid As Integer
        Dim numbr As String
        Dim t As Exception

        addrId = ""
        record = Nothing
        address = Nothing
        phone = Nothing
        icid = 0
        numbr = ""
        t = Nothing

        Try

            'Reference GF update
            record = GetReDataObjects(addrImpId, addrId)
            ' Val then CInt turns a non-numeric constituent id into 0; icid stays 0 if the lookup
            ' fails, and that is the value passed in the wrapped exception.
            icid = CInt(Val(record.Fields(Eltelix.PIA.RE7.BBInterfaces.ERECORDSFields.ERECORDSFields_ConstitID)))
            address = record.Addresses(addrId)

            If address.Phones.Count > 0 Then

                Dim e As IEnumerator
                Dim ptype As Eltelix.PIA.RE7.BBInterfaces.EST_PhoneType
                Dim pformat As Eltelix.PIA.RE7.BBInterfaces.EST_PhoneFormat

                Try
                    e = address.Phones.GetEnumerator
                    ' Stops at the first phone whose type maps to email, so only one existing
                    ' email is reported even if the address has several.
                    Do While e.MoveNext
                        phone = CType(e.Current, Eltelix.PIA.RE7.ConstitData.CConstitAddressPhone)
                        Me._cts.GetPhoneTypeAndFormat(CStr(phone.Fields(Eltelix.PIA.RE7.ConstitData.ECONSTIT_ADDRESS_PHONEFields.CONSTIT_ADDRESS_PHONEFields_TYPE)), ptype, pformat)
                        If ptype = OFX_EMAIL_PHONE_TYPE Then
                            numbr = CStr(phone.Fields(Eltelix.PIA.RE7.ConstitData.ECONSTIT_ADDRESS_PHONEFields.CONSTIT_ADDRESS_PHONEFields_NUMBER))
                            If Not Val(phone.Fields(Eltelix.PIA.RE7.ConstitData.ECONSTIT_ADDRESS_PHONEFields.CONSTIT_ADDRESS_PHONEFields_DoNot_Contact_Flag)) = 0 Then
                                numbr = numbr & ", Do not contact"
                            End If
                            Exit Do
                        End If
                        ' Non-email phones are released as the loop passes them; the matched phone
                        ' stays referenced after Exit Do and is released in the Finally block.
                        System.Runtime.InteropServices.Marshal.ReleaseComObject(phone)
                        phone = Nothing
                    Loop
                Finally
                    If TypeOf (e) Is IDisposable Then CType(e, IDisposable).Dispose()
                End Try

            End If

            If Not Val(record.Fields(Eltelix.PIA.RE7.BBInterfaces.ERECORDSFields.ERECORDSFields_No_Email_Flag)) = 0 Then
                If numbr.Length > 0 Then numbr = numbr & ", "
                numbr = numbr & "Requests no email"
            End If

            report.SetValues(icid, _
                             CStr(record.Fields(Eltelix.PIA.RE7.BBInterfaces.ERECORDSFields.ERECORDSFields_Record_Type)), _
                             CStr(record.Fields(Eltelix.PIA.RE7.BBInterfaces.ERECORDSFields.ERECORDSFields_Ramaining_Name)), _
                             numbr, _
                             sample)

            ' A row with a found email is an Append; a row that only carries an opt-out is an
            ' Update and adds no phone.
            If importid.Length > 0 Then
                report.Change = "Append"
                ' Tries the service's own phone type first, then the alternate type from the
                ' update parameters; if neither can be added, the row fails with a message naming
                ' the types already present.
                If Not Me.AlreadyOnAddress(address, Me.Name) Then
                    Me.AddPhoneToAddress(address, Me.Name, importid, optOut)
                ElseIf _alternateEmailType.Length > 0 AndAlso Not Me.AlreadyOnAddress(address, _alternateEmailType) Then
                    Me.AddPhoneToAddress(address, _alternateEmailType, importid, optOut)
                Else
                    If _alternateEmailType.Length = 0 Then
                        Throw New ImportRowException("A phone type of """ & Me.Name & """ is already present on this address", addrImpId, icid)
                    Else
                        Throw New ImportRowException("Phone types of """ & Me.Name & """ and """ & _alternateEmailType & """ are already present on this address", addrImpId, icid)
                    End If
                End If
            Else
                report.Change = "Update"
            End If

            If optOut Then
                record.Fields(Eltelix.PIA.RE7.BBInterfaces.ERECORDSFields.ERECORDSFields_No_Email_Flag) = Eltelix.PIA.RE7.BBInterfaces.bbTF.TF_TRUE
            End If

            ' reportOnly checks the changes without saving them.
            If reportOnly Then
                record.Validate()
            Else
                record.Save()
            End If

        Catch ex As Exception
            t = ex
        Finally
            ' COM objects are released from the innermost out, phone, then address, then record,
            ' and the record is closed down before release.
            If Not phone Is Nothing Then
                System.Runtime.InteropServices.Marshal.ReleaseComObject(phone)
                phone = Nothing
            End If
            If Not address Is Nothing Then
                System.Runtime.InteropServices.Marshal.ReleaseComObject(address)
                address = Nothing
            End If
            If Not record Is Nothing Then
                record.CloseDown()
                System.Runtime.InteropServices.Marshal.ReleaseComObject(record)
                record = Nothing
            End If

            ' Rethrown only after cleanup; an ImportRowException passes through as is, any other
            ' error is wrapped with the address import id and constituent id.
            If Not t Is Nothing Then
                If TypeOf (t) Is ImportRowException Then
                    Throw t
                Else
                    Throw New ImportRowException(t.Message, t, addrImpId, icid)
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
            Return False
        End Get
    End Property

    Public Overrides ReadOnly Property KeyIndicatorMask() As Integer
        Get
            Return 8
        End Get
    End Property

    ''' <summary>
    ''' Writes the header row, then one HTML row per response row numbered from 1, and returns the
    ''' count in rowsAdded.
    ''' </summary>
    Protected Overrides Sub LoadTable(ByVal writer As System.IO.StreamWriter, ByRef rowsAdded As Integer)

        AddHeaderRow(writer)

        Dim row As DataRow
        Dim n As Integer = 0
        For Each row In Me.CurrentRequest.Response.Data.Rows

            n = n + 1
            AddDataRow(row, writer, n)
            ' Every 50 rows the message queue is pumped so the window stays responsive during long
            ' tables.
            If n Mod 50 = 0 Then Application.DoEvents()
        Next

        rowsAdded = n
    End Sub

    Public Overrides ReadOnly Property MoreInfoUrl() As String
        Get
            Return "http://www.fabrikam.example/services/des.aspx#emailappend"
        End Get
    End Property

    Public Overrides ReadOnly Property Name() As String
        Get
            ' The translated service name is also the phone type added to addresses and checked
            ' for duplicates on import, so changing the translation changes which phones count as
            ' this service's.
            Return TranslateServiceId(Common.ServiceId.EmailFinder)
        End Get
    End Property

    ''' <summary>
    ''' Copies the response file over a temp file, describes it with schema.ini, reads the
    ''' header-derived column names, then fills data with only the rows that have an address import
    ''' id and either a found email or an opt-out marker.
    ''' </summary>
    Public Overrides Function ParseResponseData(ByVal file As String, ByRef data As System.Data.DataTable) As Boolean
        Dim a As OleDb.OleDbDataAdapter
        Dim c As OleDb.OleDbCommand
        Dim d As OleDb.OleDbConnection = Nothing
        Dim t As Exception
        ' GetTempFileName creates an empty file whose name becomes the table name for the text
        ' driver.
        Dim schemaLoc As String = IO.Path.GetTempFileName()
        t = Nothing

        c = Nothing
        a = Nothing

        Try

            CreateSchemaFile(schemaLoc)

            data.Clear()

            ' The response overwrites the temp file so it gets the name schema.ini was written
            ' for.
            FileCopy(file, schemaLoc)


            ' The text driver takes the folder as the data source and treats each file in it as a
            ' table; HDR=Yes reads column names from the first line.
            d = New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & IO.Path.GetDirectoryName(schemaLoc) & ";Extended Properties='text;HDR=Yes;FMT=CommaDelimited'")


            d.Open()

            c = New OleDb.OleDbCommand("SELECT * FROM " & IO.Path.GetFileName(schemaLoc), d)


            a = New OleDb.OleDbDataAdapter(c)

            ' Loads only column definitions, so the filtered query below can refer to columns 11
            ' to 13 by their header names.
            a.FillSchema(data, System.Data.SchemaType.Mapped)

            c.Dispose()

            Dim s As String

            ' For example a row with ADDRIMPID set, no email and an opt-out marker is kept, while
            ' a row with neither email nor opt-out is dropped.
            s = _
                "SELECT * FROM " & IO.Path.GetFileName(schemaLoc) & " WHERE [" & data.Columns(11).ColumnName & "] IS NOT NULL AND ([" & _
                data.Columns(12).ColumnName & "] IS NOT NULL OR [" & _
                data.Columns(13).ColumnName & "] IS NOT NULL)"

            c = New OleDb.OleDbCommand(s, d)

            a.SelectCommand = c

            a.Fill(data)

        Catch ex As Exception
            t = ex
        Finally
            If Not a Is Nothing Then a.Dispose()
            If Not c Is Nothing Then c.Dispose()
            If Not d Is Nothing Then
                d.Close()
                d.Dispose()
            End If
            Try
                Kill(schemaLoc)
            Catch ex As Exception
            End Try
            ' The first error is rethrown only after the adapter, command and connection are
            ' disposed and the temp file is deleted.
            If Not t Is Nothing Then Throw t
        End Try

    End Function

    ''' <summary>
    ''' Writes schema.ini beside the data file so the Jet text driver reads every column as text;
    ''' any existing schema.ini is deleted first so the file is written fresh.
    ''' </summary>
    Private Sub CreateSchemaFile(ByVal fileLoc As String)
        Dim schemaName As String = IO.Path.GetDirectoryName(fileLoc) & "/schema.ini"
        If System.IO.File.Exists(schemaName) = True Then
            System.IO.File.Delete(schemaName)
        End If
        Dim schemaFile As IO.FileStream = Nothing
        Dim readmeWriter As IO.StreamWriter = IO.File.CreateText(schemaName)
        ' Columns are numbered from 1 here, so Col12, Col13 and Col14 are the zero-based indexes
        ' 11, 12 and 13 used elsewhere in the class.
        Dim xmlDoc As String = New Xml.Linq.XCData("[{0}] """ & vbLf &
    "        ColNameHeader = True" & vbLf &
    "        Format = CSVDelimited" & vbLf &
    "        DateTimeFormat = dd - MMM - yyyy" & vbLf &
    "Col1=ID Text Width 100 " & vbLf &
    "Col2=FIRST Text Width 100 " & vbLf &
    "Col3=MIDDLE Text Width 100 " & vbLf &
    "Col4=LAST Text Width 100 " & vbLf &
    "Col5=IMPORTID Text Width 100" & vbLf &
    "Col6=ADDRESS1 Text Width 150 " & vbLf &
    "Col7=ADDRESS2 Text Width 150 " & vbLf &
    "Col8=CITY Text Width 100 " & vbLf &
    "Col9=STATE Text Width 100 " & vbLf &
    "Col10=STATECODE Text Width 100" & vbLf &
    "Col11=ZIP Text Width 100" & vbLf &
    "Col12=ADDRIMPID Text Width 100 " & vbLf &
    "Col13=EMAIL_FOUND Text Width 100 " & vbLf &
    "Col14=OPTOUT1 Text Width 100 ").Value

        ' {0} becomes the data file's name, which must match the section name for the driver to
        ' apply these settings.
        Dim fileContents As String = String.Format(xmlDoc, IO.Path.GetFileName(fileLoc))
        readmeWriter.Write(fileContents)
        readmeWriter.Flush()
        readmeWriter.Close()
    End Sub

    Public Overrides ReadOnly Property ReportTitle() As String
        Get
            Return "Updated Email Report"
        End Get
    End Property

    Protected Overrides Function RowId(ByVal data As System.Data.DataRow) As String
        ' The address import id is the row key, also used for the selection checkbox in AddDataRow
        ' and as the lookup key in ImportRow_Old.
        Return CStr(data(11))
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
            Return "Many of the older records in your database may not contain email addresses, and it can be hard to keep up with changes to the email addresses you do have. Fabrikam provides the solution with the new EmailFinder service.  "
        End Get
    End Property

    Public Overrides ReadOnly Property UpdateLinkText() As String
        Get
            Return "Update Email Addresses"
        End Get
    End Property

    Protected Overrides Sub PrepareToRunUpdateReport()
        MyBase.PrepareToRunUpdateReport()
        AddPhoneType(Me.Name, Eltelix.PIA.RE7.BBInterfaces.EST_PhoneType.EST_PhoneType_Email)
    End Sub

    Protected Overrides Sub PrepareToUpdateReDatabase(ByVal parameters As UpdateParametersForm)
        MyBase.PrepareToUpdateReDatabase(parameters)
        AddPhoneType(Me.Name, Eltelix.PIA.RE7.BBInterfaces.EST_PhoneType.EST_PhoneType_Email)
        ' Stored for ImportRow_Old, which uses it only when the service's own phone type is
        ' already on an address; an empty value disables the fallback.
        _alternateEmailType = parameters.AlternatePhoneEmailType
    End Sub

    Public Overrides Sub ReleaseUnmanagedResources()
        MyBase.ReleaseUnmanagedResources()
    End Sub

    ''' <summary>
    ''' Tab-delimited header; its order fixes the field order WriteExportRow must follow.
    ''' </summary>
    Public Overrides Sub WriteExportHeader(ByVal writer As System.IO.StreamWriter)
        Dim a() As String = {"HPC_ID", "FIRST_NAME", "MIDDLE_NAME", "LAST_NAME", "R_STRT1", "R_STRT2", "R_STRT3", "R_CITY", "R_STATE", "R_ZIP"}
        writer.WriteLine(DelimitedValues(vbTab, a))
    End Sub

    Public Overrides Sub WriteExportRow(ByVal reader As System.Data.OleDb.OleDbDataReader, ByVal writer As System.IO.StreamWriter)
        ' Reader ordinals are listed in header order, not column order, so each position pairs
        ' with the header name at the same position; tabs inside values become spaces so they
        ' cannot split a field.
        Dim a() As String = {SafeGetString(reader, 14).Replace(vbTab, " "), _
                             SafeGetString(reader, 6).Replace(vbTab, " "), _
                             SafeGetString(reader, 7).Replace(vbTab, " "), _
                             SafeGetString(reader, 5).Replace(vbTab, " "), _
                             SafeGetString(reader, 15).Replace(vbTab, " "), _
                             SafeGetString(reader, 16).Replace(vbTab, " "), _
                             SafeGetString(reader, 17).Replace(vbTab, " "), _
                             SafeGetString(reader, 20).Replace(vbTab, " "), _
                             SafeGetString(reader, 21).Replace(vbTab, " "), _
                             SafeGetString(reader, 22).Replace(vbTab, " ")}
        writer.WriteLine(StripGack(DelimitedValues(vbTab, a)))
    End Sub

    Private Sub AddDataRow(ByVal data As DataRow, ByVal writer As IO.StreamWriter, ByVal index As Integer)
        ' Rows alternate styles by index: row 1 uses styData, row 2 styDataShaded.
        Dim rowCss As String = IIf((index Mod 2) = 0, "styDataShaded", "styData")
        Dim line As String

        line = ""
        AddLine(line, "<TR>", 2)
        AddLine(line, "<TD class=""" & rowCss & """ align=center style=""text-align: center; vertical-align: top"">" & m_update.SelectionCheckbox(index, CStr(data(11))) & "</TD>", 3)
        AddLine(line, "<TD class=""" & rowCss & """>" & GetConstituentName(data, True) & "</TD>", 3)

        Dim address As String
        ' ADDRESS2 (column 6) goes under ADDRESS1 (column 5) with a line break only when it is
        ' non-empty; every part is HTML-encoded before being placed in markup.
        address = System.Net.WebUtility.HtmlEncode(SafeGetFieldValue(data, 6))
        If address.Length > 0 Then
            address = System.Net.WebUtility.HtmlEncode(SafeGetFieldValue(data, 5)) + "<BR>" + address
        Else
            address = System.Net.WebUtility.HtmlEncode(SafeGetFieldValue(data, 5))
        End If

        'Reference GF update
        AddLine(line, "<TD class=""" & rowCss & """>" & FormatAddressForHtml(address, System.Net.WebUtility.HtmlEncode(SafeGetFieldValue(data, 7)), System.Net.WebUtility.HtmlEncode(SafeGetFieldValue(data, 9)), System.Net.WebUtility.HtmlEncode(SafeGetFieldValue(data, 10))) & "</TD>", 3)
        AddLine(line, "<TD class=""" & rowCss & """>" & SafeGetFieldValueForHtml(data, 12) & "</TD>", 3)
        'Reference GF update
        AddLine(line, "<TD class=""" & rowCss & """>" & IIf(Not IsDBNull(data(13)), "Yes", "No") & "</TD>", 3)
        AddLine(line, "</TR>", 2)
        writer.Write(line)
    End Sub

    ''' <summary>
    ''' Cell order and count here must match the cells written by AddDataRow.
    ''' </summary>
    Private Sub AddHeaderRow(ByVal writer As IO.StreamWriter)
        Dim line As String

        'Reference GF update
        line = ""
        AddLine(line, "<TR>", 2)
        AddLine(line, "<TD class=""styDataHeader"" width=""5%"">" & "Append?" & "</TD>", 3)
        AddLine(line, "<TD class=""styDataHeader"" width=""20%"">" & "Constituent Name" & "</TD>", 3)
        AddLine(line, "<TD class=""styDataHeader"" width=""30%"">" & "Address" & "</TD>", 3)
        AddLine(line, "<TD class=""styDataHeader"" width=""25%"">" & "Email Address" & "</TD>", 3)
        'Reference GF 63268 
        AddLine(line, "<TD class=""styDataHeader"" width=""10%"">" & "Opted Out?" & "</TD>", 3)
        AddLine(line, "</TR>", 2)
        writer.Write(line)
    End Sub

    ''' <summary>
    ''' Joins first, middle and last name (columns 1 to 3) with single spaces, skipping nulls: a
    ''' null middle name gives "Ann Lee".
    ''' </summary>
    Private Function GetConstituentName(ByVal row As DataRow, Optional ByVal forHTML As Boolean = False) As String
        GetConstituentName = ""
        If Not IsDBNull(row(1)) Then GetConstituentName = CStr(row(1))
        If Not IsDBNull(row(2)) Then
            GetConstituentName = GetConstituentName & IIf(GetConstituentName.Length > 0, " ", "") & row(2)
        End If
        If Not IsDBNull(row(3)) Then
            GetConstituentName = GetConstituentName & IIf(GetConstituentName.Length > 0, " ", "") & row(3)
        End If
        ' For HTML an empty name becomes a non-breaking space so the cell still renders; other
        ' names are encoded.
        If forHTML Then
            If GetConstituentName.Length = 0 Then
                GetConstituentName = "&nbsp;"
            Else
                GetConstituentName = System.Net.WebUtility.HtmlEncode(GetConstituentName)
            End If
        End If
    End Function

#Region " Opt Out email routines "


    ''' <summary>
    ''' Members take the values 0 to 3 and are used directly as array indexes by OptOutEmailFields.
    ''' </summary>
    Public Enum OptOutEmailFieldConstants
        OPT_OUT_EMAIL_fld_FROM
        OPT_OUT_EMAIL_fld_SUBJECT
        OPT_OUT_EMAIL_fld_REPLY_TO
        OPT_OUT_EMAIL_fld_MESSAGE_BODY
    End Enum


    ' Increased from 2 to 3 for new FROM field
    ''' <summary>
    ''' The backing array holds one slot per enum value, indexes 0 to 3. A new field needs both
    ''' a new member and a larger array.
    ''' </summary>
    Private Property OptOutEmailFields(ByVal field As OptOutEmailFieldConstants) As String
        Get
            Return _optOutEmailFields(field)
        End Get
        Set(ByVal Value As String)
            _optOutEmailFields(field) = Value
        End Set
    End Property

#End Region

End Class
