' Wraps the answer to a Request. The constructor checks the FTP server or the database to update
' the request's status. Download and Accept bring the zipped response in, either from the server
' or from a file the user picks, and record it in the database as ReadyLocal. RefreshData then
' parses the local text file into the DataTable exposed by Data. Each method creates its own
' FtpHandler, DbHandler, ZipHandler or transfer form and releases it in a Finally block, so no
' handler outlives a call.
Imports System.IO
Imports System.Windows.Forms


Friend Class [Response]

	''' <summary>
	''' Shared with the caller: the constructor, Download and Accept change its Status in place, so
	''' the caller's Request object shows the new state.
	''' </summary>
	Public [Request] As [Request]
    Public FileName As String
    ''' <summary>
    ''' Set only by the ReadyLocal branch of the constructor or by Download. Otherwise it keeps the
    ''' DateTime default, so NewerVersionAvailable treats any server timestamp as newer.
    ''' </summary>
    Public TimeStamp As DateTime
    ''' <summary>
    ''' Filled lazily by RefreshData. It is Nothing until the first successful parse, and again
    ''' after a failed one.
    ''' </summary>
    Private _data As DataTable

    Private Const RESPONSE_FILE_SUFFIX As String = "_RES.txt"


#Region " Constructor "

	''' <summary>
	''' The name is derived once by text replacement, e.g. "ABC_REQ.txt" becomes "ABC_RES.txt". A
	''' request name without "_REQ.txt" is kept unchanged.
	''' </summary>
	Public Sub New(ByRef req As [Request])

        Me.Request = req
        ' change file type suffix to response
        Me.FileName = Replace(req.FileName, "_REQ.txt", RESPONSE_FILE_SUFFIX)

        ' Only Pending and ReadyLocal do any work here. Any other status leaves the object with
        ' just its file name and a default TimeStamp.
        If Me.Request.Status = [Request].ResponseStatus.Pending Then

            ' request still pending
            Dim ftp As FtpHandler = Nothing
            Dim dbHandler As DbHandler = Nothing

            Try

                ftp = New FtpHandler(Me.Request.Service.SessionContext)

                ' is response ready on server
                If ftp.Exists(Common.ChangeExtension(Me.FileName, ".zip")) Then

                    ' response is ready
                    dbHandler = New DbHandler(Me.Request.Service.SessionContext)
                    ' The database is updated before the in-memory status, so if UpdateStatus
                    ' throws, the Request stays Pending.
                    dbHandler.UpdateStatus(Me.Request.Id, [Request].ResponseStatus.ReadyRemote)
                    Me.Request.Status = [Request].ResponseStatus.ReadyRemote

                End If

            Catch ne As Common.NoCredentialsException

                ' Credential exceptions are rethrown unwrapped so callers can tell them apart. All
                ' other errors are wrapped with a message.
                Throw

            Catch ie As Common.InvalidCredentialsException

                Throw

            Catch ex As Exception

                Throw New Exception("Unable to instantiate response:" & vbCrLf & ex.Message, ex)

            Finally

                If dbHandler IsNot Nothing Then
                    dbHandler.ReleaseUnmanagedResources()
                End If

                If ftp IsNot Nothing Then
                    ftp.ReleaseUnmanagedResources()
                End If

            End Try

        ElseIf Me.Request.Status = [Request].ResponseStatus.ReadyLocal Then

            ' request was completed in the past, set timestamp
            Dim dbHandler As DbHandler = Nothing

            Try

                dbHandler = New DbHandler(Me.Request.Service.SessionContext)
                Me.TimeStamp = dbHandler.GetResponseTimeStamp(Me.Request.Id)

            Catch ex As Exception

                Throw New Exception("Unable to instantiate response:" & vbCrLf & ex.Message, ex)

            Finally

                If dbHandler IsNot Nothing Then
                    dbHandler.ReleaseUnmanagedResources()
                End If

            End Try

        End If

	End Sub

