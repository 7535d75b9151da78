Imports System.Data.OleDb
Imports System.IO
Imports System.Text.RegularExpressions
Imports Eltelix.PIA.RE7.BBInterfaces
Imports Eltelix.PIA.RE7.RELibA
Imports Eltelix.PIA.RE7.REQUEX
Imports Eltelix.PIA.RE7.RepBo18
Imports Common

Partial Friend Class Request
    Implements IBBProgressClient

#Region "Properties"
    Public Id As Integer
    Public WithEvents Service As Service
    Public FileName As String
    Public Parameters As String
    Public CreatedOn As Date
    Public Status As ResponseStatus
    Public Response As Response
    Public LastUpdateRunDate As Date
    Public LastUpdateCanceled As Boolean

    Public Enum ResponseStatus
        Unknown = 0
        Pending = 1
        ReadyRemote = 2
        ReadyLocal = 3
        Complete = 4
        Submitted = Pending
        rsPending = Unknown
    End Enum
#End Region

#Region "Class Member Declarations"
    Private _systemDatabase As String
    Private _reader As OleDbDataReader
    Private _writer As StreamWriter
    Private _recordCount As Integer
    Private _outputQuery As CStaticQ
    Private _exceptionQuery As CStaticQ
#End Region

#Region "Public Constants"
    Friend Const REQUEST_FILE_SUFFIX As String = "_REQ.txt"
#End Region

