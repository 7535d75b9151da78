' Handles a deceased-match service. ParseResponseData reads a fixed-width response file into a
' DataTable and keeps only matched records. LoadTable renders those rows as HTML table rows, each
' with a selection checkbox keyed by the row's import ID. ImportRow then loads the matching
' constituent for each chosen row, adds a dated deceased attribute and either validates or saves
' the record, filling a control-report entry as it goes. The prepare overrides store an attribute
' type id in _attributeTypesId that ImportRow needs. SetupColumns fixes the column order that
' every positional index in this file depends on.
Imports Eltelix.PIA.RE7
Imports Eltelix.PIA.RE7.BBInterfaces
Imports Eltelix.PIA.RE7.RepBo18
Imports System.IO
Imports WinForms = System.Windows.Forms

Friend Class DeceasedRecordFinder
  Inherits Service

  Public Sub New(ByVal sc As IBBSessionContext)
    MyBase.New(sc)
  End Sub

  Public Overrides ReadOnly Property Abbreviation() As String
    Get
      Return "DF"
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
      Return "Deceased"
    End Get
  End Property

  Public Overrides ReadOnly Property ExpectedTimeToProcessText() As String
    Get
      Return "You can expect results within 3-5 business days."
    End Get
  End Property

  ''' <summary>
  ''' Contexts not listed fall through to Case Else and return 0.
  ''' </summary>
  Default Public Overrides ReadOnly Property HelpContextId(ByVal context As Common.HelpContext) As Integer
    Get
      Dim helpId As Integer = Nothing
      Select Case context
        Case Common.HelpContext.CreateRequest
          helpId = HCI_CREATE_REQUEST
        Case Common.HelpContext.IndividualAddressSelection
          helpId = HCI_INDIVIDUAL_ADDRESSES
        Case Common.HelpContext.RunReport
          helpId = HCI_RUN_REPORT
        Case Common.HelpContext.UpdateDatabase
          helpId = HCI_UPDATE_DATABASE
        Case Else
      End Select
      Return helpId
    End Get
  End Property

  Public Overrides ReadOnly Property Id() As Common.ServiceId
    Get
      Return Common.ServiceId.DeceasedRecordFinder
    End Get
  End Property

  ''' <summary>
  ''' Both prepare overrides register the constituent attribute type after the base preparation and
  ''' keep its id for ImportRow, so one of them has to run before any row is imported.
  ''' </summary>
  Protected Overrides Sub PrepareToRunUpdateReport()
    MyBase.PrepareToRunUpdateReport()
    _attributeTypesId = AddAttributeType(bbAttributeRecordTypes.bbARecDon_Cons)
  End Sub

  Protected Overrides Sub PrepareToUpdateReDatabase(ByVal parameters As UpdateParametersForm)
    MyBase.PrepareToUpdateReDatabase(parameters)
    _attributeTypesId = AddAttributeType(bbAttributeRecordTypes.bbARecDon_Cons)
  End Sub

  ''' <summary>
  ''' Columns used: 0 is the name, 7 the import ID, 9 the confirmation code and 14 the deceased
  ''' date. The report entry is created first so it holds the name and formatted date even if a
  ''' later step throws.
  ''' </summary>
  Protected Overrides Sub ImportRow(ByVal data As DataRow, ByRef report As ControlReportValues, ByVal reportOnly As Boolean)
    ' Create update report row
    Dim deathDate As String = _ff.FormatField(EFormatDescriptors.EFD_GENERIC_DATE_COMPACT, CStr(data(14)), False)
    report = New ControlReportValues(CType(data(0), String), "Yes (" + deathDate + ")")
    Dim rowImportId As String = CType(data(7), String)
    ' Only a bar after the first character splits the ID. "X|123" yields "123", while "|123" has p
    ' = 0 and is used whole.
    Dim p As Integer = rowImportId.IndexOf("|"c)
    Dim indivId As String
    If p > 0 Then
      indivId = rowImportId.Split("|"c)(1)
    Else
      indivId = rowImportId
    End If
    Dim cons As ConstitData.CRecord = Nothing
    Dim constitId As Integer = Nothing
    Try
      ' Obtain constituent data from RE
      cons = CType(Common.CreateInSameApartment(_sc, "ConstitData7.CRecord"), ConstitData.CRecord)
      cons.Init(_sc)
      Try
        ' A failed lookup is turned into a NoRecordFoundException that carries the ID that was
        ' searched for.
        cons.LoadByField(ConstitData.bbRECORDUniqueFields.bbREUniqueField_ImportID, indivId)
      Catch
        ' Handle errors from re looking for Constituent ids that no longer exist in re.
        Throw New Common.NoRecordFoundException(indivId)
      End Try
      ' Val turns a non-numeric field into 0. constitId also stays 0 if the load fails, and that
      ' value is passed into the wrapped ImportRowException.
      constitId = CInt(Val(CStr(cons.Fields(ERECORDSFields.EServ_Recordid_14))))
      Dim spouseDeceasedInfo As String = ""
      ' A nonzero value in this field makes the spouse column "Yes", with the formatted spouse
      ' date in parentheses when that date formats to a non-empty string; otherwise the column is
      ' "No".
      Dim isFamilyID As Long = Val(CStr(cons.Fields(ERECORDSFields.EServ_Bequestid_64)))
      If isFamilyID <> 0 Then
        If cons.Fields(ERECORDSFields.EServ_Str_Spouse_8) IsNot Nothing Then
          spouseDeceasedInfo = _ff.FormatField(EFormatDescriptors.EFD_GENERIC_DATE_COMPACT, CStr(cons.Fields(ERECORDSFields.EServ_Str_Spouse_8)), False)
        End If
        If spouseDeceasedInfo.Length > 0 Then
          spouseDeceasedInfo = "Yes (" + spouseDeceasedInfo + ")"
        Else
          spouseDeceasedInfo = "Yes"
        End If
      Else
        spouseDeceasedInfo = "No"
      End If


      report.SetValues(constitId, CStr(cons.Fields(ERECORDSFields.EServ_Strsort_59)), CStr(cons.Fields(ERECORDSFields.EServ_Namece_5)), spouseDeceasedInfo, "Yes (" + deathDate + ")")
      report.Change = "Update"
      ' Update RE
      Dim footnote As String
      ' Confirmation code "P" records a death certificate and "V" a relative verification; any
      ' other code, including an empty one, is recorded as unconfirmed. Each case stores the
      ' deceased date and returns the footnote text.
      Select Case CStr(data(9))
        Case "P"
          footnote = AddAttribute(cons.Attributes, _attributeTypesId, "Death Certificate", deathDate, False)
        Case "V"
          footnote = AddAttribute(cons.Attributes, _attributeTypesId, "Relative Verified", deathDate, False)
        Case Else
          footnote = AddAttribute(cons.Attributes, _attributeTypesId, "Unconfirmed", deathDate, False)
      End Select

      ' In report-only mode the record is validated but not saved, so the control report can be
      ' produced without changing the database.
      If reportOnly Then
        cons.Validate()
      Else
        cons.Save()
      End If
      report.Footnotes = footnote
    Catch ex As Exception
      ' Exceptions that are already ImportRowException pass through unchanged; any other exception
      ' is wrapped with the row's import ID and the constituent id.
      If TypeOf ex Is Common.ImportRowException Then
        Throw
      Else
        Throw New Common.ImportRowException(ex.Message, ex, rowImportId, constitId)
      End If
    Finally
      ' The record is closed and its COM wrapper released whether the import succeeded or failed.
      If cons IsNot Nothing Then
        cons.CloseDown()
        Marshal.ReleaseComObject(cons)
        cons = Nothing
      End If
    End Try
  End Sub

  Public Overrides ReadOnly Property IncludePhone() As Boolean
    Get
      Return False
    End Get
  End Property

  Public Overrides ReadOnly Property IncludeEmail() As Boolean
    Get
      Return False
    End Get
  End Property

  Public Overrides ReadOnly Property KeyIndicatorMask() As Integer
    Get
      Return KeyIndicators.Deceased
    End Get
  End Property

  ''' <summary>
  ''' Writes the header and then one HTML row per parsed response row. The 1-based index drives row
  ''' shading and the checkbox, and its final value becomes rowsAdded, so an empty response gives 0.
  ''' </summary>
  Protected Overrides Sub LoadTable(ByVal writer As StreamWriter, ByRef rowsAdded As Integer)
    AddHeaderRow(writer)

    Dim index As Integer = 0
    For Each row As DataRow In CurrentRequest.Response.Data.Rows
      index += 1
      AddDataRow(row, writer, index)
      ' Every 50 rows the message queue is pumped so the UI keeps responding during long renders.
      If index Mod 50 = 0 Then
        WinForms.Application.DoEvents()
      End If
    Next row
    rowsAdded = index
  End Sub

  Public Overrides ReadOnly Property MoreInfoUrl() As String
    Get
      Return "http://www.vendor.example/services/des.aspx#deceasedappend"
    End Get
  End Property

  Public Overrides ReadOnly Property Name() As String
    Get
      Return "DeceasedRecordFinder"
    End Get
  End Property

  ''' <summary>
  ''' Each record is 15 fixed-width fields whose widths come from SetupColumns and add up to 328
  ''' characters, followed by 2 more characters that are read and thrown away, so a record is 330
  ''' characters. Returns True only when no exception occurred.
  ''' </summary>
  Public Overrides Function ParseResponseData(ByVal file As String, ByRef data As DataTable) As Boolean
    Const numberOfColumns As Integer = 15
    Const numberOfFinalBytes As Integer = 2

    Dim fileStream As FileStream = Nothing
    Dim deceasedStream As StreamReader = Nothing
    Dim caughtException As Exception = Nothing
    Try
      data.Clear()
      SetupColumns(data)
      ' FileShare.Read lets other readers open the file while it is being parsed.
      fileStream = New FileStream(file, FileMode.Open, FileAccess.Read, FileShare.Read)
      deceasedStream = New StreamReader(fileStream)


      Dim newLine(numberOfColumns - 1) As String
      Dim c() As Char
      ' Peek returns -1 at end of file, which ends the loop once the last record has been read.
      While deceasedStream.Peek > 0
        Dim length As Integer
        For i As Integer = 0 To numberOfColumns - 1
          ' Field widths come from each column's MaxLength, so SetupColumns has to run before
          ' reading; every field is trimmed of padding.
          length = data.Columns(i).MaxLength
          ReDim c(length - 1)
          deceasedStream.ReadBlock(c, 0, length)
          newLine(i) = New String(c).Trim()
        Next
        ' Only records whose match code is "B1" are kept; every other record is read and skipped.
        If newLine(12) = "B1" Then
          ' Rows.Add copies the array's values into a new row, so newLine can be reused for the
          ' next record.
          data.Rows.Add(newLine)
        End If
        ' Consumes the two characters that follow each record so the next read starts on a field
        ' boundary.
        ReDim c(numberOfFinalBytes - 1)
        deceasedStream.ReadBlock(c, 0, numberOfFinalBytes)
      End While

    Catch ex As Exception
      caughtException = ex
    Finally
      If deceasedStream IsNot Nothing Then
        deceasedStream.Close()
      End If
      If fileStream IsNot Nothing Then
        fileStream.Close()
      End If
      ' Streams are closed before the held exception is rethrown.
      If caughtException IsNot Nothing Then
        Throw caughtException
      End If
    End Try
    Return True

  End Function
  ''' <summary>
  ''' Returns the import ID column, the same value AddDataRow puts into each row's selection
  ''' checkbox.
  ''' </summary>
  Protected Overrides Function RowId(ByVal data As DataRow) As String
    Return CType(data(7), String)
  End Function

  Public Overrides ReadOnly Property ReportTitle() As String
    Get
      Return "Updated Constituent Report"
    End Get
  End Property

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
      Return "Avoid embarrassing mistakes and unnecessary postage by identifying persons in your database who are deceased (1-2% of most database records). This accurate data append is derived from the Social Security Death Benefit database and other proprietary sources."
    End Get
  End Property

  Public Overrides ReadOnly Property UpdateLinkText() As String
    Get
      Return "Update Constituents"
    End Get
  End Property
  ''' <summary>
  ''' Set by the prepare overrides and read by ImportRow as the attribute type for added attributes.
  ''' </summary>
  Friend _attributeTypesId As Integer = 0

  Private Sub AddDataRow(ByVal data As DataRow, ByVal writer As StreamWriter, ByVal index As Integer)
    ' Even indexes get the shaded style, so with index starting at 1 the second, fourth and later
    ' even rows are shaded.
    Dim rowClass As String = IIf(index Mod 2 = 0, "styDataShaded", "styData"), line As String = ""
    Common.AddLine(line, "<TR>", 2)
    Common.AddLine(line, "<TD class=""" & rowClass & """ align=center style=""text-align: center; vertical-align: top"">" & m_update.SelectionCheckbox(index, CType(data(7), String)) & "</TD>", 3)
    Common.AddLine(line, "<TD class=""" & rowClass & """>" + Common.SafeGetFieldValueForHtml(data, 0) + "</TD>", 3)
    Dim address As String = Common.SafeGetFieldValue(data, 3)
    If address.Length > 0 Then
      address = Common.SafeGetFieldValue(data, 2) & "<BR>" & address
    Else
      address = Common.SafeGetFieldValue(data, 2)
    End If
    Common.AddLine(line, "<TD class=""" & rowClass & """>" & Common.FormatAddressForHtml(address, Common.SafeGetFieldValue(data, 4), Common.SafeGetFieldValue(data, 5), Common.SafeGetFieldValue(data, 6)) + "</TD>", 3)
    Common.AddLine(line, "<TD class=""" & rowClass & """>" + "Deceased as of " + _ff.FormatField(EFormatDescriptors.EFD_GENERIC_DATE_COMPACT, CStr(data(14)), False) + "</TD>", 3)
    Common.AddLine(line, "</TR>", 2)
    writer.Write(line)
  End Sub
  Private Sub AddHeaderRow(ByVal writer As StreamWriter)
    Dim line As String = ""
    Common.AddLine(line, "<TR>", 2)
    Common.AddLine(line, "<TD class=""styDataHeader"" width=""5%"">Change?</TD>", 3)
    Common.AddLine(line, "<TD class=""styDataHeader"" width=""30%"">Constituent Name</TD>", 3)
    Common.AddLine(line, "<TD class=""styDataHeader"" width=""35%"">Address</TD>", 3)
    Common.AddLine(line, "<TD class=""styDataHeader"" width=""30%"">Updated Status</TD>", 3)
    Common.AddLine(line, "</TR>", 2)
    writer.Write(line)
  End Sub
  ''' <summary>
  ''' Column order matters, since other members read fields by position, such as 7 for the import
  ''' ID, 12 for the match code and 14 for the deceased date. MaxLength doubles as the fixed field
  ''' width used when parsing.
  ''' </summary>
  Private Sub SetupColumns(ByVal data As DataTable)
    With data
      .Columns.Clear()
      With .Columns
        .Add("Name", GetType(String)).MaxLength = 50
        .Add("Firm", GetType(String)).MaxLength = 50
        .Add("AddressLine1", GetType(String)).MaxLength = 50
        .Add("AddressLine2", GetType(String)).MaxLength = 50
        .Add("City", GetType(String)).MaxLength = 28
        .Add("State", GetType(String)).MaxLength = 2
        .Add("PostCode", GetType(String)).MaxLength = 5
        .Add("ImportID", GetType(String)).MaxLength = 65
        .Add("Footnote", GetType(String)).MaxLength = 1
        .Add("ConfCode", GetType(String)).MaxLength = 1
        .Add("Extra", GetType(String)).MaxLength = 1
        .Add("Reserved", GetType(String)).MaxLength = 7
        .Add("MatchCode", GetType(String)).MaxLength = 2
        .Add("DateOfBirth", GetType(String)).MaxLength = 8
        .Add("DeceasedDate", GetType(String)).MaxLength = 8
      End With
    End With
  End Sub

End Class