#End Region


    ''' <summary>
    ''' Lets the user supply the response file by hand. The outcome, including cancel and a missing
    ''' file, is collected in ex and raised from Finally only after cleanup. Cancellation passes up
    ''' unchanged, while other errors are wrapped with the service name.
    ''' </summary>
    Public Sub Accept()

        Dim transferForm As SneakerNetTransferProtocolForm = Nothing
        Dim ex As Exception = Nothing
        Dim db As DbHandler = Nothing

        Try

            ' reponse file in desired location?
            transferForm = New SneakerNetTransferProtocolForm(Me.Request.Service, SneakerNetTransferProtocolForm.Action.Download)
            transferForm.ShowDialog()

            If Not transferForm.Canceled Then
                Dim response As New FileInfo(transferForm.FileLocation)

                ' if exists, store in database
                If response.Exists Then

                    db = New DbHandler(Me.Request.Service.SessionContext)
                    db.OpenConnection()
                    ' Storing the file and setting ReadyLocal share one transaction, so the Catch
                    ' rollback undoes both together. The status time is Now, and TimeStamp is not
                    ' updated here.
                    db.BeginTransaction()

                    db.StoreResponseFile(Me.Request.Id, response.FullName)
                    db.UpdateStatus(Me.Request.Id, [Request].ResponseStatus.ReadyLocal, Now)

                    db.CommitTransaction()

                    ' update status to ready local
                    Me.Request.Status = [Request].ResponseStatus.ReadyLocal

                Else
                    ' Reported through ex rather than thrown, so the Finally block still closes
                    ' the connection and releases the form before raising.
                    ex = New FileNotFoundException()
                End If

            Else
                ex = New Common.ProcessCanceledException()
            End If

        Catch e As Exception

            ex = e

            ' roll back db
            If db IsNot Nothing Then
                db.RollbackTransaction()
            End If

        Finally
            If db IsNot Nothing Then
                db.CloseConnection()
                db.ReleaseUnmanagedResources()
            End If

            db = Nothing

            transferForm.ReleaseUnmanagedResources()
            transferForm = Nothing

            If ex IsNot Nothing Then
                If TypeOf ex Is Common.ProcessCanceledException Then
                    ' process was canceled, pass this up the chain
                    Throw ex
                Else
                    ' exception occured
                    Throw New Exception(("Unable to accept " & Me.Request.Service.Name) + " request:" + vbCrLf + ex.Message, ex)
                End If
            End If

        End Try

    End Sub

    Public ReadOnly Property Data() As DataTable
        Get
            Return _data
        End Get
    End Property


    ''' <summary>
    ''' Fetches the zip from FTP into the temp folder, records it in the database with the server's
    ''' file time, marks the request ReadyLocal, and then offers to extract any extra files in the
    ''' archive.
    ''' </summary>
    Public Sub Download()

        Dim ftp As FtpHandler = Nothing
        Dim db As DbHandler = Nothing
        Dim fileTimeStamp As DateTime
        Dim zip As ZipHandler = Nothing
        Dim transferForm As SneakerNetTransferProtocolForm = Nothing
        Dim noOfFiles As Integer

        Try

            ' download file to temp folder
            ftp = New FtpHandler(Me.Request.Service.SessionContext)
            ftp.Download(Common.ChangeExtension(Me.FileName, ".zip"), IO.Path.GetTempPath() & Common.ChangeExtension(Me.FileName, ".zip"))

            ' get response file timestamp
            fileTimeStamp = ftp.TimeStamp(Common.ChangeExtension(Me.FileName, ".zip"))

            ' update db and store response zip file and set new timestamp
            db = New DbHandler(Me.Request.Service.SessionContext)
            db.StoreResponseFile(Me.Request.Id, IO.Path.GetTempPath() & Me.FileName)
            db.UpdateStatus(Me.Request.Id, [Request].ResponseStatus.ReadyLocal, fileTimeStamp)

            ' mark request as ready local
            Me.Request.Status = [Request].ResponseStatus.ReadyLocal
            Me.TimeStamp = fileTimeStamp

            ' extract auxiliary files, if applicable
            zip = New ZipHandler(Me.Request.Service.SessionContext)

            ' A failure to count the archive entries is swallowed. That leaves noOfFiles at 0, so
            ' no extraction prompt appears, while the download still counts as done.
            Try
                noOfFiles = zip(IO.Path.GetTempPath & Common.ChangeExtension(Me.FileName, ".zip"))
            Catch ex As Exception
            End Try

            ' More than one entry means the archive holds files beyond the response data. With a
            ' single entry, the extraction dialog is skipped.
            If noOfFiles > 1 Then

                transferForm = New SneakerNetTransferProtocolForm(Me.Request.Service, SneakerNetTransferProtocolForm.Action.Extract)
                transferForm.ShowDialog()

                If Not transferForm.Canceled Then

                    Try
                        Dim extractedFiles() As String = zip.DecompressAuxiliary(IO.Path.GetTempPath & Common.ChangeExtension(Me.FileName, ".zip"), transferForm.FileLocation)

                        Dim extractList As String = ""

                        ' Builds one line per extracted file for the confirmation message.
                        For i As Integer = 0 To extractedFiles.Length - 1
                            extractList += extractedFiles(i) & vbCrLf
                        Next

                        MessageBox.Show("The following files were extracted:" & vbCrLf & vbCrLf & extractList, _
                                         Me.Request.Service.SessionContext.MsgBoxCaption, _
                                         MessageBoxButtons.OK, _
                                         MessageBoxIcon.Information)
                    Catch ex As Exception
                        ' Extraction errors are only shown and not rethrown, because the response
                        ' has already been stored and marked ReadyLocal.
                        MessageBox.Show("Unable to extract auxiliary files: " & ex.Message, _
                                        Me.Request.Service.SessionContext.MsgBoxCaption, _
                                        MessageBoxButtons.OK, _
                                        MessageBoxIcon.Information)
                    End Try

                End If

            End If

        Catch ex As Common.ProcessCanceledException

            ' Cancellation and credential exceptions pass up unchanged. Anything else is wrapped
            ' below.
            Throw

        Catch ex As Common.NoCredentialsException

            Throw

        Catch ex As Common.InvalidCredentialsException

            Throw

        Catch ex As Exception

            Throw New Exception("Unable to download response:" & vbCrLf & ex.Message, ex)

        Finally

            If db IsNot Nothing Then
                db.ReleaseUnmanagedResources()
            End If

            If ftp IsNot Nothing Then
                ftp.ReleaseUnmanagedResources()
            End If

            If zip IsNot Nothing Then
                zip.ReleaseUnmanagedResources()
            End If

            If transferForm IsNot Nothing Then
                transferForm.ReleaseUnmanagedResources()
            End If

        End Try

    End Sub

    ''' <summary>
    ''' Compares the server file's time with TimeStamp. Any error, such as a missing file or a
    ''' failed connection, is only traced and reported as False.
    ''' </summary>
    Public Function NewerVersionAvailable() As Boolean

        Dim ftp As FtpHandler = Nothing
        Dim ex As Exception = Nothing
        Dim retVal As Boolean = False

        Try

            ftp = New FtpHandler(Me.Request.Service.SessionContext)
            Dim fileTimeStamp As DateTime = ftp.TimeStamp(Common.ChangeExtension(Me.FileName, ".zip"))

            ' The comparison is strict, so equal timestamps mean no newer version.
            If fileTimeStamp > Me.TimeStamp Then
                retVal = True
            End If

        Catch e As Exception
            ex = e
            Trace.WriteLine(ex.Message)
        Finally

            If ftp IsNot Nothing Then
                ftp.ReleaseUnmanagedResources()
            End If

        End Try

        Return retVal

    End Function

    ''' <summary>
    ''' Works only while _data is Nothing, so a loaded table is returned without reparsing. It looks
    ''' for the extracted text in the temp folder, then for the zip there, and then falls back to
    ''' the database before decompressing.
    ''' </summary>
    Public Function RefreshData() As Boolean

        If _data Is Nothing Then

            Dim db As DbHandler = Nothing
            Dim ex As Exception = Nothing
            Dim zip As ZipHandler = Nothing

            Try

                ' retrieve data
                Dim file As New IO.FileInfo(IO.Path.GetTempPath() & Me.FileName)

                If Not file.Exists Then
                    ' check whether we already have the zip file
                    file = New IO.FileInfo(Common.ChangeExtension(file.FullName, ".zip"))

                    ' if not, retreive it from the database
                    If Not file.Exists Then
                        db = New DbHandler(Me.Request.Service.SessionContext)
                        ' DecompressData below reads the zip from the temp-folder path in file, so
                        ' this relies on the retrieval placing it there.
                        db.RetrieveResponseFile(Me)
                    End If

                    ' extract the zipped file
                    zip = New ZipHandler(Me.Request.Service.SessionContext)
                    zip.DecompressData(file.FullName, IO.Path.GetTempPath(), Me.FileName)

                End If

                ' parse the file contents into data table
                If _data Is Nothing Then
                    _data = New DataTable("RESPONSE")
                End If

                ' The service owns the file format. This method only supplies the path and the
                ' table to fill.
                Me.Request.Service.ParseResponseData(IO.Path.GetTempPath() & Me.FileName, _data)

            Catch e As Exception
                ex = e
                ' The partly filled table is discarded so the next call retries from scratch
                ' instead of returning half-parsed rows.
                If (_data IsNot Nothing) Then
                    _data.Dispose()
                    _data = Nothing
                End If
            Finally

                If zip IsNot Nothing Then
                    zip.ReleaseUnmanagedResources()
                End If

                If db IsNot Nothing Then
                    db.ReleaseUnmanagedResources()
                End If

                If ex IsNot Nothing Then
                    If TypeOf ex Is Common.ProcessCanceledException Then
                        ' process was canceled, pass this up the chain
                        Throw ex
                    Else
                        ' exception occured
                        Throw New Exception("Unable to refresh response data:" + vbCrLf + ex.Message, ex)
                    End If
                End If

            End Try

        End If

        ' True comes back whether or not parsing happened. Failures surface as exceptions, never
        ' as False.
        Return True

    End Function

End Class
