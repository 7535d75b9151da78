Imports Eltelix.PIA.RE7.RELibA
Imports Eltelix.PIA.RE7.RELibUI
Imports Eltelix.PIA.RE7.ReportUI
Imports Eltelix.PIA.RE7.BBInterfaces
Imports Eltelix.PIA.RE7.ConstitData
Imports Eltelix.PIA.RE7.GiftData

Imports System.Data.OleDb
Imports System.IO
Imports System.Windows.Forms

''' <summary>
''' Reads the vendor's fixed-width deceased reply file, keeps only rows whose match code is "B1",
''' lists them on the update page, and marks each matched constituent with a deceased confirmation
''' attribute.
''' </summary>
Friend Class DeceasedRecordFinder
    Inherits Service

#Region " state "
    Dim _attributeTypesId As Integer = 0

#End Region

#Region "Constructor"

    Public Sub New(ByVal sc As IBBSessionContext)
        MyBase.New(sc)
    End Sub

#End Region

#Region "Service properties"

    '''<summary>Abbreviation for service.  Used as the first part of services change code.</summary>
    Public Overrides ReadOnly Property Abbreviation() As String
        Get
            Return ("DF")
        End Get
    End Property

    '''<summary>Indicates whether or not control report has footnotes</summary>
    Protected Overrides ReadOnly Property ControlReportHasFootnotes() As Boolean
        Get
            Return (True)
        End Get
    End Property

    '''<summary>Type of values provided for the value in the control report</summary>
    Protected Overrides ReadOnly Property ControlReportValueHasType() As Boolean
        Get
            Return (False)
        End Get
    End Property

    '''<summary>Name of the value in the control report</summary>
    Protected Overrides ReadOnly Property ControlReportValueName() As String
        Get
            Return ("Deceased")
        End Get
    End Property

    Public Overrides ReadOnly Property ExpectedTimeToProcessText() As String
        Get
            Return "You can expect results within 3-5 business days."
        End Get
    End Property

    '''<summary>Context-sensitive help</summary>
    Default Public Overrides ReadOnly Property HelpContextId(ByVal context As Common.HelpContext) As Integer
        Get
            Select Case context
                Case Common.HelpContext.UpdateRequestCreate
                    Return (HCI_CREATE_REQUEST)
                Case Common.HelpContext.UpdateCheckup
                    Return (HCI_INDIVIDUAL_ADDRESSES)
                Case Common.HelpContext.UpdateReport
                    Return (HCI_RUN_REPORT)
                Case Common.HelpContext.UpdateDatabase
                    Return (HCI_UPDATE_DATABASE)
                Case Else
                    Return (0)
            End Select
        End Get
    End Property

    '''<summary>Service identifier</summary>
    Public Overrides ReadOnly Property Id() As Common.ServiceId
        Get
            Return (Common.ServiceId.DeceasedRecordFinder)
        End Get
    End Property

#End Region

#Region "Service overrides"

    Protected Overrides Sub PrepareToRunUpdateReport()
        MyBase.PrepareToRunUpdateReport()
        ' ImportRow passes _attributeTypesId to AddAttribute, so the attribute type must be set up
        ' here before any row is imported, for the report run as well as the database update.
        _attributeTypesId = CInt(AddAttributeType(bbAttributeRecordTypes.bbARTIndividual))
    End Sub

    Protected Overrides Sub PrepareToUpdateReDatabase(ByVal parameters As UpdateParametersForm)
        MyBase.PrepareToUpdateReDatabase(parameters)
        ' Same setup as the report path, because updating the database imports the rows again and
        ' needs the attribute type id.
        _attributeTypesId = CInt(AddAttributeType(bbAttributeRecordTypes.bbARTIndividual))
    End Sub

    Protected Overrides Sub ImportRow(ByVal data As DataRow, ByRef report As ControlReportValues, ByVal reportOnly As Boolean)
        ' Column 14 is DeceasedDate and column 0 is Name, in the order SetupColumns builds.
        Dim deceased As String = _ff.FormatField(EFormatDescriptors.bbSmallDate, data.Item(14), False)
        ' The report entry is created before the constituent lookup, so a row that fails still
        ' reaches the caller with its name and deceased date.
        report = New ControlReportValues(data.Item(0), "Yes (" + deceased + ")")

        ' Needs to handle duplicate keys in import file
        ' Split the import ID by tabs
        Dim importID As String = data(7)
        Dim key As String
        ' When the import ID holds a tab, only the text after the first tab is the key. For
        ' example "A<tab>B<tab>C" gives "B". A tab at position 0 is not treated as a separator.
        If (importID.IndexOf(ControlChars.Tab) > 0) Then
            Dim parts() As String = importID.Split(ControlChars.Tab)
            key = parts(1)
        Else
            key = importID
        End If

        ' It used to be possible to have duplicate ageis numbers in the
        ' import file so do a search for the constituency for added resilience
        '    during import, as our online process will not allow duplication
        '    at the time of this writing (DES7.91_2)
        Dim con As CRecord = Nothing
        Dim constituentID As Integer = 0
        Dim ex As Exception = Nothing
        Try
            con = CType(Common.CreateInSameApartment(_sc, "ConstitData7.CRecord"), CRecord)
            con.Init(_sc)
            Try
                con.LoadByField(bbRECORDUniqueFields.bbRECORDsAgeisRecNumber, key)
            Catch ex
                ' Any lookup failure is reported as not found, carrying the key that was searched
                ' for.
                Throw (New Common.NoRecordFoundException(key))
            End Try
            ' Val gives 0 for an empty or non-numeric ID field. constituentID also stays 0 in the
            ' wrapped exception if the lookup fails.
            constituentID = CInt(Val(con.Fields(ERECORDSFields.bbRECORDsID)))

            ' Get deceased indicator - Unless a data entry error has been made on a
            ' deceased record, the indicator will be set to yes and there should be
            ' a death date.  If an end date has been set in the deceased attribute
            ' type, the data was incorrectly entered (causes the header to show for
            ' a deceased constituent).
            Dim indicatorDeceased As String = ""
            ' A non-zero end date reason marks the record as already deceased. The current status
            ' is reported as "Yes", or "Yes (date)" when an end date is present.
            If (Val(con.Fields(ERECORDSFields.bbRECORDsEndDateReason)) <> 0) Then
                If (con.Fields(ERECORDSFields.bbRECORDsEndDate) IsNot Nothing) Then
                    'Eltelix.PIA.RE7.RELibA._CFieldFormater.FormatField() the following p_FormatDescriptor parameters: 
                    'Dropped the bbMedSmallDate and  bbWebDate; replaced the bbSmallDate and bbWhitelistDate parameter with bbDate 
                    indicatorDeceased = _ff.FormatField(EFormatDescriptors.bbDate, CStr(con.Fields(ERECORDSFields.bbRECORDsEndDate)), False)
                End If
                If (indicatorDeceased.Length > 0) Then
                    indicatorDeceased = ("Yes (" + indicatorDeceased + ")")
                Else
                    indicatorDeceased = "Yes"
                End If
            Else
                indicatorDeceased = "No"
            End If

            report.SetValues(constituentID,
                             CStr(con.Fields(ERECORDSFields.bbRECORDsFullName)),
                             CStr(con.Fields(ERECORDSFields.bbRECORDsFullAddress)),
                             indicatorDeceased,
                             ("Yes (" + deceased + ")"))
            ' Every row that gets past the lookup is reported as a change, even when the
            ' constituent was already marked deceased.
            report.Change = "Update"

            ' Add attribute based on "confirmation code" in Death 007 vendor map - Eltelix 7.90
            Dim footnote As String
            ' Column 9 is ConfCode, one character. Any value other than "P" or "V", including an
            ' empty one, is recorded as "Unconfirmed".
            Select Case CStr(data(9))
                Case "P" ' Death Certificate Pending
                    footnote = AddAttribute(con.Attributes, _attributeTypesId, "Death Certificate", deceased, False)
                Case "V" ' Relative Verified
                    footnote = AddAttribute(con.Attributes, _attributeTypesId, "Relative Verified", deceased, False)
                Case Else ' Unconfirmed
                    footnote = AddAttribute(con.Attributes, _attributeTypesId, "Unconfirmed", deceased, False)
            End Select

            'dont save record if only generating a report, but dont reset validation either so it will save when updating records 
            If reportOnly = True Then
                con.Validate()
            Else
                con.Save()
            End If
            ' The footnote is set only after Validate or Save succeeds. A row that fails there has
            ' no footnote in the report.
            report.Footnotes = footnote
        Catch ex
            ' Nothing to do, error is passed to caller below
        Finally
            ' The record is closed and released for every row, even when an error occurred, so
            ' each imported row frees its COM object.
            If (con IsNot Nothing) Then
                con.CloseDown()
                Runtime.InteropServices.Marshal.ReleaseComObject(con)
                con = Nothing
            End If
            ' Errors are rethrown only after cleanup. Anything that is not already an
            ' ImportRowException is wrapped with the key and constituent ID so the caller can tie
            ' it to the row.
            If (ex IsNot Nothing) Then
                If (TypeOf (ex) Is Common.ImportRowException) Then
                    Throw (ex)
                Else
                    Throw (New Common.ImportRowException(ex.Message, ex, key, constituentID))
                End If
            End If
        End Try
    End Sub


    Public Overrides ReadOnly Property IncludeEmail() As Boolean
        Get
            Return (False)
        End Get
    End Property

    Public Overrides ReadOnly Property IncludePhone() As Boolean
        Get
            Return (False)
        End Get
    End Property

    '''<summary>Bitmask used to identify valid key indicators</summary>
    Public Overrides ReadOnly Property KeyIndicatorMask() As Integer
        Get
            Return (8)
        End Get
    End Property

    '''<summary>Load the rows in the table tag for the update page</summary>
    Protected Overrides Sub LoadTable(ByVal writer As StreamWriter, ByRef rowsAdded As Integer)
        AddHeaderRow(writer)

        Dim index As Integer = 0
        Dim row As DataRow
        For Each row In CurrentRequest.Response.Data.Rows
            index = index + 1
            AddDataRow(row, writer, index)
            ' DoEvents runs every 50 rows to keep the UI responsive while a large reply file is
            ' written to the page.
            If ((index Mod 50) = 0) Then
                Windows.Forms.Application.DoEvents()
            End If
        Next row

        ' rowsAdded counts every row in the response data, since each row produces one table row.
        rowsAdded = index
    End Sub

    '''<summary>Url of more text file</summary>
    Public Overrides ReadOnly Property MoreInfoUrl() As String
        Get
            Return ("http://www.provider.example/services/des.aspx#deceasedappend")
        End Get
    End Property

    '''<summary>Name of service</summary>
    Public Overrides ReadOnly Property Name() As String
        Get
            Return ("DeceasedRecordFinder")
        End Get
    End Property

    ''' <summary>
    ''' Each record is 328 characters of fixed-width fields (the sum of the MaxLength values in
    ''' SetupColumns) followed by a 2-character end-of-record marker, so each record is 330
    ''' characters in all. Peek returns -1 at the end of the file, which ends the loop.
    ''' </summary>
    Public Overrides Function ParseResponseData(ByVal file As String, ByRef data As DataTable) As Boolean
        Dim reader As FileStream = Nothing, sr As StreamReader = Nothing, ex As Exception = Nothing
        Try
            ' Clear existing data and set columns
            data.Clear()
            ' SetupColumns must run before reading, because the field widths are taken from the
            ' column MaxLength values.
            SetupColumns(data)

            ' Initialize stream
            reader = New FileStream(file, FileMode.Open, FileAccess.Read, FileShare.Read)
            sr = New StreamReader(reader)

            ' Loop variables
            Dim buffer() As Char, bufferLength As Integer, bufferCount As Integer
            ' 15 slots, indexes 0 to 14, one per column in SetupColumns order.
            Dim row(14) As String, index As Integer

            ' Process file
            Do While (sr.Peek > 0)
                ' Read row
                For index = 0 To 14
                    ' Allocate memory
                    bufferLength = data.Columns.Item(index).MaxLength
                    ' Each buffer is exactly the width of its field. Changing a MaxLength shifts
                    ' every field after it.
                    buffer = New Char(bufferLength - 1) {}

                    ' Read in data
                    sr.ReadBlock(buffer, 0, bufferLength)
                    ' Trim removes the space padding of the fixed-width field.
                    row(index) = (New [String](buffer)).Trim()
                Next index

                ' Test to see if the row is valid.  A failure of the physical death code ("B1") generally
                ' means that the row was an attempted match, but the match failed.  Some rows with a
                ' failure of "B1" had columns shifted by 1 column.  Begining at Beenox 00.12B containing data
                ' file modification (remove 1 column) so NTX was not picked up on an incorrect state file.  This
                ' was verified on CO in Beenox 00.12B.
                If (row(12) = "B1") Then
                    ' Add row to table
                    data.Rows.Add(row)
                End If

                ' Read end of record marker
                buffer = New Char(1) {}
                ' The 2-character marker is skipped after the fields, whether or not the row was
                ' kept, so the next read starts at the next record.
                sr.ReadBlock(buffer, 0, 2)
            Loop
        Catch ex
            ' Nothing to do, let caller handle the error
        Finally
            If (sr IsNot Nothing) Then sr.Close()
            If (reader IsNot Nothing) Then reader.Close()
            ' The streams are closed before any error is rethrown to the caller.
            If (ex IsNot Nothing) Then Throw (ex)
        End Try
    End Function

    Protected Overrides Function RowId(ByVal data As DataRow) As String
        ' Column 7 is ImportID. AddDataRow passes the same value to SelectionCheckbox.
        Return CStr(data.Item(7))
    End Function

    Public Overrides ReadOnly Property ReportTitle() As String
        Get
            Return ("Updated Constituent Report")
        End Get
    End Property

    '''<summary>Indicates whether or not deceased addresses can be shown</summary>
    Public Overrides ReadOnly Property ShowDeceased() As Boolean
        Get
            Return (False)
        End Get
    End Property

    '''<summary>Indicates whether or not service supports the Checkup Request type</summary>
    Public Overrides ReadOnly Property SupportsCheckup() As Boolean
        Get
            Return (True)
        End Get
    End Property

    '''<summary>Text displayed on Create Request page</summary>
    Public Overrides ReadOnly Property Text() As String
        Get
            Return ("Avoid embarrassing mistakes and unnecessary postage by identifying persons in your database who are deceased (1-2% of most database records). This accurate data append is derived from the Social Security Death Benefit database and other proprietary sources.")
        End Get
    End Property

    '''<summary>Text displayed when requesting updates (and as menu item when processing updates)</summary>
    Public Overrides ReadOnly Property UpdateLinkText() As String
        Get
            Return ("Update Constituents")
        End Get
    End Property

    Private Sub AddDataRow(ByVal data As DataRow, ByVal writer As StreamWriter, ByVal index As Integer)
        ' index starts at 1, so the first row is unshaded and rows alternate from there.
        Dim style As String = IIf((index Mod 2) = 0, "styDataShaded", "styData")
        Dim address As String

        Dim str As String = ""
        Common.AddLine(str, "<TR>", 2)
        Common.AddLine(str, "<TD class=""" + style + """ align=center style=""text-align: center; vertical-align: top"">" + m_update.SelectionCheckbox(index, CStr(data(7))) + "</TD>", 3)
        Common.AddLine(str, "<TD class=""" + style + """>" + Common.SafeGetFieldValueForHtml(data, 0) + "</TD>", 3)
        address = Common.SafeGetFieldValue(data, 3)
        ' AddressLine2 goes on its own line under AddressLine1 only when it is not empty.
        If (address.Length > 0) Then
            address = Common.SafeGetFieldValue(data, 2) + "<BR>" + address
        Else
            address = Common.SafeGetFieldValue(data, 2)
        End If
        Common.AddLine(str, "<TD class=""" + style + """>" +
                       Common.FormatAddressForHtml(address, Common.SafeGetFieldValue(data, 4), Common.SafeGetFieldValue(data, 5), Common.SafeGetFieldValue(data, 6)) + "</TD>", 3)
        Common.AddLine(str, "<TD class=""" + style + """>Deceased as of " + _ff.FormatField(EFormatDescriptors.bbSmallDate, CStr(data(14)), False) + "</TD>", 3)
        Common.AddLine(str, "</TR>", 2)
        writer.Write(str)
    End Sub

    Private Sub AddHeaderRow(ByVal writer As StreamWriter)
        Dim str As String = ""
        Common.AddLine(str, "<TR>", 2)
        Common.AddLine(str, "<TD class=""styDataHeader"" width=""5%"">Change?</TD>", 3)
        Common.AddLine(str, "<TD class=""styDataHeader"" width=""30%"">Constituent Name</TD>", 3)
        Common.AddLine(str, "<TD class=""styDataHeader"" width=""35%"">Address</TD>", 3)
        Common.AddLine(str, "<TD class=""styDataHeader"" width=""30%"">Updated Status</TD>", 3)
        Common.AddLine(str, "</TR>", 2)
        writer.Write(str)
    End Sub

    '''<summary>
    '''Setup columns for table
    '''</summary>
    '''<remarks>
    '''This code was generated based on the record layout provided to us by the vendor
    '''Note:  This was only written for existing columns.  If new columns need to be added in the future, just
    '''modify this code so that it loads the new columns as well
    '''</remarks>
    Private Sub SetupColumns(ByVal data As DataTable)
        ' The existing columns are cleared first, so repeated parses do not add duplicate columns.
        ' Column order defines the file layout and the column indexes used throughout this class.
        data.Columns.Clear()
        With data.Columns
            .Add("Name", GetType(System.String)).MaxLength = 50
            .Add("Firm", GetType(System.String)).MaxLength = 50
            .Add("AddressLine1", GetType(System.String)).MaxLength = 50
            .Add("AddressLine2", GetType(System.String)).MaxLength = 50
            .Add("City", GetType(System.String)).MaxLength = 28
            .Add("State", GetType(System.String)).MaxLength = 2
            .Add("PostCode", GetType(System.String)).MaxLength = 5
            .Add("ImportID", GetType(System.String)).MaxLength = 65
            .Add("Footnote", GetType(System.String)).MaxLength = 1
            .Add("ConfCode", GetType(System.String)).MaxLength = 1
            .Add("Extra", GetType(System.String)).MaxLength = 1
            .Add("Reserved", GetType(System.String)).MaxLength = 7
            .Add("MatchCode", GetType(System.String)).MaxLength = 2
            .Add("DateOfBirth", GetType(System.String)).MaxLength = 8
            .Add("DeceasedDate", GetType(System.String)).MaxLength = 8
        End With
    End Sub

#End Region

End Class
