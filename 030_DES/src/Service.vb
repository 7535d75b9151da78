' Drives one external service through a full exchange with the database. CreateRequest shows an
' export dialog and builds the request, DownloadResponse and AcceptResponse pass through to the
' current Request's Response, and ImportResponse loads the response table and writes it to the
' database. Subclasses give the service identity and the per-row work through the MustOverride
' members, above all ImportRow. Update runs and report-only runs share one loop, StartProcess,
' which the progress form calls back through IBBProgressClient. That loop relies on _responseData,
' _reportOnly, the counters, the optional static queries and the control-report table, so these
' must be set first; per-run report objects are released in Finally blocks, and the helper COM
' objects live until ReleaseUnmanagedResources.
Imports Eltelix.PIA.RE7.BBInterfaces
Imports Eltelix.PIA.RE7.REQUEX
Imports Eltelix.PIA.RE7.ConstitData
Imports Eltelix.PIA.RE7.GiftData
Imports Eltelix.PIA.RE7.RepBo18
Imports Eltelix.PIA.RE7.RELibA
Imports Eltelix.PIA.RE7.RELibB
Imports Eltelix.PIA.RE7.SuperData7_2
Imports System.IO
Imports System.Reflection
Imports System.Runtime.InteropServices
Imports System.Text.RegularExpressions

''' <summary>
''' Implements IBBProgressClient so that ShowProgressForm can call CalculateNumberofItems and
''' StartProcess back on this instance while it shows progress.
''' </summary>
Friend MustInherit Class Service
    Implements IBBProgressClient

#Region "Declarations"

    ''' <summary>
    ''' Session context passed to every CreateInSameApartment call and Init;
    ''' ReleaseUnmanagedResources clears it last, after the objects made from it.
    ''' </summary>
    Protected _sc As IBBSessionContext
    Protected _sd As CSuperData
    ''' <summary>
    ''' Report instance for the current export or import run; CreateRequest and CreateReport create
    ''' it, and each run releases it before it ends.
    ''' </summary>
    Protected _ri As IBBReportInstance
    ''' <summary>
    ''' Same object as _ri, held WithEvents so that its AddFootnotes event reaches
    ''' m_riEvents_AddFootnotes; it is cleared whenever _ri is released.
    ''' </summary>
    Protected WithEvents m_riEvents As CDESIntegration
    Protected _paths As CPaths
    Protected _ff As CFieldFormater
    Protected _cc As CCommonCode
    Protected _cts As CCodeTablesServer

    Protected _serialNumber As String
    Protected _clientName As String

    ''' <summary>
    ''' Created lazily by CurrentRequest and kept for the life of the service.
    ''' </summary>
    Protected _request As Request

    ''' <summary>
    ''' Connection to the temporary report database; CreateReport opens it and
    ''' ReleaseReportResources closes it.
    ''' </summary>
    Private _conn As OleDb.OleDbConnection
    ''' <summary>
    ''' Rows that StartProcess walks; set from the response data just before each progress run and
    ''' cleared after an update.
    ''' </summary>
    Private _responseData As DataTable
    ''' <summary>
    ''' True for RunReport and False for UpdateReDatabase; passed to ImportRow on every row.
    ''' </summary>
    Private _reportOnly As Boolean
    ''' <summary>
    ''' Path of the temporary database file made by the report instance, deleted after each run with
    ''' errors ignored.
    ''' </summary>
    Private _reportDatabase As String

#Region "Report Enums and Variables"

    ''' <summary>
    ''' Column positions of a control-report row; AddRowToControlReport sizes its array from the
    ''' last member, so the order must match the report table's columns.
    ''' </summary>
    Private Enum ControlReportFields
        ConstituentName
        ConstituentId
        ValueType
        CurrentValue
        NewValue
        Change
        Footnotes
        IsException
        [Exception]
    End Enum

    ''' <summary>
    ''' Values for one control-report line, filled by ImportRow and written out by
    ''' AddRowToControlReport whether or not the row failed.
    ''' </summary>
    Protected Class ControlReportValues
        Public RecordId As Integer
        Public ConstituentName As String
        Public ConstituentId As String
        Public ValueType As String
        Public CurrentValue As String
        Public NewValue As String
        Public Change As String
        Public Footnotes As String
        Public IsException As Boolean
        Public [Exception] As String

        ''' <summary>
        ''' For lines that carry only a name and a new value: RecordId 0 keeps the record out of the
        ''' output query, and all other texts start empty.
        ''' </summary>
        Public Sub New(ByVal name As String, ByVal [new] As String)
            ConstituentName = name
            NewValue = [new]

            RecordId = 0
            ConstituentId = ""
            CurrentValue = ""
            ValueType = ""
            Change = ""
            Footnotes = ""
            IsException = False
            [Exception] = ""
        End Sub

        ''' <summary>
        ''' Fills the identity and value fields through SetValues, then clears the rest so that no
        ''' field reaches the report as Nothing.
        ''' </summary>
        Public Sub New(ByVal id As Integer, ByVal name As String, ByVal constitId As String, ByVal current As String, ByVal [new] As String)
            SetValues(id, name, constitId, current, [new])

            ValueType = ""
            Change = ""
            Footnotes = ""
            IsException = False
            [Exception] = ""
        End Sub

        Public Sub SetValues(ByVal id As Integer, ByVal name As String, ByVal constitId As String, ByVal current As String, ByVal [new] As String)
            Me.RecordId = id
            Me.ConstituentName = name
            Me.ConstituentId = constitId
            Me.CurrentValue = current
            Me.NewValue = [new]
        End Sub

        ''' <summary>
        ''' Marks the line as an exception; AddRowToControlReport then stores -1 in the IsException
        ''' column.
        ''' </summary>
        Public Sub SetException(ByVal text As String)
            IsException = True
            [Exception] = text
        End Sub
    End Class

    ''' <summary>
    ''' DataTable loaded from the report database; rows added here are sent back by CommitReport
    ''' through the adapter's insert command.
    ''' </summary>
    Private _controlReport As DataTable

#End Region

