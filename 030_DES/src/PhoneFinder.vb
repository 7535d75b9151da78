' Turns a phone-append service's comma-delimited response into an HTML review table and, on
' import, into phone and attribute changes on constituent records. ParseResponseData reads the
' file into a DataTable through the Jet text driver and keeps only rows with a key and a usable
' found number. LoadTable then writes each kept row as a two-line HTML entry with a selection
' checkbox. One of the two Prepare methods must run before ImportRow, since they register the
' phone type and the attribute type whose id AddAttributes writes under. GarveRix gives a second
' service its identity and flags through the same Service base.
Imports System.Data.OleDb
Imports System.IO
Imports Eltelix.PIA.RE7
Imports Eltelix.PIA.RE7.BBInterfaces
Imports Eltelix.PIA.RE7.ConstitData


Partial Friend Class PhoneFinder
  Inherits Service

#Region " Constants "

#End Region

#Region " Constructors "

  Public Sub New(ByVal sc As IBBSessionContext)
    MyBase.New(sc)
  End Sub

#End Region

#Region " Constant Abbreviation get "

#End Region

#Region " Booleans get controls on the Import Control Report page "

#End Region

#Region " Public Functions and Subs do the actual work "

#End Region

#Region " Private functions as helpers "

#End Region

#Region " Implementation "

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

  Protected Overrides Sub ImportRow(ByVal data As System.Data.DataRow, ByRef report As Service.ControlReportValues, ByVal reportOnly As Boolean)
    ' Version info below 794 takes the older path. The same threshold picks the attribute record
    ' type in both Prepare methods, so all three checks must stay in step.
    If _sc.VersionInfo(CType(1, BBVersionInfo)) < 794 Then
      ImportRow_Old(data, report, reportOnly)
      Exit Sub
    End If

    ImportRow_New(data, report, reportOnly)

  End Sub

  ''' <summary>
  ''' Each row records the phone the service found and flags or appends it on the matching address
  ''' of the constituent. Column use: 7 key, 6 original number, 9 found number, 10 match code, 12
  ''' phone status, 13 do-not-call code.
  ''' </summary>
  Private Sub ImportRow_Old(ByVal data As System.Data.DataRow, ByRef report As Service.ControlReportValues, ByVal reportOnly As Boolean)
    Dim phone As String = _ff.FormatPhone(data.Item(9), CType(3, EST_PhoneFormat))

    ' The report is built before the Try, so a row that later fails still carries its name and
    ' found phone.
    report = New ControlReportValues(GetConstituentName(data), phone)
    Dim key As String = data.Item(7)
    Dim dataCard As String = ""
    Dim rec As ConstitData.CRecord = Nothing
    Dim addRec As ConstitData.CConstitAddress = Nothing
    Dim phoneRec As ConstitData.CConstitAddressPhone = Nothing
    Dim constitId As Integer = 0
    Dim ex As Exception = Nothing
    Dim footnotes As String
    Try
      Dim rowMatchType As MatchType = TranslateMatchType(data.Item(10))
      Dim rePhone As String = _ff.FormatPhone(Common.SafeGetFieldValue(data, 6), CType(3, EST_PhoneFormat))
      Dim rowPhoneStatus As PhoneFinder.PhoneStatus = TranslatePhoneStatus(data.Item(12))
      Dim doNotCall As Boolean = False
      ' A null do-not-call column counts as not flagged rather than reaching TranslateDoNotCall.
      If Not IsDBNull(data.Item(13)) Then doNotCall = TranslateDoNotCall(data.Item(13))

      'Get the Eltelix data.
      rec = GetReDataObjects(key, dataCard)
      ' If anything fails before this line, constitId is still 0 and the ImportRowException
      ' carries 0. Val also yields 0 for a non-numeric id.
      constitId = Val(rec.Fields(ERECORDSFields.EServ_Recordid_14))
      report.SetValues(constitId, rec.Fields(ERECORDSFields.EServ_Strsort_59), rec.Fields(ERECORDSFields.EServ_Namece_5), rePhone, phone)
      addRec = rec.Addresses.Item(dataCard)

      'Is our phone already in the phone list?
      If rePhone.Length > 0 AndAlso addRec.Phones.Count > 0 Then
        ' Both sides go through the same phone format, so the same digits with different
        ' punctuation still match. The loop stops at the first match, keeping it in phoneRec for
        ' the Finally block, and releases every non-matching item on its way.
        For Each item As ConstitData.CConstitAddressPhone In addRec.Phones
          If _ff.FormatPhone(item.Fields(ECONSTIT_ADDRESS_PHONEFields.CONSTIT_ADDRESS_PHONES_fld_NUM), CType(3, EST_PhoneFormat)) = rePhone Then
            phoneRec = item
            report.ValueType = phoneRec.Fields(CType(6, ECONSTIT_ADDRESS_PHONEFields))
          End If
          If Not phoneRec Is Nothing Then Exit For
          Marshal.ReleaseComObject(item)
        Next item
      End If

      If rowMatchType = MatchType.CurrentNumberVerified Then
        ' And binds tighter than AndAlso, so a null phoneRec ends the test before its field is
        ' read. The field cast from 13 is set true only when it currently reads 0; otherwise
        ' nothing changes.
        If doNotCall And Not phoneRec Is Nothing AndAlso Val(phoneRec.Fields(CType(13, ECONSTIT_ADDRESS_PHONEFields))) = 0 Then
          report.Change = "Update"
          phoneRec.Fields(CType(13, ECONSTIT_ADDRESS_PHONEFields)) = bbTF.bbTrue
        Else
          report.Change = "None"
        End If
        ' A verified number's attributes quote the original number, while the append branch quotes
        ' the found one.
        footnotes = AddAttributes(addRec.Attributes, rePhone, rowMatchType, rowPhoneStatus, doNotCall)
      Else
        report.Change = "Append"
        ' The append goes under a phone type named after the service. The alternate type is tried
        ' only if one was configured. Example: if a "PhoneFinder" phone already exists and no
        ' alternate is set, the row throws the single-type message.
        If Not AlreadyOnAddress(addRec, Name) Then
          AddPhoneToAddress(addRec, Name, phone, doNotCall)
        ElseIf _alternatePhoneType.Length > 0 AndAlso Not AlreadyOnAddress(addRec, _alternatePhoneType) Then
          AddPhoneToAddress(addRec, _alternatePhoneType, phone, doNotCall)
        Else
          If _alternatePhoneType.Length = 0 Then
            Throw New Common.ImportRowException("A phone type of """ & Name & """ is already present on this address", key, constitId)
          Else
            Throw New Common.ImportRowException("Phone types of """ & Name & """ and """ & _alternatePhoneType & """ are already present on this address", key, constitId)
          End If
        End If
        footnotes = AddAttributes(addRec.Attributes, phone, rowMatchType, rowPhoneStatus, doNotCall)
      End If

      ' A report-only run validates the changed record without saving it, so the control report
      ' can flag rows that would fail.
      If reportOnly Then
        rec.Validate()
      Else
        rec.Save()
      End If
      report.Footnotes = footnotes
    Catch newEx As Exception
      ex = newEx
    Finally
      ' Children are released before the record, and CloseDown runs before the record's own
      ' release.
      If Not phoneRec Is Nothing Then
        Marshal.ReleaseComObject(phoneRec)
        phoneRec = Nothing
      End If

      If Not addRec Is Nothing Then
        Marshal.ReleaseComObject(addRec)
        addRec = Nothing
      End If

      If Not rec Is Nothing Then
        rec.CloseDown()
        Marshal.ReleaseComObject(rec)
        rec = Nothing
      End If

      If Not ex Is Nothing Then
        ' ImportRowExceptions pass through unchanged. Any other error is wrapped with the row key
        ' and constituent id so the caller can report it.
        If TypeOf (ex) Is Common.ImportRowException Then
          Throw ex
        Else
          Throw New Common.ImportRowException(ex.Message, ex, key, constitId)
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

  Public Overrides ReadOnly Property Id() As Common.ServiceId
    Get
      Return Common.ServiceId.PhoneFinder
    End Get
  End Property

  Default Public Overrides ReadOnly Property HelpContextId(ByVal context As Common.HelpContext) As Integer
    Get
      ' Contexts not listed get 0.
      Select Case context
        Case Common.HelpContext.CreateRequest
          Return HCI_CREATE_REQUEST
        Case Common.HelpContext.IndividualAddressSelection
          Return HCI_INDIVIDUAL_ADDRESSES
        Case Common.HelpContext.OrganizationAddressSelection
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

  Public Overrides ReadOnly Property KeyIndicatorMask() As Integer
    Get
      Return KIMASK_BOTH
    End Get
  End Property

  Protected Overrides Sub LoadTable(ByVal writer As StreamWriter, ByRef rowsAdded As Integer)
    ' RequestParameters writes the flag; for example "VERIFY=NO,DONOTCALL=YES" adds the DNC column
    ' to the header and to every data row.
    Dim includeDnc As Boolean = CurrentRequest.Parameters.IndexOf("DONOTCALL=YES") >= 0
    AddHeaderRow(writer, includeDnc)
    Dim count As Integer = 0
    For Each row As DataRow In CurrentRequest.Response.Data.Rows
      count += 1
      ' The running count is both the row index for shading and checkboxes and the total handed
      ' back through rowsAdded.
      AddDataRow(row, writer, count, includeDnc)
      ' Yields to the message loop every 50 rows so the UI keeps responding on large responses.
      If count Mod 50 = 0 Then Application.DoEvents()
    Next row
    rowsAdded = count
  End Sub

  Public Overrides ReadOnly Property MoreInfoUrl() As String
    Get
      Return "http://www.eltelix.com/services/des.aspx#phoneappend"
    End Get
  End Property

  Public Overrides ReadOnly Property Name() As String
    Get
      Return "PhoneFinder"
    End Get
  End Property

  Public Overrides Function ParseResponseData(ByVal file As String, ByRef data As System.Data.DataTable) As Boolean
    ' VERIFY=YES keeps rows whose status code is A or B, which the query below otherwise drops.
    Dim includeInvalidNumbers As Boolean = CurrentRequest.Parameters.IndexOf("VERIFY=YES") >= 0

    Dim conn As OleDbConnection = Nothing
    Dim command As OleDbCommand = Nothing
    Dim adapter As OleDbDataAdapter = Nothing
    ' The response is copied to a temp file and queried there, so the original file is never
    ' opened by the driver; the copy is deleted in Finally.
    Dim tempFile As String = Path.GetTempFileName()
    Dim ex As Exception = Nothing

    Try
      data.Clear()
      FileCopy(file, tempFile)
      ' The Jet text driver treats the directory as the database and each file in it as a table;
      ' HDR=Yes takes column names from the first line.
      conn = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Path.GetDirectoryName(tempFile) & ";" & "Extended Properties='text;HDR=Yes;FMT=CommaDelimited'")
      conn.Open()

      command = New OleDbCommand("SELECT * FROM " & Path.GetFileName(tempFile), conn)
      adapter = New OleDbDataAdapter(command)
      ' Only the schema is loaded first, because the filter below refers to columns by position
      ' and needs their real header names.
      adapter.FillSchema(data, SchemaType.Mapped)

      command.Dispose()

      'Time to read the data
      Dim sql As String = "SELECT * FROM " & Path.GetFileName(tempFile) & _
        " WHERE " & _
        "[" & data.Columns(7).ColumnName & "] IS NOT NULL AND " & _
        "LEN([" & data.Columns(9).ColumnName & "]) > 7 "
      ' Rows need a non-null key and a found number longer than 7 characters. For example,
      ' "5551234" (7) is dropped and "6155551234" (10) is kept.
      If Not includeInvalidNumbers Then
        sql = sql & "AND [" & data.Columns(12).ColumnName & "] NOT IN ('A', 'B')"
      End If
      command = New OleDbCommand(sql, conn)
      adapter.SelectCommand = command
      adapter.Fill(data)
    Catch newEx As Exception
      ex = newEx
    Finally
      If Not adapter Is Nothing Then adapter.Dispose()
      If Not command Is Nothing Then command.Dispose()
      If Not conn Is Nothing Then
        conn.Close()
        conn.Dispose()
      End If
      ' A failed delete only leaves a stray temp file, so it must not hide the main result or
      ' error.
      Try
        Kill(tempFile)
      Catch catchEx As Exception
        'do nothing.  we have a stale temp file, but we should move on.
      End Try

      ' Any error from the read is raised again only after the connection and temp file have been
      ' cleaned up.
      If Not ex Is Nothing Then Throw ex
    End Try
  End Function

  Protected Overrides Sub PrepareToRunUpdateReport()
    MyBase.PrepareToRunUpdateReport()

    'Add a phone type to hold the updates
    AddPhoneType(Name, CType(1, EST_PhoneType))

    'Add the attribute type.
    If _sc.VersionInfo(CType(1, BBVersionInfo)) < 794 Then
      ' This must run before ImportRow, because AddAttributes writes every attribute under
      ' _attributeTypesId.
      _attributeTypesId = AddAttributeType(CType(12, bbAttributeRecordTypes))
    Else
      _attributeTypesId = AddAttributeType(CType(1, bbAttributeRecordTypes))
    End If
  End Sub

  Protected Overrides Sub PrepareToUpdateReDatabase(ByVal parameters As UpdateParametersForm)
    MyBase.PrepareToUpdateReDatabase(parameters)

    'Add a phone type to hold the updates
    AddPhoneType(Name, CType(1, EST_PhoneType))

    'Add the attribute type.
    If _sc.VersionInfo(CType(1, BBVersionInfo)) < 794 Then
      _attributeTypesId = AddAttributeType(CType(12, bbAttributeRecordTypes))
    Else
      _attributeTypesId = AddAttributeType(CType(1, bbAttributeRecordTypes))
    End If

    'Set the alternate phone type
    _alternatePhoneType = parameters.AlternatePhoneEmailType
  End Sub

  Protected Overrides Function RequestParameters(ByVal form As ExportForm) As String
    ' Produces for example "VERIFY=YES,DONOTCALL=NO". LoadTable, ParseResponseData and
    ' UploadAuxiliaryInformation search this string for the YES forms.
    Return "VERIFY=" & IIf(form.chkPhoneFinder_Verify.Checked, "YES,", "NO,") & "DONOTCALL=" & IIf(form.chkPhoneFinder_DoNotCall.Checked, "YES", "NO")
  End Function

  Public Overrides ReadOnly Property ReportTitle() As String
    Get
      Return "Updated Phone Report"
    End Get
  End Property

  Protected Overrides Function RowId(ByVal data As DataRow) As String
    ' Column 7 is the same key ImportRow uses to load the record and AddDataRow uses for the
    ' checkbox.
    Return data.Item(7)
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
      Return "If your organization conducts phone-based campaigns or would like to in the future, Eltelix can provide accurate phone numbers for your donors and prospects. Match rates for PhoneFinder are generally 50-60%. Phone numbers can also be screened against the national Do-Not-Call registry to help you respect your donor's preferences."

    End Get
  End Property

  Public Overrides ReadOnly Property UpdateLinkText() As String
    Get
      Return "Update Phones"
    End Get
  End Property

  Public Overrides Sub UploadAuxiliaryInformation(ByVal ftp As FtpHandler)
    ' The semaphore is placed only when the do-not-call screen was requested.
    If CurrentRequest.Parameters.IndexOf("DONOTCALL=YES") >= 0 Then
      Try
        ' A failure to place the semaphore is passed on to the caller.
        ftp.PutSemaphore(CurrentRequest.FileName, "INCLUDEDNC")
      Catch ex As Exception
        Throw
      End Try
    End If
  End Sub

#End Region

#Region " Private sub and functions -- the heavy lifting "

  Private Sub AddDataRow(ByVal data As DataRow, ByVal writer As StreamWriter, ByVal index As Integer, ByVal includeDnc As Boolean)
    ' Odd indexes get styData and even ones get styDataShaded, so index 1 is plain and 2 is
    ' shaded.
    Dim styleName As String = IIf(index Mod 2 = 0, "styDataShaded", "styData")
    Dim strTemp As String = ""
    Common.AddLine(strTemp, "<TR>", 2)
    ' The checkbox, name and address cells span both HTML rows; the second row then holds only the
    ' match description.
    Common.AddLine(strTemp, "<TD class=""" & styleName & """ rowspan=2 align=center style=""text-align: center; vertical-align: middle"">" & m_update.SelectionCheckbox(index, data.Item(7)) & "</TD>", 3)
    Common.AddLine(strTemp, "<TD class=""" & styleName & """ rowspan=2>" & GetConstituentName(data) & "</TD>", 3)
    Common.AddLine(strTemp, "<TD class=""" & styleName & """>" & _ff.FormatPhone(Common.SafeGetFieldValueForHtml(data, 6), CType(4, EST_PhoneFormat)) & "</TD>", 3)
    Common.AddLine(strTemp, "<TD class=""" & styleName & """>" & _ff.FormatPhone(data.Item(9), CType(4, EST_PhoneFormat)) & "</TD>", 3)
    If includeDnc Then
      Dim doNotCall As Boolean = False
      If Not IsDBNull(data.Item(13)) Then doNotCall = TranslateDoNotCall(data.Item(13))
      Common.AddLine(strTemp, "<TD class=""" & styleName & """ align=center>" & IIf(doNotCall, "DNC", "&nbsp;") & "</TD>", 3)
    End If
    Common.AddLine(strTemp, "<TD class=""" & styleName & """ rowspan=2>" & Common.FormatAddressForHtml(Common.SafeGetFieldValue(data, 2), _
                                                                                    Common.SafeGetFieldValue(data, 3), _
                                                                                    Common.SafeGetFieldValue(data, 4), _
                                                                                    Common.SafeGetFieldValue(data, 5)) & "</TD>", 3)
    Common.AddLine(strTemp, "</TR>", 2)
    Common.AddLine(strTemp, "<TR>", 2)
    ' The match text spans the original and found number cells plus the DNC cell when present,
    ' giving 3 or 2 columns.
    Common.AddLine(strTemp, "<TD class=""" & styleName & """ colspan=" & IIf(includeDnc, 3, 2) & ">" & TranslateMatchTypeOut(CStr(data.Item(10))) & "</TD>", 3)
    Common.AddLine(strTemp, "</TR>", 2)
    writer.Write(strTemp)
  End Sub

  ''' <summary>
  ''' The header's column set and widths must match AddDataRow: 5, 25, 20, 20 and 30 percent, or 5
  ''' and 25 for DNC and address when the DNC column is shown.
  ''' </summary>
  Private Sub AddHeaderRow(ByVal writer As StreamWriter, ByVal includeDnc As Boolean)
    Dim strTemp As String = ""
    Common.AddLine(strTemp, "<TR>", 2)
    Common.AddLine(strTemp, "<TD class=""styDataHeader"" width=""5%"">Append?</TD>", 3)
    Common.AddLine(strTemp, "<TD class=""styDataHeader"" width=""25%"">Constituent Name</TD>", 3)
    Common.AddLine(strTemp, "<TD class=""styDataHeader"" width=""20%"">Original Number</TD>", 3)
    Common.AddLine(strTemp, "<TD class=""styDataHeader"" width=""20%"">Number Found</TD>", 3)
    If includeDnc Then
      Common.AddLine(strTemp, "<TD class=""styDataHeader"" width=""5%"">DNC?</TD>", 3)
      Common.AddLine(strTemp, "<TD class=""styDataHeader"" width=""25%"">Address</TD>", 3)
    Else
      Common.AddLine(strTemp, "<TD class=""styDataHeader"" width=""30%"">Address</TD>", 3)
    End If
    Common.AddLine(strTemp, "</TR>", 2)
    Common.AddLine(strTemp, "<TR>", 2)
    Common.AddLine(strTemp, "<TD class=""styDataHeader"" colspan=2>&nbsp;</TD>", 3)
    Common.AddLine(strTemp, "<TD class=""styDataHeader"" colspan=2 style=""text-align: left"">Validation</TD>", 3)
    If includeDnc Then
      Common.AddLine(strTemp, "<TD class=""styDataHeader"" colspan=2>&nbsp;</TD>", 3)
    Else
      Common.AddLine(strTemp, "<TD class=""styDataHeader"">&nbsp;</TD>", 3)
    End If
    Common.AddLine(strTemp, "</TR>", 2)
    writer.Write(strTemp)
  End Sub

  Private Function AddAttributes(ByVal attributes As IBBAttributesAPI, ByVal number As String, ByVal foundMatchType As MatchType, ByVal foundPhoneStatus As PhoneStatus, ByVal dnc As Boolean) As String
    ' The first attribute pairs the match description with the phone status. When do-not-call is
    ' set, a second "Do Not Call" attribute holding the number is added, and the two results are
    ' joined with ", " as the row's footnotes.
    Dim results As String = AddAttribute(attributes, _attributeTypesId, TranslateMatchTypeOut(foundMatchType), TranslatePhoneStatusOut(foundPhoneStatus), True)
    If dnc Then results = results & ", " & AddAttribute(attributes, _attributeTypesId, "Do Not Call", number, False)
    Return results
  End Function

  ''' <summary>
  ''' Expects raw as "last,first,middle" with at least three comma parts, or the indexing throws.
  ''' "Smith,John,Q" gives "John Q. Smith", "Smith,John,Quinn" gives "John Quinn Smith", and ",,"
  ''' gives "&amp;nbsp;" so the HTML cell is not empty.
  ''' </summary>
  Private Function FormatName(ByVal raw As String) As String
    Dim values As String() = Split(raw, ",")

    Dim val As String = values(1)
    If values(2).Length > 0 Then
      val = val + If(val.Length > 0, " ", "") + values(2) + If(values(2).Length = 1, ".", "")
    End If

    val = val + If(val.Length > 0, " ", "") + values(0)
    If val.Length = 0 Then val = "&nbsp;"

    Return val
  End Function

  Private Function GetConstituentName(ByVal row As DataRow) As String
    ' Column 1 is used as given when present; otherwise the name is built from the comma-separated
    ' column 0.
    If IsDBNull(row.Item(1)) Then
      Return FormatName(row.Item(0))
    End If
    Return row.Item(1)
  End Function

  Private Function TranslateDoNotCall(ByVal value As String) As Boolean
    ' Case-insensitive: "b" or "J" mean do-not-call, and any other code means not.
    Return value.ToUpper() = "B" OrElse value.ToUpper() = "J"
  End Function

  Private Function TranslateMatchType(ByVal value As String) As MatchType
    ' Several codes map to one type: A and B both mean verified, and C and F both mean updated. A
    ' code not listed falls out of the Select and returns MatchType's default value.
    Select Case value.ToUpper()
      Case "A"
        Return MatchType.CurrentNumberVerified
      Case "B"
        Return MatchType.CurrentNumberVerified
      Case "C"
        Return MatchType.ExistingNumberUpdated
      Case "F"
        Return MatchType.ExistingNumberUpdated
      Case "D"
        Return MatchType.NewPhoneAppended
      Case "E"
        Return MatchType.NewPrivateNumberFound
      Case "G"
        Return MatchType.ExistingPrivateNumberUpdated
    End Select
  End Function

  Private Function TranslateMatchTypeOut(ByVal value As String) As String
    ' Parses the raw code first, so both overloads give the same text for the same match. Any code
    ' not mapped to a type named below gives "".
    Select Case TranslateMatchType(value)
      Case MatchType.CurrentNumberVerified
        Return "Current Number Verified"
      Case MatchType.ExistingNumberUpdated
        Return "Existing Number Updated"
      Case MatchType.ExistingPrivateNumberUpdated
        Return "Existing Number Found, but Private"
      Case MatchType.NewPhoneAppended
        Return "New Phone Appended"
      Case MatchType.NewPrivateNumberFound
        Return "New Number Found, but Private"
      Case Else
        Return ""
    End Select
  End Function
  Private Function TranslateMatchTypeOut(ByVal value As MatchType) As String
    Select Case value
      Case MatchType.CurrentNumberVerified
        Return "Current Number Verified"
      Case MatchType.ExistingNumberUpdated
        Return "Existing Number Updated"
      Case MatchType.ExistingPrivateNumberUpdated
        Return "Existing Number Found, but Private"
      Case MatchType.NewPhoneAppended
        Return "New Phone Appended"
      Case MatchType.NewPrivateNumberFound
        Return "New Number Found, but Private"
      Case Else
        Return ""
    End Select
  End Function

  Private Function TranslatePhoneStatus(ByVal value As String) As PhoneStatus
    ' Only C and D are recognised, case-insensitively; every other code, including the A and B
    ' that ParseResponseData filters, reports Unknown.
    Select Case value.ToUpper()
      Case "C"
        Return PhoneStatus.Connected
      Case "D"
        Return PhoneStatus.Delisted
      Case Else
        Return PhoneStatus.Unknown
    End Select
  End Function

  Private Function TranslatePhoneStatusOut(ByVal value As PhoneStatus) As String
    Select Case value
      Case PhoneStatus.Connected
        Return "Connected"
      Case PhoneStatus.Delisted
        Return "Delisted"
      Case PhoneStatus.Unknown
        Return "Unknown"
      Case Else
        Return ""
    End Select
  End Function