#Region "Public Methods"
    Public Sub Create(ByVal ri As CDESIntegration, Optional ByVal parameters As String = Nothing)

        Dim db As DbHandler = Nothing
        Dim canceled As Boolean = False
        Dim failure As Exception = Nothing
        Dim sFTPFilename As String = String.Empty
        Dim zip As ZipHandler = Nothing

        Try

            ' Read credentials.
            Using config As New CDHCPropertyBag(Service.SessionContext)
                ' The dialog appears only when no username is stored. Cancelling throws
                ' ProcessCanceledException, which Create passes on unwrapped.
                If String.IsNullOrEmpty(config.Username) Then
                    Using credentialsForm As New FtpCredentialsForm(Service.SessionContext, config)
                        credentialsForm.ShowDialog()
                        If credentialsForm.DialogResult = DialogResult.Cancel Then
                            Throw New ProcessCanceledException
                        End If
                    End Using
                End If
                ' The trimmed username becomes the last field of the file name, before the suffix.
                sFTPFilename = Trim(config.Username)
            End Using

            ' Pass 1 runs against the report instance. A False result means the user cancelled,
            ' and nothing is written or recorded.
            If ShowProgressForm(Service.SessionContext, ri, "Create " & Service.Name & " Export File", "Creating export file, pass 1...", False) Then

                ' With no records added, no file is written and no request is recorded.
                ' NoRecordsFoundException is raised from Finally.
                If ri.RecordsAdded > 0 Then

                    ' CreatedOn feeds the file name as MMddHHmmss, with no year. Two requests made
                    ' in the same second with the same names would get the same file name.
                    CreatedOn = Date.Now

                    ' [\W_] keeps only letters and digits. Underscore is also removed because "_"
                    ' separates the fields of the file name. "St. Mary's_Trust" becomes
                    ' "StMarysTrust", then it is cut to 30 characters.
                    Dim nonWordChars As Regex = New Regex("[\W_]")
                    Dim headerClientName As String = Left(nonWordChars.Replace(Service.ClientName, ""), 30)
                    Dim headerContactName As String = Left(nonWordChars.Replace(Service(Service.ContactFieldConstants.CONTACT_fld_NAME), ""), 30)

                    ' Service abbreviation, client serial number and user id ensure that the file name we send to the vendor is unique for our request, even if we decide to reset the DES database counters.
                    ' This enables the vendor to both ensure that the file name is unique, and derive service, client information from the filename.
                    FileName = Service.Abbreviation & "_" & Service.ClientSerialNumber & "_" & headerClientName & "_" & headerContactName & "_" & CreatedOn.ToString("MMddHHmmss") & "_" & sFTPFilename & REQUEST_FILE_SUFFIX
                    Me.Parameters = parameters
                    Me.CreateExportFile(ri)

                    ' Zip up the file before uploading.
                    zip = New ZipHandler(Service.SessionContext)
                    Dim sFiles() As String
                    ' This path must match the one CreateExportFile writes: the temp folder plus
                    ' FileName.
                    sFiles = New String(0) {System.IO.Path.GetTempPath() & Me.FileName}
                    Service.AddAuxiliaryFilesToRequest(sFiles)
                    zip.Compress(sFiles)

                    ' Record the request and upload it.
                    db = New DbHandler(Service.SessionContext)
                    db.OpenConnection()
                    ' Deleting earlier requests, creating the new row, storing the file, uploading
                    ' and setting Pending share one transaction. If any step throws, including the
                    ' upload, the catch rolls all of them back.
                    db.BeginTransaction()
                    ' The sp_los_request stored procedure is used in the New York loader to delete previous requests for the same service without any client ID checking.
                    ' The DeletePreviousRequests does perform the client ID checking, so if multiple clients send multiple requests, the previous request from each will not be
                    ' deleted—just request from the same client. In this way we keep the loader simpler and don’t have to give it an update connection and perform a select from our
                    ' table to get a client ID.
                    db.DeletePreviousRequests(Service.Id)
                    ' StoreRequestFile and UpdateStatus below use Id, so this call must run before
                    ' them.
                    db.CreateRequest(Service.Id, FileName, Me.Parameters, Id)
                    db.StoreRequestFile(Id, System.IO.Path.GetTempPath() & Me.FileName)
                    UploadRequestFile(True, False)
                    db.UpdateStatus(Id, ResponseStatus.Pending)
                    db.CommitTransaction()

                    ' Update the request object with the new status.
                    Status = ResponseStatus.Pending

                    ' Update the response object with the new request.
                    Response = New Response(Me)

                Else

                    ' No records were output to the export file.
                    failure = New NoRecordsFoundException()

                End If

            Else

                ' Set flag to throw canceled exception.
                canceled = True

            End If

        Catch ex As Exception

            failure = ex
            ' Rollback changes made so far.
            If db IsNot Nothing Then db.RollbackTransaction()

        Finally

            ' Release resources.
            If zip IsNot Nothing Then zip.ReleaseUnmanagedResources()
            ' The connection is closed on every path, after a commit or a rollback.
            If db IsNot Nothing Then
                db.CloseConnection()
                db.ReleaseUnmanagedResources()
            End If

            ' Throw exception.
            If failure IsNot Nothing Then
                ' Only cancel and no-records exceptions reach the caller unwrapped, so they can be
                ' told apart from real errors, which are wrapped below.
                If (TypeOf (failure) Is ProcessCanceledException) Or (TypeOf (failure) Is NoRecordsFoundException) Then
                    ' Re-throw the same ProcessCanceledException or NoRecordsFoundException.
                    Throw failure
                Else
                    Throw New Exception("Unable to create request:" & vbCrLf & failure.Message, failure)
                End If
            ElseIf canceled Then
                ' Throw canceled exception.
                Throw New ProcessCanceledException
            End If

        End Try
    End Sub
    Public Sub MarkComplete()
        Dim db As DbHandler = Nothing
        Dim failure As Exception = Nothing
        Dim ftp As FtpHandler = Nothing
        Try

            ' Update database.
            db = New DbHandler(Service.SessionContext)
            ' The database status is set first. A failure here skips the FTP step and leaves
            ' Status unchanged.
            db.UpdateStatus(Id, ResponseStatus.Complete)

            ' Update the request file on the FTP server.
            ftp = New FtpHandler(Service.SessionContext)
            Try
                ' A failure to write the server semaphore is swallowed, so the request still
                ' counts as complete locally.
                ftp.PutSemaphore(FileName, FtpHandler.SemaphoreFlag.ImportComplete)
            Catch ex As Exception
                ' Ignore problems marking complete on the server.
            End Try

            ' Update the request object with the new status.
            Status = ResponseStatus.Complete

        Catch ex As Exception
            failure = ex

        Finally

            ' Release resources.
            If ftp IsNot Nothing Then ftp.ReleaseUnmanagedResources()
            If db IsNot Nothing Then db.ReleaseUnmanagedResources()

            ' Throw exception.
            If failure IsNot Nothing Then
                Throw New Exception("Unable to mark request as complete:" & vbCrLf & failure.Message, failure)
            End If

        End Try
    End Sub
    Public Sub Upload(Optional ByVal resending As Boolean = False)
        ' False marks this as an upload of an existing request, not one made during Create.
        UploadRequestFile(False, resending)
    End Sub
#End Region