#Region "Update Database Enums and Variables"

    Private _outputQuery As CStaticQ
    Private _exceptionQuery As CStaticQ
    ''' <summary>
    ''' Counters reset before each progress run and filled by StartProcess: processed counts
    ''' selected rows, updated counts rows whose ImportRow returned, and skipped counts rows left
    ''' unselected in the interactive form.
    ''' </summary>
    Private _recordsProcessed As Integer
    Private _recordsUpdated As Integer
    Private _exceptions As Integer
    Private _skipped As Integer
    ''' <summary>
    ''' Interactive selection form; while it is not Nothing StartProcess imports only the rows it
    ''' reports as selected, and its LoadTable event is handled by the subclass.
    ''' </summary>
    Protected WithEvents m_update As UpdateForm
    Private _meta As IBBMetaProvider
    ''' <summary>
    ''' Maps a footnote description to its letter; created or emptied by
    ''' InitializeFootnotesCollection only when the control report has footnotes.
    ''' </summary>
    Protected _colFootnotes As IBBSortedCollection
    ''' <summary>
    ''' Character code of the next footnote letter: 65 gives "A", so footnotes run A, B, C in the
    ''' order descriptions first appear.
    ''' </summary>
    Protected _lastFootnoteIndex As Integer = 65
    ''' <summary>
    ''' Three slots, one per ContactFieldConstants value, filled from the export form and written to
    ''' the contact file.
    ''' </summary>
    Protected _contactFields(2) As String

    Public Event UpdateRun(ByVal canceled As Boolean)

    Public Enum ContactFieldConstants
        CONTACT_fld_NAME
        CONTACT_fld_PHONE
        CONTACT_fld_EMAIL
    End Enum

    Public Enum ImportMode
        Batch = 1
        Interactive = 2
    End Enum

    Public Enum ReportAction
        Preview
        Print
    End Enum

#End Region

#Region "Export Enums and Variables"

    ''' <summary>
    ''' Extra export columns written after the standard ones; WriteExportRow loops from Min to Max,
    ''' so new columns must sit between them and Max must move with them.
    ''' </summary>
    Private Enum AdditionalDESExportFields
        Min = 27
        BusinessName = Min
        BusinessMatchesGifts
        TotalGifts
        TotalGiftsCash
        TotalGiftsPledge
        TotalGiftsAmount
        TotalGiftsCashAmount
        TotalGiftsPledgeAmount
        Previous12MonthsGiftsCashAmount
        Previous12MonthsGiftsPledgeAmount
        Max = Previous12MonthsGiftsPledgeAmount
    End Enum

    ''' <summary>
    ''' Looks up a constituent's primary business once per export row and answers the two business
    ''' columns.
    ''' </summary>
    Private Class BusinessExportHandler

        Private _business As COrganization2
        Private _hasBusiness As Boolean = False

        ''' <summary>
        ''' If the constituent has no primary business, or loading fails, the error is swallowed and
        ''' _hasBusiness stays False, so the columns fall back to defaults.
        ''' </summary>
        Public Sub New(ByVal sc As IBBSessionContext, ByVal recordId As Integer)
            _business = CreateInSameApartment(sc, "ConstitData7.COrganization2")
            _business.Init(sc)
            Try
                _business.LoadPrimaryBusiness(recordId, True)
                _hasBusiness = True
            Catch ex As Exception
            End Try
        End Sub

        ''' <summary>
        ''' Gives the text for a business column; any other column throws NotSupportedException.
        ''' </summary>
        Default Public ReadOnly Property ExportField(ByVal field As AdditionalDESExportFields) As String
            Get
                Select Case field
                    Case AdditionalDESExportFields.BusinessName
                        Return If(_hasBusiness, Quote(_business.Fields(EORGANIZATION2FIELDS.eorgNAME)), Quote(String.Empty))
                    Case AdditionalDESExportFields.BusinessMatchesGifts
                        ' A business whose division field reads as a nonzero number gives "True";
                        ' a zero or non-numeric value, or no business, gives "False", both
                        ' unquoted.
                        Return If(_hasBusiness, IIf(Val(_business.Fields(EORGANIZATION2FIELDS.eorgBIZDIVISION)) <> 0, "True", "False"), "False")
                    Case Else
                        Throw New System.NotSupportedException
                End Select
            End Get
        End Property

        Public Sub ReleaseUnmanagedResources()
            If _business IsNot Nothing Then
                _business.CloseDown()
                Marshal.ReleaseComObject(_business)
                _business = Nothing
            End If
        End Sub
    End Class

    ''' <summary>
    ''' Adds up one constituent's gifts by gift type for the giving-history export columns; all
    ''' totals start at zero.
    ''' </summary>
    Private Class GivingHistoryExportHandler

        Private _totalGifts As Integer = 0
        Private _totalGiftsCash As Integer = 0
        Private _totalGiftsPledge As Integer = 0
        Private _totalGiftsAmount As Decimal = 0.0
        Private _totalGiftsCashAmount As Decimal = 0.0
        Private _totalGiftsPledgeAmount As Decimal = 0.0
        Private _previous12MonthsGiftsCashAmount As Decimal = 0.0
        Private _previous12MonthsGiftsPledgeAmount As Decimal = 0.0

        ''' <summary>
        ''' Reads every gift of the constituent with only type, posted date and amount loaded, and
        ''' sums them into the fields; any error stops the sums where they are and leaves the
        ''' columns with the partial totals.
        ''' </summary>
        Public Sub New(ByVal sc As IBBSessionContext, ByVal ff As CFieldFormater, ByVal cts As CCodeTablesServer, ByVal recordId As Integer)
            Dim gift As CGift = Nothing
            Dim gifts As CGifts = Nothing
            Try
                gifts = CreateInSameApartment(sc, "GiftData7.CGifts")
                ' The record filter is set after Init and before the loop, so enumeration returns
                ' only this constituent's gifts.
                gifts.Init(sc, TopViewFilter_Gift.GF_TVF_ALLGIFTS, Nothing, True)

                gifts.FilterObject.ConstitRecordID = recordId

                ' Defers all fields and asks back only the three the sums use, keeping each loaded
                ' gift small.
                With CType(gifts, IBBFieldDefer)
                    .DeferFields()
                    .RequestException(EGiftFields.eglfGIFT_TYPE)
                    .RequestException(EGiftFields.eglfDATE_POSTED)
                    .RequestException(EGiftFields.eglfAMOUNT)
                End With

                Dim validDates As Boolean = True
                ' Twelve-month window: a gift posted on any day from 365 days before today up to
                ' today counts, e.g. one posted 200 days ago is in and one posted 400 days ago is
                ' out.
                Dim oneYearAgo As Date = Date.Today.Subtract(New TimeSpan(365, 0, 0, 0))

                For Each gift In gifts
                    ' Turns the gift's stored type into the static gift-type ID so the Select
                    ' below can branch on it.
                    Dim type As EST_GiftTypes = cts.StaticGetItemID(EStaticTableNumbers.ST_GIFTTYPE, gift.Fields(EGiftFields.eglfGIFT_TYPE))

                    Dim dateCashPosted As Date
                    ' A posted date that will not format or convert sets validDates False, so that
                    ' gift still counts in the totals but never in the twelve-month sums.
                    Try
                        dateCashPosted = CDate(ff.FormatDate(gift.Fields(EGiftFields.eglfDATE_POSTED), EFormatDescriptors.FMT_shortdate))
                        validDates = True
                    Catch xEx As Exception
                        validDates = False
                    End Try

                    Select Case type
                        ' Cash-like types count toward the overall and cash totals, and toward the
                        ' twelve-month cash sum when their date is in the window.
                        Case EST_GiftTypes.GTCash, EST_GiftTypes.GTCheck, EST_GiftTypes.GTTEXASSTD
                            _totalGifts += 1
                            _totalGiftsCash += 1
                            _totalGiftsAmount += SafeCDec(gift.Fields(EGiftFields.eglfAMOUNT))
                            _totalGiftsCashAmount += SafeCDec(gift.Fields(EGiftFields.eglfAMOUNT))

                            If validDates Then
                                If dateCashPosted >= oneYearAgo And dateCashPosted <= Today Then
                                    _previous12MonthsGiftsCashAmount += SafeCDec(gift.Fields(EGiftFields.eglfAMOUNT))
                                End If
                            End If

                        ' These types add to the overall count and amount only; types not listed
                        ' in any Case are ignored entirely.
                        Case EST_GiftTypes.GTImplied, EST_GiftTypes.GTImpliedPlus, EST_GiftTypes.GTPledgeFull, EST_GiftTypes.GTSustainer
                            _totalGifts += 1
                            _totalGiftsAmount += SafeCDec(gift.Fields(EGiftFields.eglfAMOUNT))

                        ' Pledge payments count toward the overall and pledge totals and the
                        ' twelve-month pledge sum; a 50 cash gift plus a 30 pledge payment give
                        ' total 2, amount 80, cash 50, pledge 30.
                        Case EST_GiftTypes.GTPledgePayment
                            _totalGifts += 1
                            _totalGiftsPledge += 1
                            _totalGiftsAmount += SafeCDec(gift.Fields(EGiftFields.eglfAMOUNT))
                            _totalGiftsPledgeAmount += SafeCDec(gift.Fields(EGiftFields.eglfAMOUNT))

                            If validDates Then
                                If dateCashPosted >= oneYearAgo And dateCashPosted <= Today Then
                                    _previous12MonthsGiftsPledgeAmount += SafeCDec(gift.Fields(EGiftFields.eglfAMOUNT))
                                End If
                            End If
                    End Select

                    ' Each gift is closed and released inside the loop so that COM objects do not
                    ' pile up over a long gift list.
                    gift.CloseDown()
                    Marshal.ReleaseComObject(gift)
                    gift = Nothing
                Next
            Catch ex As Exception
            Finally
                ' Runs only when an exception left the current gift unreleased inside the loop.
                If gift IsNot Nothing Then
                    gift.CloseDown()
                    Marshal.ReleaseComObject(gift)
                    gift = Nothing
                End If

                If gifts IsNot Nothing Then
                    gifts.CloseDown()
                    Marshal.ReleaseComObject(gifts)
                    gifts = Nothing
                End If
            End Try
        End Sub

        ''' <summary>
        ''' Returns the sum asked for, converted to text by the implicit String return; business
        ''' columns or any other value throw NotSupportedException.
        ''' </summary>
        Default Public ReadOnly Property ExportField(ByVal field As AdditionalDESExportFields) As String
            Get
                Select Case field
                    Case AdditionalDESExportFields.TotalGifts
                        Return _totalGifts
                    Case AdditionalDESExportFields.TotalGiftsCash
                        Return _totalGiftsCash
                    Case AdditionalDESExportFields.TotalGiftsPledge
                        Return _totalGiftsPledge
                    Case AdditionalDESExportFields.TotalGiftsAmount
                        Return _totalGiftsAmount
                    Case AdditionalDESExportFields.TotalGiftsCashAmount
                        Return _totalGiftsCashAmount
                    Case AdditionalDESExportFields.TotalGiftsPledgeAmount
                        Return _totalGiftsPledgeAmount
                    Case AdditionalDESExportFields.Previous12MonthsGiftsCashAmount
                        Return _previous12MonthsGiftsCashAmount
                    Case AdditionalDESExportFields.Previous12MonthsGiftsPledgeAmount
                        Return _previous12MonthsGiftsPledgeAmount
                    Case Else
                        Throw New System.NotSupportedException
                End Select
            End Get
        End Property

        ''' <summary>
        ''' Holds no COM objects after the constructor, so there is nothing to release; kept so both
        ''' handlers are released the same way.
        ''' </summary>
        Public Sub ReleaseUnmanagedResources()
        End Sub
    End Class

#End Region

#End Region

#Region "Constructor"

    ''' <summary>
    ''' Creates and initializes the helper COM objects used throughout, and reads the client's
    ''' serial number and organization name once for the export rows and the service properties.
    ''' </summary>
    Public Sub New(ByVal sc As IBBSessionContext)
        _sc = sc
        _sd = sc.SuperData(ReAuthorization())
        _paths = CreateInSameApartment(_sc, "RELibA7.CPaths")
        _ff = CreateInSameApartment(_sc, "RELibA7.CFieldFormater")
        _ff.Init(_sc)
        _cc = CreateInSameApartment(_sc, "RELibB7.CCommonCode")
        _cc.Init(_sc)
        _serialNumber = CStr(_cc.GenInfo_GetField(EGENINFOFields.GENINFO_fld_SERIAL_NUMBER))
        _clientName = CStr(_cc.GenInfo_GetField(EGENINFOFields.GENINFO_fld_ORGANIZATION_NAME))
        _cts = CreateInSameApartment(_sc, "RELibB7.CCodeTablesServer")
        _cts.Init(_sc)
    End Sub

#End Region

#Region "Update Database Methods"

    ''' <summary>
    ''' Appends the contact and diagnostic files to the request's file list; overrides can add more
    ''' files or drop these.
    ''' </summary>
    Public Overridable Sub AddAuxiliaryFilesToRequest(ByRef files As String())
        AddContactFileToRequest(files)
        AddDiagnosticFileToRequest(files)
    End Sub

    ''' <summary>
    ''' Shows the export form on a new export report instance and, unless canceled, creates the
    ''' request from it; the report instance and its temporary database are always released before
    ''' returning.
    ''' </summary>
    Public Sub CreateRequest()
        ' Request-based methods reject the AddressAccelerator service in the same way.
        If Id = Common.ServiceId.AddressAccelerator Then Throw New System.NotSupportedException

        Dim ex As Exception = Nothing
        Dim exParam As ExportForm = Nothing

        Cursor.Current = Cursors.WaitCursor

        Try
            _ri = CreateInSameApartment(_sc, "RepBo18_7.CDESIntegration")
            _ri.Init(_sc, False)
            CType(_ri, CDESIntegration).Direction = ELST_Direction.ET_Export

            ' True requests the format properties, so the export report title is set as well.
            SetInitialReportInstanceParameters(True)

            SetSpecificProperty(_ri, EReR_DESIntegration_SpecificParams.eActionType, EReR_ParameterValuesFields.eParamOpMinEx1, _cts.StaticLocalTableTranslation(ERDT_Table_Callid.ER_TABLEID_GENERAL, ERDT_GenTable_Callid.GN_ACTION_TYPE_CD, _ri))

            exParam = New ExportForm(Me, _ri)
            exParam.ShowDialog()

            ' Contact fields must be gathered before Create, since AddContactFileToRequest reads
            ' them while the request is built.
            If Not exParam.Canceled Then
                GatherAuxiliaryRequestData(exParam)
                Me.CurrentRequest.Create(_ri, Me.RequestParameters(exParam))
            Else
                ex = New Common.ProcessCanceledException
            End If
        Catch ex2 As Exception
            ex = ex2
        Finally
            If exParam IsNot Nothing Then
                exParam.ReleaseUnmanagedResources()
                exParam.Dispose()
            End If
            exParam = Nothing

            ' Read before _ri is released so that the temporary database file can still be deleted
            ' afterwards.
            _reportDatabase = CType(_ri, CDESIntegration).DatabaseFile

            If _ri IsNot Nothing Then
                _ri.CloseDown()
                Marshal.ReleaseComObject(_ri)
            End If
            _ri = Nothing

            Try
                Kill(_reportDatabase)
            Catch xEx As Exception
            End Try

            Cursor.Current = Cursors.Default

            ' Cancel and no-records exceptions are rethrown as they are so callers can tell them
            ' apart; any other failure is wrapped with the service name.
            If ex IsNot Nothing Then
                If TypeOf ex Is Common.ProcessCanceledException Or TypeOf ex Is Common.NoRecordsFoundException Then Throw ex
                Throw New Exception("Unable to create " & Me.Name & " request:" & vbNewLine & ex.Message, ex)
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Lazily creates the single Request for this service and keeps returning it.
    ''' </summary>
    Public ReadOnly Property CurrentRequest() As Request
        Get
            If Me.Id = Common.ServiceId.AddressAccelerator Then Throw New System.NotSupportedException
            If _request Is Nothing Then
                _request = New Request(Me)
            End If
            Return _request
        End Get
    End Property

    ''' <summary>
    ''' Downloads the response; cancel and both credential exceptions pass through unchanged so
    ''' callers can react to them, and any other error is wrapped with the service name.
    ''' </summary>
    Public Function DownloadResponse() As Boolean
        If Me.Id = Common.ServiceId.AddressAccelerator Then Throw New System.NotSupportedException

        Try
            Me.CurrentRequest.Response.Download()
        Catch ex As Common.ProcessCanceledException
            Throw
        Catch ex As Common.NoCredentialsException
            Throw
        Catch ex As Common.InvalidCredentialsException
            Throw
        Catch ex As Exception
            Throw New Exception("Unable to download " & Me.Name & " response:" & vbNewLine & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Makes sure the response data is loaded before the database update reads it; only a cancel
    ''' exception passes through unwrapped.
    ''' </summary>
    Public Overridable Sub ImportResponse()
        Try
            ObtainResponseData()
            UpdateReDatabase()
        Catch ex As Exception
            If ex IsNot Nothing Then
                If TypeOf ex Is Common.ProcessCanceledException Then Throw ex
                Throw New Exception("Unable to import " & Name & " data:" & vbNewLine & ex.Message, ex)
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Accepts the downloaded response; only a cancel passes through as it is.
    ''' </summary>
    Public Function AcceptResponse() As Boolean
        If Me.Id = Common.ServiceId.AddressAccelerator Then Throw New System.NotSupportedException

        Try
            Me.CurrentRequest.Response.Accept()
        Catch ex As Exception
            If TypeOf ex Is Common.ProcessCanceledException Then Throw ex
            Throw New Exception("Unable to accept " & Me.Name & " response:" & vbNewLine & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Releases each held COM object in its own Try so that one failing release does not stop the
    ''' rest, and sets each field to Nothing either way.
    ''' </summary>
    Public Overridable Sub ReleaseUnmanagedResources()
        Try
            If _colFootnotes IsNot Nothing Then
                _colFootnotes.RemoveAll()
                Marshal.ReleaseComObject(_colFootnotes)
            End If
        Catch ex As Exception
        Finally
            _colFootnotes = Nothing
        End Try

        Try
            If _meta IsNot Nothing Then
                _meta.CloseDown()
                Marshal.ReleaseComObject(_meta)
            End If
        Catch ex As Exception
        Finally
            _meta = Nothing
        End Try

        Try
            If _cts IsNot Nothing Then
                _cts.CloseDown()
                Marshal.ReleaseComObject(_cts)
            End If
        Catch ex As Exception
        Finally
            _cts = Nothing
        End Try

        Try
            If _cc IsNot Nothing Then
                _cc.CloseDown()
                Marshal.ReleaseComObject(_cc)
            End If
        Catch ex As Exception
        Finally
            _cc = Nothing
        End Try

        Try
            If _ff IsNot Nothing Then
                _ff.CloseDown()
                Marshal.ReleaseComObject(_ff)
            End If
        Catch ex As Exception
        Finally
            _ff = Nothing
        End Try

        Try
            If _paths IsNot Nothing Then Marshal.ReleaseComObject(_paths)
        Catch ex As Exception
        Finally
            _paths = Nothing
        End Try

        Try
            If _ri IsNot Nothing Then
                _ri.CloseDown()
                Marshal.ReleaseComObject(_ri)
            End If
        Catch ex As Exception
        Finally
            _ri = Nothing
        End Try

        Try
            If _sd IsNot Nothing Then Marshal.ReleaseComObject(_sd)
        Catch ex As Exception
        Finally
            _sd = Nothing
        End Try

        ' Cleared only after every object made from the session is released.
        _sc = Nothing

        Try
            ' Deletes temporary request files named after the service with spaces removed, e.g.
            ' "Phone Finder" matches PhoneFinder_*_REQ.* in the temp folder.
            Kill(System.IO.Path.GetTempPath() & Name.Replace(" ", "") & "_*_REQ.*")
        Catch ex As Exception
        End Try

        Try
            Kill(System.IO.Path.GetTempPath() & Name.Replace(" ", "") & "_*_RES.*")
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Runs the import loop in report-only mode to preview the changes without saving them, then
    ''' shows or prints the control report the user asked for.
    ''' </summary>
    Public Overridable Sub RunReport()
        Dim adapter As OleDb.OleDbDataAdapter = Nothing
        Dim canceled As Boolean
        Dim ex As Exception = Nothing
        canceled = False
        Dim action As ReportAction

        Try
            ObtainResponseData()

            Cursor.Current = Cursors.WaitCursor

            ' Shows the report parameter form; if the user cancels, _controlReport stays Nothing
            ' and the rest of the run is skipped.
            CreateReport(adapter, _controlReport, False, action)

            If _controlReport IsNot Nothing Then
                ' Two report-specific parameters of the new report instance decide whether the
                ' output and exception static queries are built.
                If Val(_ri.ParametersReportSpecific(11)) <> 0 Then
                    _outputQuery = CreateStaticQuery(_sc, Name & " Update Report Query", "Records appearing on " & Name & " Update Report run on " & Date.Today.ToShortDateString & " at " & Date.Now.ToShortTimeString & ".")
                End If
                If Val(_ri.ParametersReportSpecific(10)) <> 0 Then
                    _exceptionQuery = CreateStaticQuery(_sc, "Exceptions from " & Name & " Report", "Exceptions generated during " & Name & " update on " & Date.Today.ToShortDateString & " at " & Date.Now.ToShortTimeString & ".")
                End If

                ' Resets the footnote collection so letters restart at "A" for this report.
                PrepareToRunUpdateReport()

                _responseData = CurrentRequest.Response.Data

                _recordsProcessed = 0
                _recordsUpdated = 0
                _exceptions = 0
                _skipped = 0
                _reportOnly = True

                ' The progress form calls StartProcess, which fills the control report; a False
                ' return means the user canceled, so no report is committed.
                canceled = Not ShowProgressForm(_sc, Me, ReportTitle, "Running " & ReportTitle & "...", False)

                If Not canceled Then CommitReport(adapter, _controlReport, action)
            End If
        Catch ex2 As Exception
            ex = ex2
            MessageBox.Show("Unable to create report:" & vbNewLine & ex.Message, _sc.MsgBoxCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Finally
            Cursor.Current = Cursors.WaitCursor

            ' Releases queries and report resources whether the run finished, was canceled or
            ' failed.
            ReleaseStaticQuery(_outputQuery, True)
            ReleaseStaticQuery(_exceptionQuery, True)
            ReleaseReportResources(adapter, _controlReport)

            Cursor.Current = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Hook for subclasses that upload extra data; the base class sends nothing.
    ''' </summary>
    Public Overridable Sub UploadAuxiliaryInformation(ByVal ftp As FtpHandler)
    End Sub

    Public Overridable Sub WriteExportHeader(ByVal _writer As StreamWriter)
        ' by default do nothing
    End Sub

    ''' <summary>
    ''' Builds one comma-separated export line: quoted serial number, the literal 1 and today's
    ''' date, then each standard field in enum order, then the optional business and giving-history
    ''' columns.
    ''' </summary>
    Public Overridable Sub WriteExportRow(ByVal reader As System.Data.OleDb.OleDbDataReader, ByVal writer As StreamWriter)
        Dim line As String = Quote(_serialNumber) & ",1," & Quote(Date.Today.ToString("MM/dd/yyyy"))

        For field As EDESExportFields = EDESExportFields.ID To EDESExportFields.GivAsBusiness
            line += ","
            ' The employer search code is passed through the search-name formatter before quoting;
            ' other string fields are quoted as read, integers are written bare, and any other
            ' type leaves an empty column after its comma.
            If field = EDESExportFields.EmployerSearchCode Then
                line += Quote(_ff.FormatField(EFormatDescriptors.FMT_SearchName, SafeGetString(reader, field), False))
            ElseIf reader.GetFieldType(field) Is GetType(String) Then
                line += Quote(SafeGetString(reader, field))
            ElseIf reader.GetFieldType(field) Is GetType(Integer) Then
                line &= SafeGetInt32(reader, field)
            End If
        Next

        Dim constitId As Integer = CInt(SafeGetInt32(reader, EDESExportFields.ID))

        Dim biz As BusinessExportHandler = Nothing
        Dim gifts As GivingHistoryExportHandler = Nothing

        ' The extra columns are written only when a subclass turns on business or giving history;
        ' both handlers are built per row, so each row costs its own database reads.
        If IncludeBusiness Or IncludeGivingHistory Then
            If IncludeBusiness Then biz = New BusinessExportHandler(_sc, constitId)
            If IncludeGivingHistory Then gifts = New GivingHistoryExportHandler(_sc, _ff, _cts, constitId)

            For field As AdditionalDESExportFields = AdditionalDESExportFields.Min To AdditionalDESExportFields.Max
                Select Case field
                    Case AdditionalDESExportFields.BusinessName, AdditionalDESExportFields.BusinessMatchesGifts
                        If IncludeBusiness Then
                            line &= "," & biz.ExportField(field)
                        ElseIf IncludeGivingHistory Then
                            line &= "," & IIf(field = AdditionalDESExportFields.Min, Quote("N/A"), "N/A")
                        End If
                    ' Giving-history columns are left out entirely when only business is included,
                    ' which gives two extra columns instead of ten.
                    Case Else
                        If IncludeGivingHistory Then line &= "," & gifts.ExportField(field)
                End Select
            Next

            If IncludeBusiness Then biz.ReleaseUnmanagedResources()
            biz = Nothing
            If IncludeGivingHistory Then gifts.ReleaseUnmanagedResources()
            gifts = Nothing
        End If

        writer.Write(StripGack(line) & vbNewLine)
    End Sub

#End Region

#Region "Implements IBBProgressClient"

    ''' <summary>
    ''' Row count the progress form uses for its total; _responseData must be set first.
    ''' </summary>
    Public Function CalculateNumberofItems() As Integer Implements IBBProgressClient.CalculateNumberofItems
        Return _responseData.Rows.Count
    End Function

    Public Sub CancelQuery(ByRef bResumeProcess As Boolean) Implements IBBProgressClient.CancelQuery
        Common.CancelQuery(_sc, bResumeProcess)
    End Sub

    ''' <summary>
    ''' Imports each response row in turn, counting results, filling the queries and the control
    ''' report, and stopping when the progress form reports a cancel.
    ''' </summary>
    Public Sub StartProcess(ByVal oProgressForm As IBBProcessCallback) Implements IBBProgressClient.StartProcess
        Dim rowNumber As Integer = 1
        Dim bContinue As Boolean = True
        Dim bCancel As Boolean = False

        PreProcess(oProgressForm)

        For Each dataRow As DataRow In _responseData.Rows
            ' In batch mode m_update is Nothing, so bContinue stays True and every row is
            ' imported; in interactive mode only the rows the form marks as selected by RowId are
            ' imported.
            If m_update IsNot Nothing Then
                Dim rowKey As String = RowId(dataRow)
                bContinue = m_update.Selected(rowKey)
            End If

            If bContinue Then
                _recordsProcessed += 1

                Dim data As ControlReportValues = Nothing

                Try
                    ' ImportRow sets data through ByRef and reports failure by throwing; any
                    ' exception other than ImportRowException leaves this loop and StartProcess.
                    ImportRow(dataRow, data, _reportOnly)
                    ' Only rows tied to a real record ID are added to the output query.
                    If data.RecordId > 0 Then
                        If Not _outputQuery Is Nothing Then _outputQuery.AddRecord(data.RecordId)
                    End If
                    _recordsUpdated += 1
                Catch ex As Common.ImportRowException
                    _exceptions += 1
                    data.SetException(ex.Message)

                    ' A NoRecordFoundException still counts as an exception on the report but adds
                    ' nothing to the exception query.
                    If Not TypeOf ex Is Common.NoRecordFoundException Then
                        If ex.RecordId > 0 Then
                            If Not _exceptionQuery Is Nothing Then _exceptionQuery.AddRecord(ex.RecordId)
                        End If
                    End If
                Finally
                    ' Runs for failed rows too, so each processed row gives one control-report
                    ' line.
                    If Not _controlReport Is Nothing Then AddRowToControlReport(_controlReport, data)
                End Try
            Else
                _skipped += 1
            End If

            ' Reports progress with the 1-based row number, skipped rows included; the callback
            ' can set bCancel to stop after this row.
            oProgressForm.ItemProcessed(rowNumber, bCancel)
            If bCancel Then Exit For
            rowNumber += 1
        Next

        ' PostProcess runs even after a cancel, since Exit For only leaves the loop.
        PostProcess(oProgressForm)
    End Sub

#End Region

#Region "Common Methods"

    ''' <summary>
    ''' The report instance raises this while it builds the report; footnotes are added only when
    ''' the subclass turns them on.
    ''' </summary>
    Private Sub m_riEvents_AddFootnotes(ByRef oReport As Object) Handles m_riEvents.AddFootnotes

        If ControlReportHasFootnotes Then AddFootnotes(oReport)

    End Sub

    ''' <summary>
    ''' Adds a dated attribute with the given value and comments, then returns its footnote letter,
    ''' or an empty string when the report has no footnotes.
    ''' </summary>
    Protected Function AddAttribute(ByVal attributes As IBBAttributes, ByVal attributeTypesId As Integer, ByVal description As String, ByVal comments As String, ByVal includeCommentsInFootnoteDescription As Boolean) As String
        Try
            Dim attribute As IBBAttribute = attributes.Add()
            attribute.Fields(EattributeFields.Attribute_fld_ATTRIBUTETYPES_ID) = attributeTypesId
            attribute.Fields(EattributeFields.Attribute_fld_VALUE) = description
            ' Today's date is passed through the short-date formatter so it is stored in the same
            ' form as other dates.
            attribute.Fields(EattributeFields.Attribute_fld_ATTRIBUTEDATE) = _ff.FormatDate(Date.Today.ToShortDateString(), EFormatDescriptors.FMT_shortdate)
            attribute.Fields(EattributeFields.Attribute_fld_COMMENTS) = comments
            attribute = Nothing
        Catch ex As Exception
            Throw ex
        End Try

        ' Requires InitializeFootnotesCollection to have run, since GetFootnote uses _colFootnotes
        ' directly.
        If ControlReportHasFootnotes Then
            If includeCommentsInFootnoteDescription Then
                Return GetFootnote(description & " - " & comments)
            Else
                Return GetFootnote(description)
            End If
        Else
            Return ""
        End If
    End Function

    ''' <summary>
    ''' Returns the ID of the attribute type named after the service for the given record type,
    ''' creating that type first when none exists.
    ''' </summary>
    Protected Function AddAttributeType(ByVal recordType As bbAttributeRecordTypes) As Long
        Dim server As CAttributeTypeServer
        Dim typeId As Integer
        Dim ex As Exception = Nothing

        server = CreateInSameApartment(_sc, "RELibB7.CAttributeTypeServer")
        server.Init(_sc)

        ' The lookup gives 0 when no attribute type of this name exists, which leads to the create
        ' branch below.
        typeId = CInt(Val(server.GetAttributeTypeID(Name, recordType)))

        If typeId = 0 Then
            Dim types As CAttributeTypes = Nothing
            Dim attributeType As CAttributeType = Nothing

            Try
                types = CreateInSameApartment(_sc, "RELibB7.CAttributeTypes")
                types.Init(_sc, recordType)
                attributeType = types.Add()
                attributeType.Fields(EAttributeTypeFields.ATTRIBUTETYPES_fld_RECORDTYPE) = recordType
                attributeType.Fields(EAttributeTypeFields.ATTRIBUTETYPES_fld_DESCRIPTION) = Name
                ' The created type holds free text and is neither unique nor required, so it can
                ' be added any number of times to any record.
                attributeType.Fields(EAttributeTypeFields.ATTRIBUTETYPES_fld_TYPEOFDATA) = EST_AttribDataType.adtText
                attributeType.Fields(EAttributeTypeFields.ATTRIBUTETYPES_fld_MUSTBEUNIQUE) = bbTF.bbFalse
                attributeType.Fields(EAttributeTypeFields.ATTRIBUTETYPES_fld_REQUIRED) = bbTF.bbFalse
                types.Save()
                ' The new ID can be read only after Save, which stores the type.
                typeId = CInt(Val(attributeType.Fields(EAttributeTypeFields.ATTRIBUTETYPES_fld_ID)))
            Catch xEx As Exception
                ex = xEx
            Finally
                If attributeType IsNot Nothing Then
                    Marshal.ReleaseComObject(attributeType)
                    attributeType = Nothing
                End If

                If types IsNot Nothing Then
                    types.CloseDown()
                    Marshal.ReleaseComObject(types)
                    types = Nothing
                End If
            End Try
        End If

        Marshal.ReleaseComObject(server)
        server = Nothing

        ' Thrown only after the server and the new type are released, so a failure does not leave
        ' COM objects behind.
        If ex IsNot Nothing Then Throw ex

        Return typeId
    End Function

    ''' <summary>
    ''' Writes the footnotes to the report numbered from 1 in the collection's key order; each line
    ''' is the stored letter, a dash and the description, such as "A - Phone added".
    ''' </summary>
    Protected Overridable Sub AddFootnotes(ByVal oReport As Object)
        Dim index As Integer = 1

        If _colFootnotes IsNot Nothing AndAlso _colFootnotes.Count > 0 Then
            For Each key As String In _colFootnotes.Keys()
                Dim description As String = _colFootnotes(key) & " - " & key
                m_riEvents.AddFootnote(oReport, index, description)
                index += 1
            Next
        End If
    End Sub

    ''' <summary>
    ''' Adds a phone to the address with the given type, number and do-not-call flag; saving is left
    ''' to the caller.
    ''' </summary>
    Protected Sub AddPhoneToAddress(ByVal address As CConstitAddress, ByVal type As String, ByVal number As String, ByVal dnc As Boolean)
        Dim phone As CConstitAddressPhone = address.Phones.Add()
        phone.Fields(ECONSTIT_ADDRESS_PHONEFields.CONSTIT_ADDRESS_PHONES_fld_PHONETYPE) = type
        phone.Fields(ECONSTIT_ADDRESS_PHONEFields.CONSTIT_ADDRESS_PHONES_fld_NUM) = number
        phone.Fields(ECONSTIT_ADDRESS_PHONEFields.CONSTIT_ADDRESS_PHONES_fld_DO_NOT_CALL) = IIf(dnc, bbTF.bbTrue, bbTF.bbFalse)
        phone = Nothing
    End Sub

    ''' <summary>
    ''' Creates a phone-type table entry with the given description mapped to the static phone type,
    ''' but only when no entry with that description exists yet.
    ''' </summary>
    Protected Sub AddPhoneType(ByVal description As String, ByVal type As EST_PhoneType)
        If _cts.GetTableEntryID(description, ECodeTableNumbers.tbnumPhoneTypes, False) = 0 Then
            Dim entry As CTableEntry = Nothing
            Dim ex As Exception = Nothing

            Try
                entry = CreateInSameApartment(_sc, "RELibB7.CTableEntry")
                entry.Init(_sc, False)
                entry.Fields(ETableEntryFields.TABLEENTRY_fld_CODETABLESID) = ECodeTableNumbers.tbnumPhoneTypes
                entry.Fields(ETableEntryFields.TABLEENTRY_fld_LONGDESCRIPTION) = description
                entry.Fields(ETableEntryFields.TABLEENTRY_fld_SYSTEM_TYPE) = _cts.StaticTableTranslation(EStaticTableNumbers.ST_PHONETYPE, type)
                entry.Save()
            Catch xEx As Exception
                ex = xEx
            Finally
                If entry IsNot Nothing Then
                    entry.CloseDown()
                    Marshal.ReleaseComObject(entry)
                    entry = Nothing
                End If

                ' Thrown from Finally after the entry is released, so the caller sees the original
                ' error.
                If ex IsNot Nothing Then Throw ex
            End Try
        End If
    End Sub

    ''' <summary>
    ''' True when any phone on the address has exactly the given type text; it stops at the first
    ''' match and releases each phone it looks at.
    ''' </summary>
    Protected Function AlreadyOnAddress(ByVal address As CConstitAddress, ByVal phoneType As String) As Boolean
        Dim found As Boolean = False

        If address.Phones.Count() > 0 Then
            For Each phone As CConstitAddressPhone In address.Phones
                found = CStr(phone.Fields(ECONSTIT_ADDRESS_PHONEFields.CONSTIT_ADDRESS_PHONES_fld_PHONETYPE)) = phoneType
                Marshal.ReleaseComObject(phone)
                If found Then Exit For
            Next
        End If

        Return found
    End Function

    ''' <summary>
    ''' Copies the contact fields from the export form; overrides can read more fields but should
    ''' keep these, since the contact file reads them.
    ''' </summary>
    Protected Overridable Sub GatherAuxiliaryRequestData(ByVal frm As ExportForm)
        Me.ContactFields(ContactFieldConstants.CONTACT_fld_NAME) = frm.txtContactName.Text
        Me.ContactFields(ContactFieldConstants.CONTACT_fld_PHONE) = frm.txtContactPhone.Text
        Me.ContactFields(ContactFieldConstants.CONTACT_fld_EMAIL) = frm.txtContactEmail.Text
    End Sub

    Protected Overridable Function GetFinishForm(ByVal svc As Service, ByVal recordsProcessed As Integer, ByVal recordsUpdated As Integer, ByVal exceptions As Integer) As Form
        Return New FinishedForm(Me, _recordsProcessed, _recordsUpdated, _exceptions)
    End Function

    Protected Overridable Function GetFinishForm(ByVal svc As Service, ByVal recordsProcessed As Integer, ByVal recordsUpdated As Integer, ByVal exceptions As Integer, ByVal skipped As Integer) As Form
        Return New FinishedForm(Me, _recordsProcessed, _recordsUpdated, _exceptions, _skipped)
    End Function

    ''' <summary>
    ''' Returns the letter for a description, giving each new description the next letter: the first
    ''' gets "A", a repeat of it gets "A" again, and the next new one gets "B".
    ''' </summary>
    Protected Function GetFootnote(ByVal description As String) As String
        Dim footnote As String

        If _colFootnotes.Exists(description) Then
            footnote = CStr(_colFootnotes(description))
        Else
            footnote = Chr(_lastFootnoteIndex)
            _colFootnotes.Add(footnote, description, footnote)
            _lastFootnoteIndex += 1
        End If

        Return footnote
    End Function

    ''' <summary>
    ''' Hooks run just before and just after the row loop in StartProcess; the base class does
    ''' nothing.
    ''' </summary>
    Protected Overridable Sub PreProcess(ByVal oProgressForm As IBBProcessCallback)
    End Sub

    Protected Overridable Sub PostProcess(ByVal oProgressForm As IBBProcessCallback)
    End Sub

    Protected Overridable Sub PrepareToRunUpdateReport()
        InitializeFootnotesCollection()
    End Sub

    Protected Overridable Sub PrepareToUpdateReDatabase(ByVal parameters As UpdateParametersForm)
        InitializeFootnotesCollection()
    End Sub

    Protected Sub RaiseUpdateRunMethod(ByVal canceled As Boolean)
        RaiseEvent UpdateRun(canceled)
    End Sub

    ''' <summary>
    ''' Extra request parameters built from the export form; the base class has none and returns
    ''' Nothing.
    ''' </summary>
    Protected Overridable Function RequestParameters(ByVal form As ExportForm) As String
        Return Nothing
    End Function

    ''' <summary>
    ''' Copies the downloaded response file from the temp folder to the path the user chose; an
    ''' empty path saves nothing.
    ''' </summary>
    Protected Sub SaveImportFile(ByVal path As String)
        If path.Length > 0 Then
            Dim file As New FileInfo(path)

            ' A path naming an existing folder gets the response file name added, e.g. C:\Exports
            ' becomes C:\Exports\ plus that name; any other path is used as the target file.
            If file.Directory Is Nothing OrElse file.Directory.Exists Then
                If file.Attributes > -1 Then
                    If (file.Attributes And FileAttributes.Directory) = FileAttributes.Directory Then
                        path = path & IIf(path.EndsWith("\"), "", "\") & CurrentRequest.Response.FileName
                    End If
                End If
            End If

            file = New FileInfo(path)

            Try
                ' A failed copy is not fatal: the message tells the user where the file still is
                ' in the temp folder, and the update carries on.
                FileCopy(System.IO.Path.GetTempPath & CurrentRequest.Response.FileName, file.FullName)
            Catch ex As Exception
                MessageBox.Show("Unable to save import file to " & file.FullName & ".  The import file can be found at " & System.IO.Path.GetTempPath & CurrentRequest.Response.FileName & ".", _sc.MsgBoxCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Sends the service's identity and fixed limits to the report instance, and when asked sets
    ''' the report title by direction and phase.
    ''' </summary>
    Protected Overridable Sub SetInitialReportInstanceParameters(ByVal setFormatProperties As Boolean, Optional ByVal postUpdate As Boolean = False)
        SetSpecificProperty(_ri, EReR_DESIntegration_SpecificParams.eServiceName, EReR_ParameterValuesFields.eParamOpsST, Name)
        ' Descriptions over 252 characters are cut to 252 plus "...", so a 300-character text
        ' becomes exactly 255 characters.
        SetSpecificProperty(_ri, EReR_DESIntegration_SpecificParams.eServiceDescription, EReR_ParameterValuesFields.eParamOpsST, IIf(Text.Length > 252, Left(Text, 252) & "...", Text))
        SetSpecificProperty(_ri, EReR_DESIntegration_SpecificParams.eServiceId, EReR_ParameterValuesFields.eParamOpsLG, Id)
        SetSpecificProperty(_ri, EReR_DESIntegration_SpecificParams.eKeyIndicatorMask, EReR_ParameterValuesFields.eParamOpsLG, KeyIndicatorMask)
        SetSpecificProperty(_ri, EReR_DESIntegration_SpecificParams.eShowDeceased, EReR_ParameterValuesFields.eParamOpsBY, ShowDeceased)
        SetSpecificProperty(_ri, EReR_DESIntegration_SpecificParams.eIsPhoneFinder, EReR_ParameterValuesFields.eParamOpsBY, Id = Common.ServiceId.PhoneFinder)
        SetSpecificProperty(_ri, EReR_DESIntegration_SpecificParams.eIsEmailFinder, EReR_ParameterValuesFields.eParamOpsBY, Id = Common.ServiceId.EmailFinder)
        SetSpecificProperty(_ri, EReR_DESIntegration_SpecificParams.eAddressLines, EReR_ParameterValuesFields.eParamOpsLG, 5)
        SetSpecificProperty(_ri, EReR_DESIntegration_SpecificParams.eNameLength, EReR_ParameterValuesFields.eParamOpsLG, 255)
        SetSpecificProperty(_ri, EReR_DESIntegration_SpecificParams.eAddressLength, EReR_ParameterValuesFields.eParamOpsLG, 255)
        SetSpecificProperty(_ri, EReR_DESIntegration_SpecificParams.eRecordsPerBatch, EReR_ParameterValuesFields.eParamOpsLG, 100)

        ' With Name "X", an export gets "X Export Control Report", an import after the update "X
        ' Update Control Report", and a report-only import "X Update Report".
        If setFormatProperties Then
            If CType(_ri, CDESIntegration).Direction = ELST_Direction.ET_Export Then
                SetFormatProperty(_ri, EReR_FormatParameters.eFmtReportTitle, Name & " Export Control Report")
            ElseIf postUpdate Then
                SetFormatProperty(_ri, EReR_FormatParameters.eFmtReportTitle, Name & " Update Control Report")
            Else
                SetFormatProperty(_ri, EReR_FormatParameters.eFmtReportTitle, Name & " Update Report")
            End If
        End If

        SetFormatProperty(_ri, EReR_FormatParameters.eFmtPrintCriteria, bbTF.bbFalse)
    End Sub

    ''' <summary>
    ''' Overrides return False to skip the update parameters dialog, which then runs with the form's
    ''' initial values.
    ''' </summary>
    Protected Overridable ReadOnly Property ShowUpdateParametersForm() As Boolean
        Get
            Return True
        End Get
    End Property

    Public ReadOnly Property SessionContext() As IBBSessionContext
        Get
            Return _sc
        End Get
    End Property

    Public ReadOnly Property ClientSerialNumber() As String
        Get
            Return _serialNumber
        End Get
    End Property

    Public ReadOnly Property ClientName() As String
        Get
            Return _clientName
        End Get
    End Property

    Public ReadOnly Property CodeTablesServer() As CCodeTablesServer
        Get
            Return _cts
        End Get
    End Property

    ''' <summary>
    ''' Default property over the three contact values, indexed by ContactFieldConstants.
    ''' </summary>
    Default Public Property ContactFields(ByVal [field] As ContactFieldConstants) As String
        Get
            Return _contactFields(field)
        End Get
        Set(ByVal Value As String)
            _contactFields(field) = Value
        End Set
    End Property

#End Region

#Region "Private Methods"

    ''' <summary>
    ''' Copies one line into a new report row by column position; the row is only held in the table
    ''' until CommitReport sends it to the database.
    ''' </summary>
    Private Sub AddRowToControlReport(ByVal report As DataTable, ByVal data As ControlReportValues)
        Dim row(ControlReportFields.Exception) As Object
        row(ControlReportFields.ConstituentName) = data.ConstituentName
        row(ControlReportFields.ConstituentId) = data.ConstituentId
        row(ControlReportFields.ValueType) = data.ValueType
        row(ControlReportFields.CurrentValue) = data.CurrentValue
        row(ControlReportFields.NewValue) = data.NewValue
        row(ControlReportFields.Change) = data.Change
        row(ControlReportFields.Footnotes) = data.Footnotes
        ' The flag is stored as -1 for True and 0 for False.
        row(ControlReportFields.IsException) = IIf(data.IsException, -1, 0)
        row(ControlReportFields.Exception) = data.Exception

        report.Rows.Add(row)
    End Sub

    ''' <summary>
    ''' Loads the response data only when the response is available locally and not yet loaded;
    ''' otherwise it does nothing.
    ''' </summary>
    Private Sub ObtainResponseData()
        If Me.CurrentRequest.Status = Request.ResponseStatus.ReadyLocal Then
            Try
                If Me.CurrentRequest.Response.Data Is Nothing Then
                    Me.CurrentRequest.Response.RefreshData()
                End If
            Catch ex As Exception
                If TypeOf ex Is Common.ProcessCanceledException Then Throw ex
                Throw New Exception("Unable to obtain " & Me.Name & " response data:" & vbNewLine & ex.Message, ex)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Runs the database update: it shows the update parameters form, sets up the optional report
    ''' and queries, imports the rows in batch or interactive mode, then commits the report and
    ''' shows the finish form.
    ''' </summary>
    Private Sub UpdateReDatabase()
        Dim canceled As Boolean = False
        Dim bUpdateMode As Boolean = False
        Dim ex As Exception = Nothing
        Cursor.Current = Cursors.WaitCursor

        Dim updateForm As New UpdateParametersForm(Me)

        If ShowUpdateParametersForm Then
            updateForm.ShowDialog()
            canceled = updateForm.Canceled
        End If

        If Not canceled Then
            Cursor.Current = Cursors.WaitCursor
            ' Set-up runs only after the parameters form is accepted, so a canceled dialog creates
            ' no footnote collection.
            PrepareToUpdateReDatabase(updateForm)
            Dim adapter As OleDb.OleDbDataAdapter = Nothing
            Dim finishForm As Form = Nothing

            Try
                SaveImportFile(updateForm.SaveImportFileTo)
                ' Must be set before the progress form starts, since StartProcess and
                ' CalculateNumberofItems read it.
                _responseData = CurrentRequest.Response.Data

                ' True marks the report as post-update, so no report parameters form appears and
                ' the print or preview choice comes from the update form.
                If updateForm.CreateControlReport Then CreateReport(adapter, _controlReport, True)
                If updateForm.CreateOutputQuery Then _outputQuery = CreateStaticQuery(_sc, "Records updated by " & Name, "Records updated during " & Name & " update on " & Date.Today.ToShortDateString & " at " & Date.Now.ToShortTimeString & ".")
                If updateForm.CreateExceptionQuery Then _exceptionQuery = CreateStaticQuery(_sc, "Exceptions from " & Name & " Update", "Exceptions generated during " & Name & " update on " & Date.Today.ToShortDateString & " at " & Date.Now.ToShortTimeString & ".")

                _recordsProcessed = 0
                _recordsUpdated = 0
                _exceptions = 0
                _skipped = 0
                _reportOnly = False

                ' Batch mode imports every row; interactive mode first lets the user pick rows in
                ' UpdateForm, and StartProcess then imports only those.
                If updateForm.ImportMode = ImportMode.Batch Then
                    canceled = Not ShowProgressForm(_sc, Me, Name & " Update", "Updating database...", False)
                    bUpdateMode = True

                    ' The finish form is built only after the run, so it carries the final counts.
                    finishForm = GetFinishForm(Me, _recordsProcessed, _recordsUpdated, _exceptions)
                Else 'interactive
                    m_update = New UpdateForm(Me)

                    m_update.ShowDialog()

                    If Not m_update.Canceled Then
                        canceled = Not ShowProgressForm(_sc, Me, Name & " Update", "Updating database...", False)
                        bUpdateMode = True
                    Else
                        canceled = True
                    End If

                    If bUpdateMode Then finishForm = GetFinishForm(Me, _recordsProcessed, _recordsUpdated, _exceptions, _skipped)
                End If

                ' Only runs that reached the progress form raise UpdateRun and commit the report;
                ' closing the interactive form without going on counts as a cancel.
                If bUpdateMode Then
                    RaiseUpdateRunMethod(canceled)
                    If Not _controlReport Is Nothing Then CommitReport(adapter, _controlReport, updateForm.ReportAction)

                    finishForm.ShowDialog()
                Else
                    ex = New Common.ProcessCanceledException
                End If
            Catch ex2 As Exception
                ex = ex2
            Finally
                ' Clearing m_update returns StartProcess to batch behaviour for any later run.
                If Not m_update Is Nothing Then
                    m_update.ReleaseUnmanagedResources()
                    m_update.Dispose()
                End If
                m_update = Nothing

                Cursor.Current = Cursors.WaitCursor

                ReleaseStaticQuery(_outputQuery, True)
                ReleaseStaticQuery(_exceptionQuery, True)
                ReleaseReportResources(adapter, _controlReport)

                ' Cleared so a later report-only run reloads its rows from the response.
                _responseData = Nothing

                Cursor.Current = Cursors.Default
            End Try
        Else
            ex = New Common.ProcessCanceledException
        End If

        updateForm.ReleaseUnmanagedResources()
        updateForm.Dispose()
        updateForm = Nothing

        ' A cancel is rethrown as it is; any other failure is wrapped with the service name.
        If ex IsNot Nothing Then
            If TypeOf ex Is Common.ProcessCanceledException Then Throw ex
            Throw New Exception("Unable to update database with " & Me.Name & " data:" & vbNewLine & ex.Message, ex)
        End If
    End Sub

    ''' <summary>
    ''' Writes the contact name, phone and email to a temp text file and appends its path to files;
    ''' on failure the list is left as it was and the error is wrapped.
    ''' </summary>
    Private Sub AddContactFileToRequest(ByRef files As String())
        Dim filePath As String = ""
        Dim fs As FileStream = Nothing
        Dim w As StreamWriter = Nothing
        Dim ex As Exception = Nothing

        Try
            Dim re As New Regex("\W")

            ' Non-word characters are stripped from the contact name for the file name, e.g. "Dev
            ' Team-2" gives Contact_DevTeam2.txt.
            filePath = System.IO.Path.GetTempPath() & "Contact_" & re.Replace(Me.ContactFields(ContactFieldConstants.CONTACT_fld_NAME), "") & ".txt"
            Try
                ' The old file is deleted first because FileMode.CreateNew fails when the file
                ' already exists.
                Kill(filePath)
            Catch xEx As Exception
            End Try
            fs = New FileStream(filePath, FileMode.CreateNew)
            w = New StreamWriter(fs)

            w.WriteLine("Name: " & Me.ContactFields(ContactFieldConstants.CONTACT_fld_NAME))
            w.WriteLine("Phone: " & Me.ContactFields(ContactFieldConstants.CONTACT_fld_PHONE))
            w.WriteLine("Email: " & Me.ContactFields(ContactFieldConstants.CONTACT_fld_EMAIL))
        Catch xEx As Exception
            ex = xEx
        Finally
            If w IsNot Nothing Then
                w.Close()
            End If

            If fs IsNot Nothing Then
                fs.Close()
            End If
        End Try

        If ex Is Nothing Then
            ' Grows the array by one and puts the path in the new last slot: two files become
            ' three, with the path at index 2.
            Dim length As Long = files.Length

            ReDim Preserve files(length)

            files(length) = filePath
        Else
            Throw New Exception("Unable to create contact file:" & vbNewLine & ex.Message, ex)
        End If
    End Sub

    ''' <summary>
    ''' Writes this assembly's version and the host's major, minor and build version to a temp text
    ''' file named after the assembly version, and appends its path to files.
    ''' </summary>
    Private Sub AddDiagnosticFileToRequest(ByRef files As String())
        Dim filePath As String = ""
        Dim fs As FileStream = Nothing
        Dim w As StreamWriter = Nothing
        Dim ex As Exception = Nothing

        Try
            Dim re As New Regex("\W")

            filePath = System.IO.Path.GetTempPath() & "Diagnostics_" & Assembly.GetExecutingAssembly().GetName().Version.ToString() & ".txt"
            Try
                Kill(filePath)
            Catch xEx As Exception
            End Try
            fs = New FileStream(filePath, FileMode.CreateNew)
            w = New StreamWriter(fs)

            w.WriteLine("DHC Version: " & Assembly.GetExecutingAssembly().GetName().Version.ToString())
            w.WriteLine("RE Version: " & _sc.VersionInfo(BBVersionInfo.BBVER_Major) & "." & _sc.VersionInfo(BBVersionInfo.BBVER_Minor) & "." & _sc.VersionInfo(BBVersionInfo.BBVER_Build))
        Catch xEx As Exception
            ex = xEx
        Finally
            If w IsNot Nothing Then
                w.Close()
            End If

            If fs IsNot Nothing Then
                fs.Close()
            End If
        End Try

        If ex Is Nothing Then
            Dim length As Long = files.Length

            ReDim Preserve files(length)

            files(length) = filePath
        Else
            Throw New Exception("Unable to create diagnostic file:" & vbNewLine & ex.Message, ex)
        End If
    End Sub

    ''' <summary>
    ''' Inserts the collected rows into the report database, passes the run counts to the report
    ''' instance and previews or prints it; errors are only shown, and resources are always
    ''' released.
    ''' </summary>
    Private Sub CommitReport(ByRef adapter As OleDb.OleDbDataAdapter, ByRef report As DataTable, ByVal action As ReportAction)
        Try
            Try
                ' Sends the rows added since the fill through the insert command set up in
                ' CreateReport.
                adapter.Update(report)
                System.Threading.Thread.Sleep(1000)
                With CType(_ri, CDESIntegration)
                    .RecordsProcessed = _recordsProcessed
                    .RecordsUpdated = _recordsUpdated
                    .Exceptions = _exceptions
                End With
                If action = ReportAction.Preview Then
                    _ri.Process(EReR_ProcessOptions.eReReportPreview, True, _sc.MainForm, EReR_WebReportType.eWebReportType_None)
                Else
                    _ri.Process(EReR_ProcessOptions.eReReportPrint, True, _sc.MainForm, EReR_WebReportType.eWebReportType_None)
                End If
            Catch ex As Exception
                MessageBox.Show("Unable to display report:" & vbNewLine & ex.Message, _sc.MsgBoxCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Try
        Finally
            ReleaseReportResources(adapter, report)
        End Try
    End Sub

    ''' <summary>
    ''' Creates the metadata provider once for all constituents and gift constituents; later calls
    ''' keep the existing one.
    ''' </summary>
    Private Sub CreateMetaObjects()
        If _meta Is Nothing Then
            'This is a managed code object, so need to use the code below and not CreateInSameApartment().
            _meta = New CConstitMetaProviderClass
            _meta.Init(_sc, bbMetaObjects.BBMO_AllConstituents + bbMetaObjects.BBMO_GiftConstit)
        End If
    End Sub

    ''' <summary>
    ''' Creates the import report instance and its temporary database, and opens report as a
    ''' DataTable over the report table with an insert command ready; on failure everything is
    ''' released and report and adapter come back as Nothing.
    ''' </summary>
    Private Sub CreateReport(ByRef adapter As OleDb.OleDbDataAdapter, ByRef report As DataTable, ByVal postUpdate As Boolean, Optional ByRef action As ReportAction = ReportAction.Preview)
        Dim paramForm As ReportParametersForm = Nothing
        Dim doCreate As Boolean
        Dim cmd As OleDb.OleDbCommand = Nothing
        Dim data As DataSet = Nothing
        Dim builder As OleDb.OleDbCommandBuilder = Nothing
        Dim ex As Exception = Nothing

        Try
            _ri = CreateInSameApartment(_sc, "RepBo18_7.CDESIntegration")
            ' Set right after creation so footnote events from this instance reach
            ' m_riEvents_AddFootnotes.
            m_riEvents = _ri
            _ri.Init(_sc, False)
            CType(_ri, CDESIntegration).Direction = ELST_Direction.ET_Import

            SetInitialReportInstanceParameters(True, postUpdate)

            SetSpecificProperty(_ri, EReR_DESIntegration_SpecificParams.ePostUpdate, EReR_ParameterValuesFields.eParamOpsBY, IIf(postUpdate, bbTF.bbTrue, bbTF.bbFalse))
            SetSpecificProperty(_ri, EReR_DESIntegration_SpecificParams.eActionType, EReR_ParameterValuesFields.eParamOpMinEx1, _cts.StaticLocalTableTranslation(ERDT_Table_Callid.ER_TABLEID_GENERAL, ERDT_GenTable_Callid.GD_REPORT_ACTION_TYPE_CD, _ri))
            SetSpecificProperty(_ri, EReR_DESIntegration_SpecificParams.eCreateFootnotes, EReR_ParameterValuesFields.eParamOpsBY, ControlReportHasFootnotes)
            SetSpecificProperty(_ri, EReR_DESIntegration_SpecificParams.eFieldName, EReR_ParameterValuesFields.eParamOpMinEx1, ControlReportValueName)
            SetSpecificProperty(_ri, EReR_DESIntegration_SpecificParams.eHasType, EReR_ParameterValuesFields.eParamOpsBY, ControlReportValueHasType)

            ' After an update the report is built without a dialog; before one, the parameters
            ' form can cancel, which releases _ri at once and creates nothing.
            If postUpdate Then
                doCreate = True
            Else
                paramForm = New ReportParametersForm(Me, _ri)
                paramForm.ShowDialog()
                If Not paramForm.Canceled Then
                    doCreate = True
                    action = paramForm.ReportAction
                Else
                    doCreate = False
                    m_riEvents = Nothing
                    _ri.CloseDown()
                    Marshal.ReleaseComObject(_ri)
                    _ri = Nothing
                End If
                paramForm.ReleaseUnmanagedResources()
                paramForm.Dispose()
                paramForm = Nothing
            End If

            If doCreate Then
                ' The database must exist before DatabaseFile and DatabaseTable are read below.
                CType(_ri, CDESIntegration).CreateDatabase()

                _reportDatabase = CType(_ri, CDESIntegration).DatabaseFile

                ' Opens the new database file through the OLE DB provider, with the workgroup file
                ' from _paths and the password from ReportDatabasePassword.
                _conn = New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & _reportDatabase & ";Jet OLEDB:System Database=" & _paths.BBFile(bbFiles.reSYSTEM) & ";User ID=DateDiff;Password=" & ReportDatabasePassword())
                _conn.Open()

                cmd = New OleDb.OleDbCommand("SELECT * FROM " & CType(_ri, CDESIntegration).DatabaseTable, _conn)

                adapter = New OleDb.OleDbDataAdapter(cmd)

                data = New DataSet

                adapter.Fill(data, CType(_ri, CDESIntegration).DatabaseTable)

                report = data.Tables(CType(_ri, CDESIntegration).DatabaseTable)

                ' Square-bracket quoting lets the built insert command use column names that hold
                ' spaces or reserved words.
                builder = New OleDb.OleDbCommandBuilder(adapter)

                builder.QuotePrefix = "["
                builder.QuoteSuffix = "]"

                adapter.InsertCommand = builder.GetInsertCommand()
            End If
        Catch ex2 As Exception
            ex = ex2

            If paramForm IsNot Nothing Then
                paramForm.ReleaseUnmanagedResources()
                paramForm.Dispose()
            End If
            paramForm = Nothing

            If builder IsNot Nothing Then builder.Dispose()
            builder = Nothing

            If report IsNot Nothing Then report.Dispose()
            report = Nothing

            If data IsNot Nothing Then data.Dispose()
            data = Nothing

            If adapter IsNot Nothing Then adapter.Dispose()
            adapter = Nothing

            If cmd IsNot Nothing Then cmd.Dispose()
            cmd = Nothing

            If _conn IsNot Nothing Then
                _conn.Close()
                _conn.Dispose()
            End If
            _conn = Nothing

            m_riEvents = Nothing
            If _ri IsNot Nothing Then
                _ri.CloseDown()
                Marshal.ReleaseComObject(_ri)
            End If
            _ri = Nothing

            Try
                Kill(_reportDatabase)
            Catch xEx As Exception
            End Try

            MessageBox.Show("Unable to create report:" & vbNewLine & ex.Message, _sc.MsgBoxCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    ''' <summary>
    ''' Supplies the password part of the report database connection string built in CreateReport.
    ''' </summary>
    Private Function ReportDatabasePassword() As String
        Return "YOUR_REPORT_DATABASE_PASSWORD"
    End Function

    ''' <summary>
    ''' Gives a fresh or emptied footnote collection and restarts letters at "A"; without footnotes
    ''' the collection is left as it is.
    ''' </summary>
    Private Sub InitializeFootnotesCollection()
        If ControlReportHasFootnotes Then
            If _colFootnotes Is Nothing Then
                _colFootnotes = CreateInSameApartment(_sc, "BBCor7.CBBStandardCollection")
            Else
                _colFootnotes.RemoveAll()
            End If
            _lastFootnoteIndex = 65
        End If
    End Sub

    ''' <summary>
    ''' Disposes the report table and adapter, closes the connection, releases the report instance
    ''' and deletes the temporary database; ByRef lets it clear the caller's variables, and calling
    ''' it twice is harmless.
    ''' </summary>
    Private Sub ReleaseReportResources(ByRef adapter As OleDb.OleDbDataAdapter, ByRef report As DataTable)
        If report IsNot Nothing Then
            report.Dispose()
            report = Nothing
        End If

        If adapter IsNot Nothing Then
            adapter.Dispose()
            adapter = Nothing
        End If

        If _conn IsNot Nothing Then
            _conn.Close()
            _conn.Dispose()
        End If

        m_riEvents = Nothing
        If _ri IsNot Nothing Then
            _ri.CloseDown()
            Marshal.ReleaseComObject(_ri)
            _ri = Nothing
        End If

        Try
            Kill(_reportDatabase)
        Catch xEx As Exception
        End Try
    End Sub

#End Region

#Region "Methods to Override"

    Public MustOverride ReadOnly Property Abbreviation() As String

    ''' <summary>
    ''' Help topic ID for the given context, supplied by each service.
    ''' </summary>
    Public MustOverride ReadOnly Property HelpContextId(ByVal context As Common.HelpContext) As Integer

    Public MustOverride ReadOnly Property Id() As Common.ServiceId

    Public MustOverride ReadOnly Property Name() As String
    Public MustOverride ReadOnly Property ReportTitle() As String
    Public MustOverride ReadOnly Property [Text]() As String
    Protected MustOverride ReadOnly Property ControlReportHasFootnotes() As Boolean
    Protected MustOverride ReadOnly Property ControlReportValueName() As String
    Protected MustOverride ReadOnly Property ControlReportValueHasType() As Boolean

    ''' <summary>
    ''' Parses a downloaded response file into data; the Boolean result is defined by each service.
    ''' </summary>
    Public MustOverride Function ParseResponseData(ByVal [file] As String, ByRef data As DataTable) As Boolean

    ''' <summary>
    ''' Imports or, when reportOnly is True, only evaluates one response row; it must set report,
    ''' even on failure, and signal a row failure with an ImportRowException, since StartProcess
    ''' treats any other exception as fatal to the loop.
    ''' </summary>
    Protected MustOverride Sub ImportRow(ByVal data As DataRow, ByRef report As ControlReportValues, ByVal reportOnly As Boolean)
    ''' <summary>
    ''' Handles the interactive form's LoadTable event: writes the rows to show through writer and
    ''' returns how many it added.
    ''' </summary>
    Protected MustOverride Sub LoadTable(ByVal writer As StreamWriter, ByRef rowsAdded As Integer) Handles m_update.LoadTable
    ''' <summary>
    ''' Key that UpdateForm uses to tell whether a row is selected; it must be unique per row.
    ''' </summary>
    Protected MustOverride Function RowId(ByVal data As DataRow) As String

#End Region

#Region "Update Database Declarations"

    Public MustOverride ReadOnly Property ExpectedTimeToProcessText() As String
    Public MustOverride ReadOnly Property IncludeEmail() As Boolean
    Public MustOverride ReadOnly Property IncludePhone() As Boolean
    ''' <summary>
    ''' Passed to the report instance as its key indicator mask parameter.
    ''' </summary>
    Public MustOverride ReadOnly Property KeyIndicatorMask() As Integer
    Public MustOverride ReadOnly Property MoreInfoUrl() As String
    Public MustOverride ReadOnly Property ShowDeceased() As Boolean
    Public MustOverride ReadOnly Property SupportsCheckup() As Boolean
    Public MustOverride ReadOnly Property UpdateLinkText() As String

#Region "Export Enums, Variables, and Methods"

    ''' <summary>
    ''' Overrides return True to add the business columns to each export row.
    ''' </summary>
    Protected Overridable ReadOnly Property IncludeBusiness() As Boolean
        Get
            Return False
        End Get
    End Property

    ''' <summary>
    ''' Overrides return True to add the giving-history columns, and N/A placeholders for the
    ''' business columns when those are not included.
    ''' </summary>
    Protected Overridable ReadOnly Property IncludeGivingHistory() As Boolean
        Get
            Return False
        End Get
    End Property

#End Region

#End Region

End Class