#End Region

#Region " Private variables here "
  ''' <summary>
  ''' Set by both Prepare methods before any import and read by AddAttributes for every attribute
  ''' written.
  ''' </summary>
  Private _attributeTypesId As Integer = 0
  ''' <summary>
  ''' Empty means no second phone type, so ImportRow_Old throws once a phone of the service's own
  ''' type is already on the address.
  ''' </summary>
  Private _alternatePhoneType As String = ""
#End Region

End Class

''' <summary>
''' A second service on the same Service base. It reports its identity, abbreviation and flags, but
''' keeps no state of its own.
''' </summary>
Friend Class GarveRix
  Inherits Service

#Region " Constants "

#End Region

#Region " Constructors "

  Public Sub New(ByVal sc As IBBSessionContext)
    MyBase.New(sc)
  End Sub

#End Region

#Region " Constant Abbreviation get "

#End Region

#Region " Booleans get controls on the Import Control Report page "

#End Region

#Region " Public Functions and Subs do the actual work "

#End Region

#Region " Private functions as helpers "

#End Region

#Region " Implementation "

  Public Overrides ReadOnly Property Abbreviation() As String
    Get
      Return "WP"
    End Get
  End Property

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

  Default Public Overrides ReadOnly Property HelpContextId(ByVal context As Common.HelpContext) As Integer
    Get

    End Get
  End Property

  Public Overrides ReadOnly Property Id() As Common.ServiceId
    Get
      Return Common.ServiceId.GarveRix
    End Get

  End Property

  Protected Overrides Sub ImportRow(ByVal data As System.Data.DataRow, ByRef report As Service.ControlReportValues, ByVal reportOnly As Boolean)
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
      ' Unlike PhoneFinder, which returns KIMASK_BOTH, this service uses the individuals mask.
      Return KIMASK_INDS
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

#End Region

End Class