#Region "IBBProgressClient Implementation"

    Private Function CalculateNumberofItems() As Integer Implements IBBProgressClient.CalculateNumberofItems
        ' This is the COUNT(*) taken in CreateExportFile, used by the progress form as its total.
        Return _recordCount
    End Function

    Private Sub CancelQuery(ByRef bResumeProcess As Boolean) Implements IBBProgressClient.CancelQuery
        Common.CancelQuery(Service.SessionContext, bResumeProcess)
    End Sub

    Private Sub StartProcess(ByVal oProgressForm As IBBProcessCallback) Implements IBBProgressClient.StartProcess

        Dim cancel As Boolean

        ' Write header.
        Service.WriteExportHeader(_writer)

        ' Write records.
        With (_reader)
            Dim item As Integer = 0
            ' The table must have an "Exception" column, or GetOrdinal throws before any row is
            ' written.
            Dim ordinalException As Integer = .GetOrdinal("Exception")
            ' And evaluates both sides, so Read is called even after cancel is set. The loop then
            ' stops before handling that row.
            Do While .Read() And Not cancel

                ' Column 0 must hold the record id as a 32-bit integer.
                Dim recordId As Integer = .GetInt32(0)

                ' Only rows with an empty Exception are written to the file. Rows with an
                ' exception go only to the exception query.
                If SafeGetString(_reader, ordinalException).Length = 0 Then

                    ' No exception.
                    Service.WriteExportRow(_reader, _writer)
                    If _outputQuery IsNot Nothing Then
                        _outputQuery.AddRecord(recordId)
                    End If

                Else

                    ' Exception exists.
                    If _exceptionQuery IsNot Nothing Then
                        _exceptionQuery.AddRecord(recordId)
                    End If

                End If

                ' Update progress.
                item += 1
                ' ItemProcessed can set cancel by reference, which ends the loop at the next
                ' check.
                oProgressForm.ItemProcessed(item, cancel)

            Loop
        End With
    End Sub

