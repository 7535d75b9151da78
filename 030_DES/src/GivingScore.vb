''' <summary>
''' Defines the Giving Score service on top of the shared Service base, mostly as fixed settings
''' that the base class reads. RunReport drives a COM report object through init, parameter setup,
''' processing and teardown. WriteExportHeader and WriteExportRow produce the delimited outbound
''' file, and both must list the same eleven columns in the same order. ParseResponseData loads a
''' returned comma-delimited file into a DataTable. Three private lookups lazily build and cache
''' maps from ratings 1 to 4 to display text, data IDs and PR code IDs.
''' </summary>
Friend Class GivingScore
    Inherits Service

    ''' <summary>
    ''' The session context goes to the base class; RunReport later passes it on to the report
    ''' object as _sc.
    ''' </summary>
    Public Sub New(ByVal sc As Eltelix.PIA.RE7.BBInterfaces.IBBSessionContext)
        MyBase.New(sc)
    End Sub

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

    ''' <summary>
    ''' The control report for this service has no footnotes, no value type and no value name, so
    ''' the three control-report properties return False, False and an empty string.
    ''' </summary>
    Protected Overrides ReadOnly Property ControlReportValueName() As String
        Get
            Return String.Empty
        End Get
    End Property

    Public Overrides ReadOnly Property ReportTitle() As String
        Get
            Return "Giving Score Report"
        End Get
    End Property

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
            Return Common.KeyIndicator_GivingScore
        End Get
    End Property

    Public Overrides ReadOnly Property ShowDeceased() As Boolean
        Get
            Return False
        End Get
    End Property

    Public Overrides ReadOnly Property Abbreviation() As String
        Get
            Return "GS"
        End Get
    End Property

    Public Overrides ReadOnly Property ExpectedTimeToProcessText() As String
        Get
            Return "You can expect results within approximately 2 days."
        End Get
    End Property

    ''' <summary>
    ''' Only CreateRequest and UpdateDatabase have help topics; any other context falls through to
    ''' 0.
    ''' </summary>
    Default Public Overrides ReadOnly Property HelpContextId(ByVal context As Common.HelpContext) As Integer
        Get
            Select Case context
                Case Common.HelpContext.CreateRequest
                    Return HCI_CREATE_REQUEST
                Case Common.HelpContext.UpdateDatabase
                    Return HCI_UPDATE_DATABASE
            End Select
            Return 0
        End Get
    End Property

    Public Overrides ReadOnly Property Id() As Common.ServiceId
        Get
            Return Common.ServiceId.GivingScore
        End Get
    End Property

    Public Overrides ReadOnly Property MoreInfoUrl() As String
        Get
            Return Common.DefaultMoreInfoURL
        End Get
    End Property

    Public Overrides ReadOnly Property Name() As String
        Get
            Return "Giving Score"
        End Get
    End Property

    ''' <summary>
    ''' Report objects are COM instances, so the sequence is fixed: create, Init, set parameters,
    ''' Process, CloseDown, then release.
    ''' </summary>
    Public Overrides Sub RunReport()
        ' The object is created in the session's apartment from a ProgID held in Common. The CType
        ' throws InvalidCastException if that object does not implement IBBReportInstance.
        Dim reportInstance As Eltelix.PIA.RE7.BBInterfaces.IBBReportInstance = CType(Common.CreateInSameApartment(_sc, Common.RepBo5_7_ProgID_GivingScoreReport), Eltelix.PIA.RE7.BBInterfaces.IBBReportInstance)
        ' Init must run before the metadata casts below, because the parameter objects are reached
        ' through the same initialized instance.
        reportInstance.Init(_sc, False)
        'Now populate the meta data:
        '1000 / 1 (PROMPTS_RETURNED_FIELD), this tells the object that we want to process all populations selected in section 1
        CType(reportInstance, Eltelix.PIA.RE7.BBInterfaces.IBBReportMetaData).PropertyDataObject(Eltelix.PIA.RE7.BBInterfaces.EReR_ParameterTypeOffSets.ParameterTypeOffset_NA, 1, 1, Eltelix.PIA.RE7.BBInterfaces.EReR_PromptParamSelectionType.ePPST_POPULATION, Nothing).Fields(Eltelix.PIA.RE7.BBInterfaces.EReR_FieldNames.eRFN_Prompt_SelectionType) = "1"
        '(1000 - eReR_ParameterTypeOffSets.ParameterTypeOffset_NA)
        '5203 / 11 (AUTOP_STATUS_OUTCOME_RETURNED_DESIGNATION_PARAM), this says to return the 4 GS ratings separately in F & G values
        CType(reportInstance, Eltelix.PIA.RE7.BBInterfaces.IBBReportMetaData).PropertyDataObject(Eltelix.PIA.RE7.BBInterfaces.EReR_ParameterTypeOffSets.ParameterTypeOffset_NA, 5203, 1, 11, Nothing).Fields(Eltelix.PIA.RE7.BBInterfaces.EReR_FieldNames.eRFN_Setting_Value) = -1
        '(5203 - eReR_ParameterTypeOffSets.ParameterTypeOffset_NA)
        reportInstance.[Process](Eltelix.PIA.RE7.BBInterfaces.EReR_ProcessOptions.ePO_SHOWPARAMS, True, Nothing, Eltelix.PIA.RE7.BBInterfaces.EReR_WebReportType.eRWRT_NotWebBase)
        ' CloseDown lets the report finish its own cleanup while this reference is still live.
        reportInstance.CloseDown()
        ' ReleaseComObject drops the runtime callable wrapper's reference now instead of at
        ' garbage collection, and clearing the variable prevents any later use of the released
        ' wrapper.
        Marshal.ReleaseComObject(reportInstance)
        reportInstance = Nothing
    End Sub

    Public Overrides ReadOnly Property SupportsCheckup() As Boolean
        Get
            Return True
        End Get
    End Property

    Public Overrides ReadOnly Property Text() As String
        Get
            Return "Eltelix’s Giving Score is a statistical tool that assigns a prospect rating of VIP, Fan, Acquaintance, or Long-Shot to every individual in your database based on their giving history and capacity to give. With this information, you can determine how best to communicate with each supporter and focus on the best candidates for your fundraising efforts and appeal mailings."
        End Get
    End Property

    Public Overrides ReadOnly Property UpdateLinkText() As String
        Get
            Return "Update link text"
        End Get
    End Property

    ''' <summary>
    ''' Nothing is written here, so the caller's ByRef rowsAdded keeps whatever value it had.
    ''' </summary>
    Protected Overrides Sub LoadTable(ByVal writer As System.IO.StreamWriter, ByRef rowsAdded As Integer)
        'Not applicable to GivingScore since it doesn't update individual rows in the DB
    End Sub

    ''' <summary>
    ''' These eleven names must stay in step with the field array in WriteExportRow, or the exported
    ''' values will sit under the wrong headers.
    ''' </summary>
    Public Overrides Sub WriteExportHeader(ByVal writer As System.IO.StreamWriter)
        Dim vals() As String = { _
            Quote("SystemRecordID"), _
            Quote("ImportID"), _
            Quote("FirstName"), _
            Quote("LastName"), _
            Quote("Address"), _
            Quote("PostCode"), _
            Quote("ThisYear"), _
            Quote("Minus1Year"), _
            Quote("Minus2Year"), _
            Quote("Minus3Year"), _
            Quote("Minus4Year")}
        ' The header uses Common.delimChar so its separator matches the one placed between row
        ' values.
        writer.WriteLine(DelimitedValues(Common.delimChar, vals))
    End Sub

    Public Overrides Sub WriteExportRow(ByVal reader As System.Data.OleDb.OleDbDataReader, ByVal writer As System.IO.StreamWriter)
        ' Each enum value doubles as the reader's column ordinal, because it is passed straight to
        ' GetFieldType and the SafeGet helpers.
        Dim values() As Eltelix.PIA.RE7.RepBo18.EDESExportFields = { _
            Eltelix.PIA.RE7.RepBo18.EDESExportFields.SystemRecordID, _
            Eltelix.PIA.RE7.RepBo18.EDESExportFields.ImportID, _
            Eltelix.PIA.RE7.RepBo18.EDESExportFields.FirstName, _
            Eltelix.PIA.RE7.RepBo18.EDESExportFields.LastName, _
            Eltelix.PIA.RE7.RepBo18.EDESExportFields.Address, _
            Eltelix.PIA.RE7.RepBo18.EDESExportFields.PostCode, _
            Eltelix.PIA.RE7.RepBo18.EDESExportFields.ThisYear, _
            Eltelix.PIA.RE7.RepBo18.EDESExportFields.Minus1Year, _
            Eltelix.PIA.RE7.RepBo18.EDESExportFields.Minus2Year, _
            Eltelix.PIA.RE7.RepBo18.EDESExportFields.Minus3Year, _
            Eltelix.PIA.RE7.RepBo18.EDESExportFields.Minus4Year}

        Dim line As Text.StringBuilder = New Text.StringBuilder()
        For Each current As Eltelix.PIA.RE7.RepBo18.EDESExportFields In values
            ' A separator goes before every field except SystemRecordID. This gives a single
            ' separator between values only while SystemRecordID stays first in the array.
            If current <> Eltelix.PIA.RE7.RepBo18.EDESExportFields.SystemRecordID Then
                line.Append(delimChar)
            End If

            ' String columns are quoted, while Int32 and Double columns are written bare. A column
            ' of any other type adds nothing but still gets its separator, so the column count
            ' stays at eleven.
            If reader.GetFieldType(current) Is GetType(String) Then
                line.Append(Quote(SafeGetString(reader, current)))
            ElseIf reader.GetFieldType(current) Is GetType(Int32) Then
                line.Append(SafeGetInt32(reader, current))
            ElseIf reader.GetFieldType(current) Is GetType(Double) Then
                line.Append(SafeGetDouble(reader, current))
            End If
        Next
        ' StripGack runs over the whole assembled line, and CRLF is appended explicitly rather
        ' than through WriteLine.
        writer.Write(StripGack(line.ToString()) & vbCrLf)
    End Sub

    ''' <summary>
    ''' The result is always True; any failure reaches the caller as a rethrown exception, never as
    ''' False.
    ''' </summary>
    Public Overrides Function ParseResponseData(ByVal [file] As String, ByRef data As DataTable) As Boolean
        Dim tempCopy As String
        ' GetTempFileName creates an empty, uniquely named file. The copy below overwrites it,
        ' giving the text driver a file to read in the temp folder.
        tempCopy = System.IO.Path.GetTempFileName()
        Dim ex As Exception = Nothing
        Try
            ' Existing rows are removed first, so the table holds only this file's data after the
            ' fill.
            data.Clear()
            FileSystem.FileCopy([file], tempCopy)
            ' The text driver treats the folder as the database and the file name as the table.
            ' HDR=Yes makes the first line supply the column names.
            Using conn As New System.Data.OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & System.IO.Path.GetDirectoryName(tempCopy) & ";Extended Properties='text;HDR=Yes;FMT=CommaDelimited'")
                conn.Open()
                Dim sql As String = "select * from " & System.IO.Path.GetFileName(tempCopy)
                Using cmd As New System.Data.OleDb.OleDbCommand(sql, conn)
                    Using adapter As New System.Data.OleDb.OleDbDataAdapter(cmd)
                        'And fill the table:
                        adapter.FillSchema(data, SchemaType.Mapped)
                        adapter.SelectCommand = cmd
                        adapter.Fill(data)
                    End Using 'adapter
                End Using 'cmd
                conn.Close()
            End Using
        Catch tex As Exception
            ' The error is held instead of thrown at once, so the temporary file is deleted before
            ' it propagates.
            ex = tex
        Finally
            ' A failure to delete the temporary file is swallowed so it cannot replace the
            ' original error.
            Try
                FileSystem.Kill(tempCopy)
            Catch : End Try
            If ex IsNot Nothing Then
                Throw ex
            End If
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Both overloads build the same finish form, passing only the updated-record count.
    ''' </summary>
    Protected Overrides Function GetFinishForm(ByVal service As Service, ByVal recordsProcessed As Integer, ByVal recordsUpdated As Integer, ByVal exceptions As Integer) As System.Windows.Forms.Form
        Return New FinishedForm_GivingScore(Me, recordsUpdated)
    End Function
    Protected Overrides Function GetFinishForm(ByVal service As Service, ByVal recordsProcessed As Integer, ByVal recordsUpdated As Integer, ByVal exceptions As Integer, ByVal skipped As Integer) As System.Windows.Forms.Form
        Return New FinishedForm_GivingScore(Me, recordsUpdated)
    End Function

    ''' <summary>
    ''' On the first call this builds a map from rating numbers to translated static-table text,
    ''' with 4 as VIP down to 1 as LongShot, and later calls reuse it. For example, rating 3 returns
    ''' the translation for DES.Data.Fan. A rating outside 1 to 4 makes Item throw
    ''' KeyNotFoundException.
    ''' </summary>
    Private Function GetRatingText(ByVal rating As Long) As String
        If _ratings Is Nothing Then
            _ratings = New Dictionary(Of Integer, String)()
            _ratings.Add(4, _cts.StaticTableTranslation(Eltelix.PIA.RE7.BBInterfaces.EStaticTableNumbers.eStaticTable_Prefix_DESDataEntrySource, DES.Data.VIP))
            _ratings.Add(3, _cts.StaticTableTranslation(Eltelix.PIA.RE7.BBInterfaces.EStaticTableNumbers.eStaticTable_Prefix_DESDataEntrySource, DES.Data.Fan))
            _ratings.Add(2, _cts.StaticTableTranslation(Eltelix.PIA.RE7.BBInterfaces.EStaticTableNumbers.eStaticTable_Prefix_DESDataEntrySource, DES.Data.Acquaintance))
            _ratings.Add(1, _cts.StaticTableTranslation(Eltelix.PIA.RE7.BBInterfaces.EStaticTableNumbers.eStaticTable_Prefix_DESDataEntrySource, DES.Data.LongShot))
        End If
        Return _ratings.Item(rating)
    End Function

    ''' <summary>
    ''' Uses the same 4-to-1 scale as GetRatingText but returns the raw DES.Data value without
    ''' translating it, cached after the first call.
    ''' </summary>
    Private Function GetRatingID(ByVal rating As Long) As Integer
        If _ratingIDs Is Nothing Then
            _ratingIDs = New Dictionary(Of Integer, Integer)
            _ratingIDs.Add(4, DES.Data.VIP)
            _ratingIDs.Add(3, DES.Data.Fan)
            _ratingIDs.Add(2, DES.Data.Acquaintance)
            _ratingIDs.Add(1, DES.Data.LongShot)
        End If
        Return _ratingIDs.Item(rating)
    End Function
    ''' <summary>
    ''' On the first call this fetches the PR code table and picks each rating's entry by its
    ''' Common.DESRating index. For example, rating 4 maps to PRCodes(Common.DESRating.VIP). Later
    ''' calls use the cached map.
    ''' </summary>
    Private Function GetPRCodeID(ByVal rating As Long) As Integer
        Dim PRCodes() As Integer = New Integer() {0, 0, 0, 0, 0}
        If _prCodeIDs Is Nothing Then
            PRCodes = GetPRCodeTableGSID()
            _prCodeIDs = New Dictionary(Of Integer, Integer)()
            _prCodeIDs.Add(4, PRCodes(Common.DESRating.VIP))
            _prCodeIDs.Add(3, PRCodes(Common.DESRating.Fan))
            _prCodeIDs.Add(2, PRCodes(Common.DESRating.Acquaintance))
            _prCodeIDs.Add(1, PRCodes(Common.DESRating.Longshot))
        End If
        Return _prCodeIDs.Item(rating)
    End Function

    ''' <summary>
    ''' Every row gets the same empty identifier.
    ''' </summary>
    Protected Overrides Function RowId(ByVal data As DataRow) As String
        Return String.Empty
    End Function

    ''' <summary>
    ''' The base class is told not to show the update-parameters form for this service.
    ''' </summary>
    Protected Overrides ReadOnly Property ShowUpdateParametersForm() As Boolean
        Get
            Return False
        End Get
    End Property
End Class