#End Region
    ''' <summary>
    ''' Pass 2: reads the whole coverage table, writes the export file and fills the optional static
    ''' queries.
    ''' </summary>
    Private Sub CreateExportFile(ByVal ri As IBBReportInstance)

        ' Get system database.
        GetSystemDatabase()

        ' Create filestream.
        Dim cnCoverage As OleDbConnection = Nothing
        Dim cmdCount As OleDbCommand = Nothing
        Dim fs As FileStream = Nothing
        Dim failure As Exception = Nothing
        Dim canceled As Boolean = False
        Try

            ' Open connection to the coverage database.
            cnCoverage = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & CType(ri, CDESIntegration).DatabaseFile & ";Jet OLEDB:System Database=" & _systemDatabase & ";User ID=DateDiff;Password=" & GetDatabasePassword())
            cnCoverage.Open()

            ' Determine the record count.
            cmdCount = New OleDbCommand("SELECT COUNT(*) FROM " & CType(ri, CDESIntegration).DatabaseTable, cnCoverage)
            ' Val turns a non-numeric result into 0 instead of throwing.
            _recordCount = Val(cmdCount.ExecuteScalar())

            ' Create a reader.
            cmdCount = New OleDbCommand("SELECT * FROM " & CType(ri, CDESIntegration).DatabaseTable, cnCoverage)
            _reader = cmdCount.ExecuteReader()

            ' Create the file stream.
            fs = New FileStream(System.IO.Path.GetTempPath() & Me.FileName, FileMode.Create, FileAccess.Write, FileShare.None)

            ' Create the stream writer.
            _writer = New StreamWriter(fs)

            ' Create output query.
            If Val(GetSpecificProperty(ri, EReR_DESIntegration_SpecificParams.REBO18_OUTPUT_QUERY, EReR_ParameterValuesFields.ParameterValue)) <> 0 Then
                _outputQuery = CreateStaticQuery(Service.SessionContext, "Output for " & Service.Name & " Export", "Records sent to " & Service.Name & " on " & Date.Today.ToShortDateString & " at " & Date.Now.ToShortTimeString & ".")
            End If

            ' Create exception query.
            If Val(GetSpecificProperty(ri, EReR_DESIntegration_SpecificParams.REBO18_EXCEPTION_QUERY, EReR_ParameterValuesFields.ParameterValue)) <> 0 Then
                _exceptionQuery = CreateStaticQuery(Service.SessionContext, "Exceptions for " & Service.Name & " Export", "Exceptions generated during " & Service.Name & " export on " & Date.Today.ToShortDateString & " at " & Date.Now.ToShortTimeString & ".")
            End If

            ' Write the request file (2nd pass).
            If ShowProgressForm(Service.SessionContext, Me, "Create " & Service.Name & " Export File", "Creating export file, pass 2...", False) Then

                ' Set the file name variable on the REBO18_DESIntegration object, since that is used by some of the static queries used with DES.
                SetSpecificProperty(ri, EReR_DESIntegration_SpecificParams.REBO18_FILE_NAME, EReR_ParameterValuesFields.ParameterString, System.IO.Path.GetTempPath() & Me.FileName)

                ' Determine whether to use custom report.
                If CType(GetSpecificProperty(ri, EReR_DESIntegration_SpecificParams.REBO18_USE_CONSTITUENT_XML_FILE, EReR_ParameterValuesFields.ParameterInteger), Boolean) Then

                    ' Determine which type of custom report to use (usermap or custom Bo70 report).
                    If Service.CodeTablesServer.StaticLocalGetItemID(4, GetSpecificProperty(ri, EReR_DESIntegration_SpecificParams.REBO18_DES_SERVICE_CODE, EReR_ParameterValuesFields.ParameterValue), ri) = 0 Then

                        ' Use a usermap custom report.
                        ri.Process(EReR_ProcessOptions.ProcessOption_CustomUserMapReport, True, Service.SessionContext.MainForm)

                    Else

                        ' Use a Bo70 custom report (where REBO18_OPTIONS -> items(X) -> badd != 0).
                        ri.Process(EReR_ProcessOptions.ProcessOption_ConstituentReport, True, Service.SessionContext.MainForm)

                    End If

                End If

            Else

                ' Set flag to throw canceled exception.
                canceled = True

            End If

        Catch ex As Exception
            failure = ex

        Finally

            ' Release resources.
            If _writer IsNot Nothing Then _writer.Close()
            If _reader IsNot Nothing Then _reader.Close()
            If fs IsNot Nothing Then fs.Close()
            If cmdCount IsNot Nothing Then cmdCount.Dispose()
            If cnCoverage IsNot Nothing Then cnCoverage.Close()
            ' The second argument is True whenever no exception was caught, including after a
            ' cancel.
            If _outputQuery IsNot Nothing Then ReleaseStaticQuery(_outputQuery, (failure Is Nothing))
            If _exceptionQuery IsNot Nothing Then ReleaseStaticQuery(_exceptionQuery, (failure Is Nothing))

            ' Throw exception.
            If failure IsNot Nothing Then
                Throw New Exception("Unable to create export file:" & vbCrLf & failure.Message, failure)
            ElseIf canceled Then
                ' Throw canceled exception.
                Throw New ProcessCanceledException
            End If

        End Try
    End Sub
    Private Function GetDatabasePassword() As String

        GetDatabasePassword = "YOUR_DATABASE_PASSWORD"

    End Function
    Private Sub GetSystemDatabase()

        ' The path is looked up once and then cached for later calls.
        If _systemDatabase.Length = 0 Then
            Dim paths As CPaths = CreateInSameApartment(Service.SessionContext, "RELibA7.CPaths")
            _systemDatabase = paths.BBFile(bbFiles.UserDatabase)
            ' The COM object is released as soon as the path has been read.
            Marshal.ReleaseComObject(paths)
            paths = Nothing
        End If

    End Sub
    ''' <summary>
    ''' Raised by Service. The run date is stored in the database first, and the object fields are
    ''' changed only if that succeeds.
    ''' </summary>
    Private Sub Service_UpdateRun(ByVal canceled As Boolean) Handles Service.UpdateRun

        ' Update DES database and request object.
        Dim db As DbHandler = Nothing
        Dim failure As Exception = Nothing
        Try

            db = New DbHandler(Service.SessionContext)
            db.UpdateDateLastUpdateRun(Id, canceled)
            LastUpdateRunDate = Now()
            LastUpdateCanceled = canceled

        Catch ex As Exception
            failure = ex
        Finally
            If db IsNot Nothing Then db.ReleaseUnmanagedResources()
            If failure IsNot Nothing Then
                Throw New Exception("Unable to update last run information:" & vbCrLf & failure.Message, failure)
            End If
        End Try

    End Sub
End Class
