' Reads and writes rows of a request table on either an Oracle or a SQL Server backend, chosen
' once in the constructor, and moves zipped files between disk and a binary column of those rows.
' Each public data method opens the shared connection only if none is open, and closes only a
' connection it opened itself. Inserts, deletes and file stores do the same with a transaction, so
' callers may wrap several calls in their own OpenConnection/BeginTransaction. A file transfer is
' split in two: StoreFile or RetrieveFile prepares a stream, a LOB or a command in fields and sets
' _currentOperation, then hands this object to ShowProgressForm as its progress client, and the
' chunked copy runs in StartProcess. Failures are rewrapped with a short context message, except
' ProcessCanceledException and NoRequestsPendingException, which are passed on unchanged where
' they are expected.
Imports System.IO
Imports System.Text
Imports System.Windows.Forms
Imports Eltelix.PIA.RE7
Imports Eltelix.PIA.RE7.BBInterfaces
Imports System.Data.SqlClient
Imports System.Data.OracleClient


Friend Class DbHandler : Implements IBBProgressClient

  ''' <summary>
  ''' Chunk size for every binary transfer in StartProcess, the declared size of the UPDATETEXT
  ''' content parameter, and the buffer size for the ini read in UserDefinedAuthorization.
  ''' </summary>
  Private Const BUFFER_LENGTH As Integer = 32768

  ''' <summary>
  ''' Tells StartProcess which direction to copy; it is Unspecified outside RetrieveFile and
  ''' StoreFile, and StartProcess throws in that state.
  ''' </summary>
  Private Enum BinaryOperation
    Unspecified = 0
    Read
    Write
  End Enum

  ''' <summary>
  ''' Session context that supplies the backend choice and the registry root, and is passed to
  ''' ShowProgressForm and CancelQuery.
  ''' </summary>
  Private _sc As IBBSessionContext
  Private _app As Application
  ''' <summary>
  ''' ODBC data source name read from the registry; it only locates the server and database
  ''' settings, and the connections themselves are built directly from them.
  ''' </summary>
  Private _dsn As String
  Private _server As String
  Private _database As String
  ''' <summary>
  ''' Only one of the SQL Server and Oracle connection/transaction pairs is ever used, selected by
  ''' _oracle; a connection field is reset to Nothing on close, so the next open builds a new
  ''' connection.
  ''' </summary>
  Private _sqlConn As SqlConnection
  Private _sqlTrans As SqlTransaction
  Private _oraConn As OracleConnection
  Private _oraTrans As OracleTransaction
  ''' <summary>
  ''' Kept separately from the connection objects so OpenConnection and CloseConnection can act as
  ''' no-ops when called out of turn.
  ''' </summary>
  Private _connectionOpen As Boolean
  Private _inTransaction As Boolean
  Private _oracle As Boolean
  'fields used for Sql binary operations:
  Private _sqlCmd As SqlCommand
  ''' <summary>
  ''' Sequential-access reader set by RetrieveFileFromSqlServer and read chunk by chunk in
  ''' StartProcess; it must stay open until the progress form returns.
  ''' </summary>
  Private _sqlRead As SqlDataReader
  'fields used for Oracle binary operations:
  Private _oraLob As OracleLob
  'fields used for both binary operations:
  Private _currentOperation As BinaryOperation
  ''' <summary>
  ''' Total byte count used only to turn the running offset into a percentage; it is set from the
  ''' zip file on store and from the column length on retrieve.
  ''' </summary>
  Private _fileSize As Integer
  ''' <summary>
  ''' Parameters of the UPDATETEXT command in _sqlCmd; StartProcess sets them before each chunk so
  ''' every execute inserts the next chunk at the next offset.
  ''' </summary>
  Private _offset As SqlParameter
  Private _content As SqlParameter
  ''' <summary>
  ''' _reader feeds a store and _writer receives a retrieve; each is created by StoreFile or
  ''' RetrieveFile and closed in its Finally block.
  ''' </summary>
  Private _reader As BinaryReader
  Private _writer As BinaryWriter
  ''' <summary>
  ''' Last percentage reported, so ItemProcessed is called only when the rounded percentage grows,
  ''' at most about 100 times per transfer.
  ''' </summary>
  Private _previousPercentage As Integer

  ''' <summary>
  ''' ANSI INI-file reader from kernel32, used by UserDefinedAuthorization to read one value from
  ''' deploy.ini.
  ''' </summary>
  Private Declare Ansi Function GetPrivateProfileString Lib "kernel32.dll" Alias "GetPrivateProfileStringA" ( _
    ByVal lpApplicationName As String, _
    ByVal lpKeyName As String, _
    ByVal lpDefault As String, _
    ByVal lpReturnedString As StringBuilder, _
    ByVal nSize As Integer, _
    ByVal lpFileName As String _
  ) As Integer

  ''' <summary>
  ''' Fixes the backend for the lifetime of the object and resolves the server from the ODBC.INI
  ''' registry entry of the configured DSN. Oracle takes only ServerName, which becomes the Data
  ''' Source; SQL Server takes both Server and Database.
  ''' </summary>
  Sub New(ByVal sc As IBBSessionContext)
    _sc = sc
    _oracle = _sc.SuperData(ReAuthorization).Backend = SuperData7_2.sudBackends.sudBackendOracle
    _dsn = GetRegistryValue(Microsoft.Win32.RegistryHive.LocalMachine, _sc.RegRoot & "\General", "DSN", "")
    If _oracle Then
      _server = GetRegistryValue(Microsoft.Win32.RegistryHive.LocalMachine, "Software\ODBC\ODBC.INI\" & _dsn, "ServerName", "")
    Else
      _server = GetRegistryValue(Microsoft.Win32.RegistryHive.LocalMachine, "Software\ODBC\ODBC.INI\" & _dsn, "Server", "")
      _database = GetRegistryValue(Microsoft.Win32.RegistryHive.LocalMachine, "Software\ODBC\ODBC.INI\" & _dsn, "Database", "")
    End If
    _currentOperation = BinaryOperation.Unspecified
  End Sub

  ''' <summary>
  ''' Only drops the session context; any open connection or transaction is left as it is, so
  ''' CloseConnection has to be called separately.
  ''' </summary>
  Public Sub ReleaseUnmanagedResources()
    _sc = Nothing
  End Sub

  ''' <summary>
  ''' Opens the connection on demand. A connection opened here is not marked for closing, so the
  ''' caller then owns both the transaction and the connection. A second call while a transaction is
  ''' pending throws instead of nesting.
  ''' </summary>
  Public Sub BeginTransaction()
    If Not _inTransaction Then
      Try
        If Not _connectionOpen Then
          OpenConnection()
        End If
        If _oracle Then
          _oraTrans = _oraConn.BeginTransaction()
        Else
          _sqlTrans = _sqlConn.BeginTransaction()
        End If
        _inTransaction = True
      Catch ex As Exception
        Throw New Exception("Unable to begin database transaction:" & vbCrLf & ex.Message, ex)
      End Try
    Else
      Throw New Exception("Unable to begin database transaction:" & vbCrLf & "Transaction pending")
    End If
  End Sub

  ''' <summary>
  ''' Close errors are swallowed so that cleanup in Finally blocks never replaces the original
  ''' exception; the connection object is discarded so that a later open creates a new one.
  ''' </summary>
  Public Sub CloseConnection()
    If _connectionOpen Then
      If _oracle Then
        If Not _oraConn Is Nothing Then
          Try
            _oraConn.Close()
          Catch ex As Exception
          End Try
          _oraConn = Nothing
        End If
      Else
        If Not _sqlConn Is Nothing Then
          Try
            _sqlConn.Close()
          Catch ex As Exception
          End Try
          _sqlConn = Nothing
        End If
      End If
      _connectionOpen = False
    End If
  End Sub

  ''' <summary>
  ''' _inTransaction is cleared only after a successful commit; if Commit throws, the flag stays
  ''' set.
  ''' </summary>
  Public Sub CommitTransaction()
    If _inTransaction Then
      Try
        If _oracle Then
          _oraTrans.Commit()
        Else
          _sqlTrans.Commit()
        End If
        _inTransaction = False
      Catch ex As Exception
        Throw New Exception("Unable to commit database transaction:" & vbCrLf & ex.Message, ex)
      End Try
    Else
      Throw New Exception("Unable to commit database transaction:" & vbCrLf & "No transaction pending")
    End If
  End Sub

  ''' <summary>
  ''' Used by the data methods when a step fails inside a transaction they began; it throws when no
  ''' transaction is pending.
  ''' </summary>
  Public Sub RollbackTransaction()
    If _inTransaction Then
      Try
        If _oracle Then
          _oraTrans.Rollback()
        Else
          _sqlTrans.Rollback()
        End If
        _inTransaction = False
      Catch ex As Exception
        Throw New Exception("Unable to roll back database transaction:" & vbCrLf & ex.Message, ex)
      End Try
    Else
      Throw New Exception("Unable to roll back database transaction:" & vbCrLf & "No transaction pending")
    End If
  End Sub

  ''' <summary>
  ''' Inserts a request row and returns its generated id through requestId. The insert runs in its
  ''' own transaction only when the caller has none. On failure it rolls back and clears beganTran
  ''' so the Finally block does not also commit.
  ''' </summary>
  Public Sub CreateRequest(ByVal service As ServiceId, ByVal file As String, ByVal parameters As String, ByRef requestId As Integer)
    Dim closeConn As Boolean = False
    Dim beganTran As Boolean = False
    Dim ex As Exception = Nothing
    Try
      OpenConnection(closeConn)
      ' Both helpers report through their ByRef flag whether this call did the opening or
      ' beginning, so only this method's own work is closed or committed in Finally.
      BeginTransaction(beganTran)
      If _oracle Then
        Dim cmd As OracleCommand = CreateOracleCommand( _
          "INSERT INTO REWIN.DES_REQUESTS (SERVICE_ID, REQUEST_FILENAME, REQUEST_PARAMETERS) " & _
          "VALUES (:ServiceId, :RequestFilename, :RequestParameters) " & _
          "RETURNING REQUEST_ID INTO :NewId")
        cmd.Parameters.Add("ServiceId", OracleType.Int32).Value = service
        cmd.Parameters.Add("RequestFilename", OracleType.VarChar, 255).Value = file
        ' A Nothing parameter string is stored as a database NULL rather than being passed to the
        ' provider.
        cmd.Parameters.Add("RequestParameters", OracleType.VarChar, 255).Value = IIf(parameters Is Nothing, DBNull.Value, parameters)
        Dim newIdParam As OracleParameter = cmd.Parameters.Add("NewId", OracleType.Int32)
        newIdParam.Direction = ParameterDirection.Output
        cmd.ExecuteNonQuery()
        ' On Oracle the new id is returned by the insert and read back inside this transaction.
        Dim idCmd As OracleCommand = CreateOracleCommand( _
          "SELECT REQUEST_ID " & _
          "FROM REWIN.DES_REQUESTS " & _
          "WHERE REQUEST_ID = :NewId")
        ' The id comes back through the RETURNING output parameter and is then confirmed by
        ' selecting the row. If no row is found, ex is set without throwing, so the insert is
        ' still committed before the error is raised in Finally.
        idCmd.Parameters.Add("NewId", OracleType.Int32).Value = newIdParam.Value
        Dim idRead As OracleDataReader = idCmd.ExecuteReader()
        If idRead.HasRows Then
          idRead.Read()
          requestId = idRead.GetInt32(0)
        Else
          ex = New Exception("Unable to retrieve request id")
        End If
        idRead.Close()
      Else
        Dim cmd As SqlCommand = CreateSqlCommand( _
          "INSERT INTO dbo.DES_REQUESTS (SERVICE_ID, REQUEST_FILENAME, REQUEST_PARAMETERS) " & _
          "VALUES (@ServiceId, @RequestFilename, @RequestParameters); " & _
          "SELECT @NewId = @@IDENTITY")
        cmd.Parameters.Add("@ServiceId", SqlDbType.Int).Value = service
        cmd.Parameters.Add("@RequestFilename", SqlDbType.VarChar, 255).Value = file
        cmd.Parameters.Add("@RequestParameters", SqlDbType.VarChar, 255).Value = IIf(parameters Is Nothing, DBNull.Value, parameters)
        Dim outputParam As SqlParameter = cmd.Parameters.Add("@NewId", SqlDbType.Int)
        outputParam.Direction = ParameterDirection.Output
        cmd.ExecuteNonQuery()
        requestId = outputParam.Value
      End If
    Catch e As Exception
      ex = e
      ' The colon makes both statements conditional; clearing beganTran stops the Finally block
      ' from committing after the rollback.
      If beganTran Then RollbackTransaction() : beganTran = False
    Finally
      If beganTran Then CommitTransaction()
      If closeConn Then CloseConnection()
      If Not ex Is Nothing Then Throw New Exception("Unable to create request:" & vbCrLf & ex.Message, ex)
    End Try
  End Sub

  ''' <summary>
  ''' Removes every request row of the given service inside a transaction that is owned as in
  ''' CreateRequest; an id with no rows deletes nothing and does not fail.
  ''' </summary>
  Public Sub DeletePreviousRequests(ByVal service As ServiceId)
    Dim closeConn As Boolean = False
    Dim beganTran As Boolean = False
    Dim ex As Exception = Nothing
    Try
      OpenConnection(closeConn)
      BeginTransaction(beganTran)
      If _oracle Then
        Dim cmd As OracleCommand = CreateOracleCommand( _
          "DELETE FROM REWIN.DES_REQUESTS " & _
          "WHERE SERVICE_ID = :ServiceId")
        cmd.Parameters.Add("ServiceId", OracleType.Int32).Value = service
        cmd.ExecuteNonQuery()
      Else
        Dim cmd As SqlCommand = CreateSqlCommand( _
          "DELETE FROM dbo.DES_REQUESTS " & _
          "WHERE SERVICE_ID = @ServiceId")
        cmd.Parameters.Add("@ServiceId", SqlDbType.Int).Value = service
        cmd.ExecuteNonQuery()
      End If
    Catch e As Exception
      ex = e
      If beganTran Then RollbackTransaction() : beganTran = False
    Finally
      If beganTran Then CommitTransaction()
      If closeConn Then CloseConnection()
      If Not ex Is Nothing Then Throw New Exception("Unable to delete prior requests:" & vbCrLf & ex.Message, ex)
    End Try
  End Sub

  ''' <summary>
  ''' Returns RESPONSE_TIMESTAMP for one request. If no row matches, the Date is left at its default
  ''' value rather than raising an error.
  ''' </summary>
  Public Function GetResponseTimeStamp(ByVal requestId As Integer) As DateTime
    Dim closeConn As Boolean = False
    Dim oraReader As OracleDataReader = Nothing
    Dim sqlReader As SqlDataReader = Nothing
    Dim ex As Exception = Nothing
    Dim timeStamp As DateTime
    Try
      OpenConnection(closeConn)
      If _oracle Then
        Dim cmd As OracleCommand = CreateOracleCommand( _
          "SELECT RESPONSE_TIMESTAMP " & _
          "FROM REWIN.DES_REQUESTS " & _
          "WHERE REQUEST_ID = :RequestId")
        cmd.Parameters.Add("RequestId", OracleType.Int32).Value = requestId
        oraReader = cmd.ExecuteReader()
        If oraReader.HasRows Then
          oraReader.Read()
          timeStamp = oraReader.GetDateTime(0)
        End If
        oraReader.Close()
      Else
        Dim cmd As SqlCommand = CreateSqlCommand( _
          "SELECT RESPONSE_TIMESTAMP " & _
          "FROM dbo.DES_REQUESTS " & _
          "WHERE REQUEST_ID = @RequestId")
        cmd.Parameters.Add("@RequestId", SqlDbType.Int).Value = requestId
        sqlReader = cmd.ExecuteReader()
        If sqlReader.HasRows Then
          sqlReader.Read()
          timeStamp = sqlReader.GetDateTime(0)
        End If
      End If
    Catch e As Exception
      ex = e
    Finally
      ' Readers are closed here as well as in the Oracle branch, so a failure after ExecuteReader
      ' still releases the reader before the connection closes.
      If Not oraReader Is Nothing Then oraReader.Close()
      If Not sqlReader Is Nothing Then sqlReader.Close()
      If closeConn Then CloseConnection()
      If Not ex Is Nothing Then Throw New Exception("Unable to retrieve response timestamp from database:" & vbCrLf & ex.Message, ex)
    End Try
    Return timeStamp
  End Function

  ''' <summary>
  ''' Reuses an existing connection object if one is still assigned and only creates a new one
  ''' otherwise. _connectionOpen is set only after the backend-specific open succeeds.
  ''' </summary>
  Public Sub OpenConnection()
    If Not _connectionOpen Then
      Try
        If _oracle Then
          If _oraConn Is Nothing Then _oraConn = OpenOracleConnection()
        Else
          If _sqlConn Is Nothing Then _sqlConn = OpenSqlConnection()
        End If
        _connectionOpen = True
      Catch ex As Exception
        Throw New Exception("Unable to open database connection:" & vbCrLf & ex.Message, ex)
      End Try
    End If
  End Sub

  ''' <summary>
  ''' Stores the zip form of the file into REQUEST_FILE; StoreFile adds the .zip extension.
  ''' </summary>
  Public Sub StoreRequestFile(ByVal requestId As Integer, ByVal file As String)
    StoreFile(requestId, "REQUEST_FILE", file)
  End Sub

  Public Sub StoreResponseFile(ByVal requestId As Integer, ByVal file As String)
    StoreFile(requestId, "RESPONSE_FILE", file)
  End Sub

  ''' <summary>
  ''' Fills req with the most recently added request of its service whose status is not rsPending,
  ''' and optionally downloads its file to the temp folder. When no row qualifies,
  ''' NoRequestsPendingException is raised unwrapped so callers can catch it by type.
  ''' </summary>
  Public Sub RetrieveRequest(ByRef req As Request, ByVal getFile As Boolean)
    Dim closeConn As Boolean = False
    Dim ex As Exception = Nothing
    Try
      OpenConnection(closeConn)
      If _oracle Then
        Dim cmd As OracleCommand = CreateOracleCommand( _
          "SELECT * FROM (" & _
          "SELECT REQUEST_ID, REQUEST_FILENAME, REQUEST_PARAMETERS, STATUS, DATE_ADDED, DATE_LAST_UPDATE_RUN, " & _
            "LAST_UPDATE_CANCELED " & _
          "FROM REWIN.DES_REQUESTS " & _
          "WHERE SERVICE_ID = :ServiceId AND STATUS <> " & Request.ResponseStatus.rsPending & _
          " ORDER BY DATE_ADDED DESC)" & _
          " WHERE ROWNUM < 2")
        cmd.Parameters.Add("ServiceId", OracleType.Int32).Value = req.Service.Id
        Dim reader As OracleDataReader = cmd.ExecuteReader()
        If reader.HasRows Then
          reader.Read()
          req.Id = reader.GetInt32(0)
          req.FileName = reader.GetString(1)
          If reader.IsDBNull(2) Then req.Parameters = Nothing Else req.Parameters = reader.GetString(2)
          ' STATUS and LAST_UPDATE_CANCELED are read as Int32 here but as Int16 in the SQL Server
          ' branch, matching the column types each backend returns.
          req.Status = reader.GetInt32(3)
          req.CreatedOn = reader.GetDateTime(4)
          ' A NULL last-run date becomes the fixed date 1 Jan 1900, so the property never holds a
          ' database null.
          If reader.IsDBNull(5) Then req.LastUpdateRunDate = #1/1/1900# Else req.LastUpdateRunDate = reader.GetDateTime(5)
          ' Any nonzero value counts as canceled, which matches the -1/0 values written by
          ' UpdateDateLastUpdateRun.
          req.LastUpdateCanceled = reader.GetInt32(6) <> 0
        Else
          ex = New NoRequestsPendingException(req.Service)
        End If
        reader.Close()
      Else
        Dim cmd As SqlCommand = CreateSqlCommand( _
          "SELECT TOP 1 REQUEST_ID, REQUEST_FILENAME, REQUEST_PARAMETERS, STATUS, DATE_ADDED, DATE_LAST_UPDATE_RUN, " & _
            "LAST_UPDATE_CANCELED " & _
          "FROM dbo.DES_REQUESTS " & _
          "WHERE SERVICE_ID = @ServiceId AND STATUS <> " & Request.ResponseStatus.rsPending & _
          " ORDER BY DATE_ADDED DESC")
        cmd.Parameters.Add("@ServiceId", SqlDbType.Int).Value = req.Service.Id
        Dim reader As SqlDataReader = cmd.ExecuteReader()
        If reader.HasRows Then
          reader.Read()
          req.Id = reader.GetInt32(0)
          req.FileName = reader.GetString(1)
          If reader.IsDBNull(2) Then req.Parameters = Nothing Else req.Parameters = reader.GetString(2)
          req.Status = reader.GetInt16(3)
          req.CreatedOn = reader.GetDateTime(4)
          If reader.IsDBNull(5) Then req.LastUpdateRunDate = #1/1/1900# Else req.LastUpdateRunDate = reader.GetDateTime(5)
          req.LastUpdateCanceled = reader.GetInt16(6) <> 0
        Else
          ex = New NoRequestsPendingException(req.Service)
        End If
        reader.Close()
      End If
      ' The file is fetched only when a row was found, so the download always uses the id and file
      ' name just read.
      If getFile And ex Is Nothing Then RetrieveFile(req.Id, "REQUEST_FILE", req.FileName)
    Catch e As Exception
      ex = e
    Finally
      If closeConn Then CloseConnection()
      If Not ex Is Nothing Then
        ' These two types keep their identity; everything else is wrapped with context.
        If TypeOf ex Is ProcessCanceledException Or TypeOf ex Is NoRequestsPendingException Then
          Throw ex
        Else
          Throw New Exception("Unable to retrieve request:" & vbCrLf & ex.Message, ex)
        End If
      End If
    End Try
  End Sub

  ''' <summary>
  ''' Downloads REQUEST_FILE of an already loaded request to the temp folder.
  ''' </summary>
  Public Sub RetrieveRequestFile(ByVal req As Request)
    RetrieveFile(req.Id, "REQUEST_FILE", req.FileName)
  End Sub

  Public Sub RetrieveResponseFile(ByVal res As Response)
    RetrieveFile(res.Request.Id, "RESPONSE_FILE", res.FileName)
  End Sub

  ''' <summary>
  ''' Stamps the row with the server's current time (SYSDATE or GETDATE) and stores canceled as -1
  ''' or 0, matching the nonzero test in RetrieveRequest.
  ''' </summary>
  Public Sub UpdateDateLastUpdateRun(ByVal requestId As Integer, ByVal canceled As Boolean)
    Dim closeConn As Boolean = False
    Dim ex As Exception = Nothing
    Try
      OpenConnection(closeConn)
      If _oracle Then
        Dim cmd As OracleCommand = CreateOracleCommand( _
          "UPDATE REWIN.DES_REQUESTS " & _
          "SET DATE_LAST_UPDATE_RUN = SYSDATE, " & _
            "LAST_UPDATE_CANCELED = :Canceled " & _
          "WHERE REQUEST_ID = :RequestId")
        cmd.Parameters.Add("Canceled", OracleType.Int32).Value = IIf(canceled, -1, 0)
        cmd.Parameters.Add("RequestId", OracleType.Int32).Value = requestId
        cmd.ExecuteNonQuery()
      Else
        Dim cmd As SqlCommand = CreateSqlCommand( _
          "UPDATE dbo.DES_REQUESTS " & _
          "SET DATE_LAST_UPDATE_RUN = GETDATE(), " & _
            "LAST_UPDATE_CANCELED = @Canceled " & _
          "WHERE REQUEST_ID = @RequestId")
        cmd.Parameters.Add("@Canceled", SqlDbType.Int).Value = IIf(canceled, -1, 0)
        cmd.Parameters.Add("@RequestId", SqlDbType.Int).Value = requestId
        cmd.ExecuteNonQuery()
      End If
    Catch e As Exception
      ex = e
    Finally
      If closeConn Then CloseConnection()
      If Not ex Is Nothing Then Throw New Exception("Unable to update request status:" & vbCrLf & ex.Message, ex)
    End Try
  End Sub

  ''' <summary>
  ''' Changes only STATUS. It runs on the current connection and transaction if any, and otherwise
  ''' auto-commits on a connection it opens for the call.
  ''' </summary>
  Public Sub UpdateStatus(ByVal requestId As Integer, ByVal status As Request.ResponseStatus)
    Dim closeConn As Boolean = False
    Dim ex As Exception = Nothing
    Try
      OpenConnection(closeConn)
      If _oracle Then
        Dim cmd As OracleCommand = CreateOracleCommand( _
          "UPDATE REWIN.DES_REQUESTS " & _
          "SET STATUS = :Status " & _
          "WHERE REQUEST_ID = :RequestId")
        cmd.Parameters.Add("Status", OracleType.Int16).Value = status
        cmd.Parameters.Add("RequestId", OracleType.Int32).Value = requestId
        cmd.ExecuteNonQuery()
      Else
        Dim cmd As SqlCommand = CreateSqlCommand( _
          "UPDATE dbo.DES_REQUESTS " & _
          "SET STATUS = @Status " & _
          "WHERE REQUEST_ID = @RequestId")
        cmd.Parameters.Add("@Status", SqlDbType.SmallInt).Value = status
        cmd.Parameters.Add("@RequestId", SqlDbType.Int).Value = requestId
        cmd.ExecuteNonQuery()
      End If
    Catch e As Exception
      ex = e
    Finally
      If closeConn Then CloseConnection()
      If Not ex Is Nothing Then Throw New Exception("Unable to update request status:" & vbCrLf & ex.Message, ex)
    End Try
  End Sub

  ''' <summary>
  ''' Same as the overload above, but also writes the response timestamp in the same statement so
  ''' status and time change together.
  ''' </summary>
  Public Sub UpdateStatus(ByVal requestId As Integer, ByVal status As Request.ResponseStatus, ByVal timeStamp As DateTime)
    Dim closeConn As Boolean = False
    Dim ex As Exception = Nothing
    Try
      OpenConnection(closeConn)
      If _oracle Then
        Dim cmd As OracleCommand = CreateOracleCommand( _
          "UPDATE REWIN.DES_REQUESTS " & _
          "SET STATUS = :Status, " & _
            "RESPONSE_TIMESTAMP = :TimeStamp " & _
          "WHERE REQUEST_ID = :RequestId")
        cmd.Parameters.Add("Status", OracleType.Int16).Value = status
        cmd.Parameters.Add("TimeStamp", OracleType.DateTime).Value = timeStamp
        cmd.Parameters.Add("RequestId", OracleType.Int32).Value = requestId
        cmd.ExecuteNonQuery()
      Else
        Dim cmd As SqlCommand = CreateSqlCommand( _
          "UPDATE dbo.DES_REQUESTS " & _
          "SET STATUS = @Status, " & _
            "RESPONSE_TIMESTAMP = @TimeStamp " & _
          "WHERE REQUEST_ID = @RequestId")
        cmd.Parameters.Add("@Status", SqlDbType.SmallInt).Value = status
        cmd.Parameters.Add("@TimeStamp", SqlDbType.DateTime).Value = timeStamp
        cmd.Parameters.Add("@RequestId", SqlDbType.Int).Value = requestId
        cmd.ExecuteNonQuery()
      End If
    Catch e As Exception
      ex = e
    Finally
      If closeConn Then CloseConnection()
      If Not ex Is Nothing Then Throw New Exception("Unable to update request status:" & vbCrLf & ex.Message, ex)
    End Try
  End Sub

  ''' <summary>
  ''' The progress form counts in percentage points, so StartProcess reports values from 1 to 100
  ''' against this total.
  ''' </summary>
  Private Function IBBProgressClient_CalculateNumberofItems() As Integer Implements IBBProgressClient.CalculateNumberofItems
    Return 100
  End Function

  ''' <summary>
  ''' Forwards the progress form's cancel query, together with the session context, to the shared
  ''' CancelQuery routine.
  ''' </summary>
  Private Sub IBBProgressClient_CancelQuery(ByRef bResumeProcess As Boolean) Implements IBBProgressClient.CancelQuery
    CancelQuery(_sc, bResumeProcess)
  End Sub

  ''' <summary>
  ''' Runs the chunked copy prepared by RetrieveFile or StoreFile and reports progress. Cancel is
  ''' set through ItemProcessed and ends the loop after the current chunk; the preparing method then
  ''' sees the cancellation from ShowProgressForm's result.
  ''' </summary>
  Private Sub IBBProgressClient_StartProcess(ByVal oProgressForm As IBBProcessCallback) Implements IBBProgressClient.StartProcess
    If _currentOperation <> BinaryOperation.Unspecified Then
      Dim offset As Integer = 0
      Dim cancel As Boolean = False
      _previousPercentage = 0
      Try
        If _currentOperation = BinaryOperation.Read Then
          Dim bytes() As Byte = New Byte(BUFFER_LENGTH - 1) {}
          Dim length As Integer
          If _oracle Then
            ' The Oracle LOB keeps its own read position, while SQL Server GetBytes needs the
            ' explicit field offset, which must only grow under SequentialAccess.
            length = _oraLob.Read(bytes, 0, BUFFER_LENGTH)
          Else
            length = _sqlRead.GetBytes(0, offset, bytes, 0, BUFFER_LENGTH)
          End If
          ' A returned length of 0 marks the end of the data. For example, a 70000-byte value
          ' yields reads of 32768, 32768 and 4464 bytes, then 0.
          Do While length > 0 And Not cancel
            If length < bytes.Length Then
              ' The last chunk is usually shorter, so the buffer is cut to the bytes actually
              ' read; otherwise stale buffer bytes would be written to the file.
              ReDim Preserve bytes(0 To length - 1)
            End If
            _writer.Write(bytes)
            offset += length
            ' Example: with _fileSize 100000, offsets 32768, 65536, 98304 and 100000 give 32.768,
            ' 65.536, 98.304 and 100, which CInt rounds to 33, 66, 98 and 100.
            Dim percentage As Integer = CInt(offset / _fileSize * 100)
            If percentage > _previousPercentage Then
              oProgressForm.ItemProcessed(percentage, cancel)
              ' Lets pending window messages be processed so the progress form can repaint during
              ' the long copy.
              Application.DoEvents()
              _previousPercentage = percentage
            End If
            bytes = Nothing
            ' A new full-size buffer is needed because the previous one may have been shrunk by
            ' ReDim.
            bytes = New Byte(BUFFER_LENGTH - 1) {}
            If _oracle Then
              length = _oraLob.Read(bytes, 0, BUFFER_LENGTH)
            Else
              length = _sqlRead.GetBytes(0, offset, bytes, 0, BUFFER_LENGTH)
            End If
          Loop
        ElseIf _currentOperation = BinaryOperation.Write Then
          ' ReadBytes returns fewer bytes near the end of the file and an empty array at the end,
          ' which stops the loop.
          Dim bytes() As Byte = _reader.ReadBytes(BUFFER_LENGTH)
          Do While bytes.Length > 0 And Not cancel
            If _oracle Then
              _oraLob.Write(bytes, 0, bytes.Length)
            Else
              ' Each UPDATETEXT inserts the chunk at the byte count written so far. With a
              ' 70000-byte file the offsets are 0, 32768 and 65536.
              _offset.Value = offset
              _content.Value = bytes
              _sqlCmd.ExecuteNonQuery()
            End If
            offset += bytes.Length
            Dim percentage As Integer = CInt(offset / _fileSize * 100)
            If percentage > _previousPercentage Then
              oProgressForm.ItemProcessed(percentage, cancel)
              Application.DoEvents()
              _previousPercentage = percentage
            End If
            bytes = _reader.ReadBytes(BUFFER_LENGTH)
          Loop
        End If
      Catch ex As Exception
        Throw ex
      End Try
    Else
      Throw New Exception("No binary operation specified")
    End If
  End Sub

  ''' <summary>
  ''' Begins a transaction only if none is active and reports through began whether this call did
  ''' so, letting the caller commit or roll back only its own transaction.
  ''' </summary>
  Private Sub BeginTransaction(ByRef began As Boolean)
    began = False
    If Not _inTransaction Then
      Try
        BeginTransaction()
        began = True
      Catch ex As Exception
        Throw ex
      End Try
    End If
  End Sub

  ''' <summary>
  ''' Attaches the current transaction, which may be Nothing, so commands run inside any pending
  ''' transaction; SqlClient rejects a command on a connection with a pending local transaction
  ''' unless it is enlisted this way.
  ''' </summary>
  Private Function CreateOracleCommand(ByVal sql As String) As OracleCommand
    Dim cmd As New OracleCommand(sql, _oraConn)
    cmd.Transaction = _oraTrans
    Return cmd
  End Function

  Private Function CreateSqlCommand(ByVal sql As String) As SqlCommand
    Dim cmd As New SqlCommand(sql, _sqlConn)
    cmd.Transaction = _sqlTrans
    Return cmd
  End Function

  ''' <summary>
  ''' Runs a PL/SQL call as an anonymous BEGIN ... END block and ignores any error, so these session
  ''' setup calls never stop a connection from opening.
  ''' </summary>
  Private Sub ExecuteOracleCommand(ByVal conn As OracleConnection, ByVal commandText As String)
    Dim cmd As OracleCommand = conn.CreateCommand()
    cmd.CommandText = "BEGIN " & commandText & "; END;"
    Try
      cmd.ExecuteNonQuery()
    Catch ex As Exception
    End Try
    cmd.Dispose()
  End Sub

  ''' <summary>
  ''' Returns the stored byte length of a binary column, using LENGTH on Oracle and DATALENGTH on
  ''' SQL Server, and returns 0 for a NULL column or a missing row. The caller must already have
  ''' opened the connection; this method does not open one.
  ''' </summary>
  Private Function GetFileLengthFromDb(ByVal requestId As Integer, ByVal field As String) As Integer
    Dim length As Integer = 0
    Dim oraReader As OracleDataReader = Nothing
    Dim sqlReader As SqlDataReader = Nothing
    Dim ex As Exception = Nothing
    Try
      If _oracle Then
        Dim oraCmd As OracleCommand = CreateOracleCommand( _
          "SELECT LENGTH(" & field & ") FROM REWIN.DES_REQUESTS WHERE REQUEST_ID = :RequestId")
        oraCmd.Parameters.Add("RequestId", OracleType.Int32).Value = requestId
        oraReader = oraCmd.ExecuteReader()
        If oraReader.HasRows Then
          oraReader.Read()
          ' The Oracle length is read as a 64-bit value and assigned to an Integer.
          If Not oraReader.IsDBNull(0) Then length = oraReader.GetInt64(0)
        End If
        oraReader.Close()
      Else
        Dim sqlCmd As SqlCommand = CreateSqlCommand( _
          "SELECT DATALENGTH(" & field & ") FROM dbo.DES_REQUESTS WHERE REQUEST_ID = @RequestId")
        sqlCmd.Parameters.Add("@RequestId", SqlDbType.Int).Value = requestId
        sqlReader = sqlCmd.ExecuteReader()
        If sqlReader.HasRows Then
          sqlReader.Read()
          If Not sqlReader.IsDBNull(0) Then length = sqlReader.GetInt32(0)
        End If
      End If
    Catch e As Exception
      ex = e
    Finally
      If Not oraReader Is Nothing Then oraReader.Close()
      If Not sqlReader Is Nothing Then sqlReader.Close()
      If Not ex Is Nothing Then Throw New Exception("Unable to retrieve file length from database:" & vbCrLf & ex.Message, ex)
    End Try
    Return length
  End Function

  ''' <summary>
  ''' Same ownership pattern as BeginTransaction(began): opened is True only when this call opened
  ''' the connection, so only that caller closes it.
  ''' </summary>
  Private Sub OpenConnection(ByRef opened As Boolean)
    opened = False
    If Not _connectionOpen Then
      Try
        OpenConnection()
        opened = True
      Catch ex As Exception
        Throw ex
      End Try
    End If
  End Sub

  ''' <summary>
  ''' Opens two connections in turn. The first uses the full-access credentials only to read COUNTRY
  ''' from the general information table and is then closed. The second, returned connection uses
  ''' the regular credentials and gets its session configured.
  ''' </summary>
  Private Function OpenOracleConnection() As OracleConnection
    Dim conn As OracleConnection = Nothing
    Dim cmd As OracleCommand = Nothing
    Dim country As bbInstalledCountries
    Dim countryNumber As OracleNumber
    Dim ex As Exception
    Try
      conn = New OracleConnection("Data Source=" & _server & ";Integrated Security=No;User Id=" & OracleReUsername(True) & ";Password=" & OracleReAuthorization(True))
      conn.Open()
      cmd = conn.CreateCommand()
      cmd.CommandText = "SELECT COUNTRY FROM REWIN.GENERAL_INFORMATION_CM"
      countryNumber = CType(cmd.ExecuteOracleScalar(), OracleNumber)
      country = CType(Convert.ToInt32(countryNumber.Value), bbInstalledCountries)
      conn.Close()
      conn.Dispose()
      ' now open connection that we really want and return it
      conn = New OracleConnection("Data Source=" & _server & ";Integrated Security=No;User Id=" & OracleReUsername(False) & ";Password=" & OracleReAuthorization(False))
      conn.Open()
      cmd = conn.CreateCommand()
      ' The date format, role and package calls apply to this session only, so they must run on
      ' the connection that is returned.
      cmd.CommandText = "ALTER SESSION SET NLS_DATE_FORMAT = 'MM/DD/YYYY'"
      cmd.ExecuteNonQuery()
      cmd.Dispose()
      cmd = conn.CreateCommand()
      cmd.CommandText = "SET ROLE ELTELIX_USER IDENTIFIED BY ROLE_PASSWORD"
      cmd.ExecuteNonQuery()
      cmd.Dispose()
      ' The installed country selects which text set_dot_text receives; countries 1, 4 and 5 get
      ' the empty text, all others a dot.
      Select Case CInt(country)
        Case 1, 4, 5
          ExecuteOracleCommand(conn, "REWIN.GBL.set_dot_text('')")
        Case Else
          ExecuteOracleCommand(conn, "REWIN.GBL.set_dot_text('.')")
      End Select
      ExecuteOracleCommand(conn, "REWIN.GBL.get_client_number")
      ExecuteOracleCommand(conn, "REWIN.GBL.get_syraro_site_id")
      ExecuteOracleCommand(conn, "REWIN.tempobjectdropall(null, null, -1)")
    Catch e As Exception
      ex = e
      If Not cmd Is Nothing Then cmd.Dispose()
      If Not conn Is Nothing Then
        conn.Close()
        conn.Dispose()
      End If
      Throw ex
    End Try
    Return conn
  End Function

  ''' <summary>
  ''' First tries a SQL login. If the open fails with either of the two listed error numbers, it
  ''' reopens the same object with Windows integrated security; any other failure disposes the
  ''' connection and rethrows. Pooling is off in both strings, so each open is a fresh session.
  ''' </summary>
  Private Function OpenSqlConnection() As SqlConnection
    Dim conn As New SqlConnection() : Dim sqlRole As Boolean = False
    With conn
      .ConnectionString = "Data Source=" & _server & ";Integrated Security='False';User Id=" & SqlReUsername & ";Password=" & SqlReAuthorization(False) & ";Persist Security Info='True';Pooling='False';Initial Catalog=" & _database
      Try
        .Open()
      Catch sqlEx As SqlException
        For Each err As SqlError In sqlEx.Errors
          If err.Number = 18452 Or err.Number = 18456 Then
            sqlRole = True
            Exit For
          End If
        Next
        If Not sqlRole Then
          .Dispose()
          Throw sqlEx
        End If
      Catch ex As Exception
        .Dispose()
        Throw ex
      End Try
      If sqlRole Then
        .ConnectionString = "Data Source=" & _server & ";Integrated Security=SSPI;Pooling='False';Initial Catalog=" & _database
        Try
          .Open()
        Catch ex As Exception
          .Dispose()
          Throw ex
        End Try
      End If
      Dim cmd As SqlCommand = Nothing
      Try
        cmd = .CreateCommand()
        ' Sets session options on every new connection: ARITHABORT on and READ UNCOMMITTED
        ' isolation for all later reads.
        cmd.CommandText = "SET ARITHABORT ON; SET TRANSACTION ISOLATION LEVEL READ UNCOMMITTED"
        cmd.ExecuteNonQuery()
        cmd.Dispose()
        Try
          ' Activates the application role with one password; if that call fails for any reason,
          ' it retries once with the alternate password returned for the complex flag.
          cmd = .CreateCommand()
          cmd.CommandType = CommandType.StoredProcedure
          cmd.CommandText = "dbo.sp_SetAppRole"
          cmd.Parameters.AddWithValue("@RoleName", "REApp")
          cmd.Parameters.AddWithValue("@Password", SqlReAuthorization(True))
          cmd.ExecuteNonQuery()
          cmd.Dispose()
        Catch ex As Exception
          cmd = .CreateCommand()
          cmd.CommandType = CommandType.StoredProcedure
          cmd.CommandText = "dbo.sp_SetAppRole"
          cmd.Parameters.AddWithValue("@RoleName", "REApp")
          cmd.Parameters.AddWithValue("@Password", SqlReAuthorization(True, True))
          cmd.ExecuteNonQuery()
          cmd.Dispose()
        End Try
        cmd = .CreateCommand()
        cmd.CommandType = CommandType.StoredProcedure
        ' CreateGlobals runs after the role is set, and a failure here closes and disposes the
        ' connection before rethrowing.
        cmd.CommandText = "dbo.CreateGlobals"
        cmd.ExecuteNonQuery()
        cmd.Dispose()
      Catch ex As Exception
        If Not cmd Is Nothing Then cmd.Dispose()
        .Close()
        .Dispose()
        Throw ex
      End Try
    End With
    Return conn
  End Function

  ''' <summary>
  ''' Downloads a binary column into the temp folder under the .zip form of the file name, replacing
  ''' any existing file. The name is appended to the temp path, so file is expected without a
  ''' directory. _currentOperation is reset in Finally whatever the outcome, so a later stray
  ''' StartProcess call fails.
  ''' </summary>
  Private Sub RetrieveFile(ByVal requestId As Integer, ByVal field As String, ByVal file As String)
    Dim closeConn As Boolean = False
    Dim ex As Exception = Nothing
    Dim stream As FileStream = Nothing
    Try
      OpenConnection(closeConn)
      ' The length is read before the copy starts because StartProcess needs it to compute
      ' percentages.
      _fileSize = GetFileLengthFromDb(requestId, field)
      stream = New FileStream(Path.GetTempPath() & ChangeExtension(file, ".zip"), FileMode.Create, FileAccess.Write)
      _writer = New BinaryWriter(stream)
      _currentOperation = BinaryOperation.Read
      If _oracle Then
        RetrieveFileFromOracle(requestId, field, file)
      Else
        RetrieveFileFromSqlServer(requestId, field, file)
      End If
    Catch e As Exception
      ex = e
    Finally
      _currentOperation = BinaryOperation.Unspecified
      If Not _writer Is Nothing Then _writer.Close()
      If Not stream Is Nothing Then stream.Close()
      If closeConn Then CloseConnection()
      ' Cancellation is passed on unwrapped; any other error gets the retrieve context.
      If TypeOf ex Is ProcessCanceledException Then Throw ex
      If Not ex Is Nothing Then Throw New Exception("Unable to retrieve file from database:" & vbCrLf & ex.Message, ex)
    End Try
  End Sub

  ''' <summary>
  ''' Reads the LOB locator for the column and lets the progress form stream it. A NULL column shows
  ''' no progress form, so the temp file is left empty.
  ''' </summary>
  Private Sub RetrieveFileFromOracle(ByVal requestId As Integer, ByVal field As String, ByVal file As String)
    Dim cmd As OracleCommand = Nothing
    Dim reader As OracleDataReader = Nothing
    Dim ex As Exception = Nothing
    Dim cancel As Boolean = False
    Try
      cmd = CreateOracleCommand( _
        "SELECT " & field & _
        " FROM REWIN.DES_REQUESTS" & _
        " WHERE REQUEST_ID = :RequestId")
      cmd.Parameters.Add("RequestId", OracleType.Int32).Value = requestId
      reader = cmd.ExecuteReader()
      reader.Read()
      If Not reader.IsDBNull(0) Then
        _oraLob = reader.GetOracleLob(0)
        ' ShowProgressForm returning False is treated as cancellation and becomes
        ' ProcessCanceledException after cleanup.
        cancel = Not ShowProgressForm(_sc, Me, "Retrieve File", "Retrieving data file from database...", True)
      End If
    Catch e As Exception
      ex = e
    Finally
      ' The LOB and reader are closed only after the progress form has finished reading through
      ' them.
      If Not _oraLob Is Nothing Then
        _oraLob.Close()
        _oraLob.Dispose()
      End If
      If Not reader Is Nothing Then reader.Close()
      If Not ex Is Nothing Then
        Throw ex
      End If
      If cancel Then
        Throw New ProcessCanceledException
      End If
    End Try
  End Sub

  ''' <summary>
  ''' Opens the reader with SequentialAccess so StartProcess can stream the column with GetBytes
  ''' without loading the whole value. The reader lives in _sqlRead for the duration of the progress
  ''' form.
  ''' </summary>
  Private Sub RetrieveFileFromSqlServer(ByVal requestId As Integer, ByVal field As String, ByVal file As String)
    Dim ex As Exception = Nothing
    Dim cancel As Boolean = False
    Try
      Dim cmd As SqlCommand = CreateSqlCommand( _
        "SELECT " & field & _
        " FROM dbo.DES_REQUESTS" & _
        " WHERE REQUEST_ID = @RequestId")
      cmd.Parameters.Add("@RequestId", SqlDbType.Int).Value = requestId
      _sqlRead = cmd.ExecuteReader(CommandBehavior.SequentialAccess)
      If _sqlRead.HasRows Then
        _sqlRead.Read()
        If Not _sqlRead.IsDBNull(0) Then
          cancel = Not ShowProgressForm(_sc, Me, "Retrieve File", "Retrieving data file from database...", True)
        End If
      Else
        ' A missing row is an error here, while a NULL column just skips the copy and leaves the
        ' temp file empty.
        ex = New Exception("Request not found")
      End If
    Catch e As Exception
      ex = e
    Finally
      If Not _sqlRead Is Nothing Then _sqlRead.Close()
      If Not ex Is Nothing Then
        Throw ex
      End If
      If cancel Then
        Throw New ProcessCanceledException()
      End If
    End Try
  End Sub

  ''' <summary>
  ''' Uploads the .zip form of the file into a binary column inside a transaction that is owned as
  ''' in CreateRequest. A cancellation throws inside the Try block, so a transaction begun here is
  ''' rolled back rather than committed.
  ''' </summary>
  Private Sub StoreFile(ByVal requestId As Integer, ByVal field As String, ByVal file As String)
    Dim closeConn As Boolean = False
    Dim beganTran As Boolean = False
    Dim zipFile As FileInfo = New FileInfo(ChangeExtension(file, ".zip"))
    ' A missing zip file fails immediately, before any connection or transaction is opened.
    If zipFile.Exists Then
      Dim stream As FileStream = Nothing
      Dim ex As Exception = Nothing
      Try
        OpenConnection(closeConn)
        BeginTransaction(beganTran)
        stream = New FileStream(zipFile.FullName, FileMode.Open, FileAccess.Read)
        _reader = New BinaryReader(stream)
        _currentOperation = BinaryOperation.Write
        ' The disk file length is the basis for all store percentages.
        _fileSize = zipFile.Length
        If _oracle Then
          StoreFileToOracle(requestId, zipFile, field)
        Else
          StoreFileToSqlServer(requestId, zipFile, field)
        End If
      Catch e As Exception
        ex = e
        If beganTran Then RollbackTransaction() : beganTran = False
      Finally
        _currentOperation = BinaryOperation.Unspecified
        If Not _reader Is Nothing Then
          _reader.Close()
          _reader = Nothing
        End If
        If Not stream Is Nothing Then stream.Close()
        If beganTran Then CommitTransaction()
        If closeConn Then CloseConnection()
        If TypeOf ex Is ProcessCanceledException Then
          Throw ex
        ElseIf Not ex Is Nothing Then
          Throw New Exception("Unable to store file to database:" & vbCrLf & ex.Message, ex)
        End If
      End Try
    Else
      Throw New FileNotFoundException("File not found", ChangeExtension(file, ".zip"))
    End If
  End Sub

  ''' <summary>
  ''' Locks the row with FOR UPDATE, which writing through a LOB locator in a transaction requires.
  ''' A NULL column has no locator, so it is first set to empty_blob() and the same query is run
  ''' again.
  ''' </summary>
  Private Sub StoreFileToOracle(ByVal requestId As Integer, ByVal file As FileInfo, ByVal field As String)
    Dim cmd As OracleCommand = Nothing
    Dim reader As OracleDataReader = Nothing
    Dim ex As Exception = Nothing
    Dim cancel As Boolean = False
    Try
      cmd = CreateOracleCommand( _
        "SELECT " & field & _
        " FROM REWIN.DES_REQUESTS" & _
        " WHERE REQUEST_ID = :RequestId" & _
        " FOR UPDATE")
      cmd.Parameters.Add("RequestId", OracleType.Int32).Value = requestId
      reader = cmd.ExecuteReader()
      reader.Read()
      If reader.IsDBNull(0) Then
        'field is empty, so update it to empty blob
        reader.Close()
        Dim updateCmd As OracleCommand = CreateOracleCommand( _
          "UPDATE REWIN.DES_REQUESTS" & _
          " SET " & field & " = empty_blob()" & _
          " WHERE REQUEST_ID = :RequestId")
        updateCmd.Parameters.Add("RequestId", OracleType.Int32).Value = requestId
        updateCmd.ExecuteNonQuery()
        'then re-read field
        reader = cmd.ExecuteReader()
        reader.Read()
      End If
      _oraLob = reader.GetOracleLob(0)
      ' Truncates the old content so that a shorter new file leaves no trailing bytes from the
      ' previous value.
      _oraLob.SetLength(0)
      cancel = Not ShowProgressForm(_sc, Me, "Store File", "Storing data file to database...", True)
    Catch e As Exception
      ex = e
    Finally
      If Not _oraLob Is Nothing Then
        _oraLob.Close()
        _oraLob.Dispose()
      End If
      If Not reader Is Nothing Then reader.Close()
      If Not ex Is Nothing Then
        Throw ex
      End If
      If cancel Then
        Throw New ProcessCanceledException()
      End If
    End Try
  End Sub

  ''' <summary>
  ''' Prepares an UPDATETEXT command that StartProcess executes once per chunk. The column is first
  ''' set to an empty value because TEXTPTR yields a usable pointer only for a non-NULL column.
  ''' </summary>
  Private Sub StoreFileToSqlServer(ByVal requestId As Integer, ByVal file As FileInfo, ByVal field As String)
    Dim cmd As SqlCommand = Nothing
    Dim ex As Exception = Nothing
    Dim cancel As Boolean = False
    Try
      ' first, set field as an empty string so that it will be not null
      cmd = CreateSqlCommand( _
        "UPDATE dbo.DES_REQUESTS SET " & field & " = '' WHERE REQUEST_ID = @RequestId")
      cmd.Parameters.Add("@RequestId", SqlDbType.Int).Value = requestId
      cmd.ExecuteNonQuery()
      ' then get its text pointer which we can use to perform text updates
      cmd = CreateSqlCommand( _
        "SELECT @ptr = TEXTPTR(" & field & ") FROM dbo.DES_REQUESTS WHERE REQUEST_ID = @RequestId")
      cmd.Parameters.Add("@RequestId", SqlDbType.Int).Value = requestId
      Dim outputParam As SqlParameter = cmd.Parameters.Add("@ptr", SqlDbType.Binary, 16)
      outputParam.Direction = ParameterDirection.Output
      cmd.ExecuteNonQuery()
      ' The 16-byte text pointer is copied into the update command, which is kept in _sqlCmd for
      ' StartProcess.
      Dim ptr() As Byte = outputParam.Value
      ' now create a command to do the text update
      _sqlCmd = CreateSqlCommand( _
        "UPDATETEXT dbo.DES_REQUESTS." & field & " @ptr @offset 0 @bytes")
      outputParam = _sqlCmd.Parameters.Add("@ptr", SqlDbType.Binary, 16)
      outputParam.Value = ptr
      _offset = _sqlCmd.Parameters.Add("@offset", SqlDbType.Int)
      _offset.Value = 0
      _content = _sqlCmd.Parameters.Add("@bytes", SqlDbType.Image, BUFFER_LENGTH)
      cancel = Not ShowProgressForm(_sc, Me, "Store File", "Storing data file to database...", True)
    Catch e As Exception
      ex = e
      If Not cmd Is Nothing Then cmd.Dispose()
      cmd = Nothing
      Throw ex
    End Try
    If cancel Then
      Throw New ProcessCanceledException
    End If
  End Sub

  ''' <summary>
  ''' Password for the Oracle login. Full access gets a fixed value; otherwise the value from
  ''' UserDefinedAuthorization is used, with a fixed fallback when it is empty.
  ''' </summary>
  Private ReadOnly Property OracleReAuthorization(ByVal fullAccess As Boolean) As String
    Get
      If fullAccess Then
        Return "ORACLE_FULL_ACCESS_PASSWORD"
      Else
        Dim sAuthCheck As String = UserDefinedAuthorization
        If sAuthCheck.Length = 0 Then
          Return "ORACLE_USER_PASSWORD"
        End If
        Return sAuthCheck
      End If
    End Get
  End Property

  ''' <summary>
  ''' Login name for the Oracle connections: the schema owner for full access, otherwise a name
  ''' built at run time from two char arrays, the first reversed.
  ''' </summary>
  Private ReadOnly Property OracleReUsername(ByVal fullAccess As Boolean) As String
    Get
      If fullAccess Then
        Return "REWIN"
      Else
        Return StrReverse(New [String](New Char() {"u"c, "e"c, "R"c})) & New [String](New Char() {"s"c, "e"c, "r"c})
      End If
    End Get
  End Property

  ''' <summary>
  ''' Password source for SQL Server. role selects the application-role password, with complex
  ''' choosing the alternate used on retry; otherwise the login password comes from
  ''' UserDefinedAuthorization, with the complex value as fallback when it is empty.
  ''' </summary>
  Private ReadOnly Property SqlReAuthorization(ByVal role As Boolean, Optional ByVal complex As Boolean = False) As String
    Get
      If role Then
        If Not complex Then
          Return "SQL_APP_ROLE_PASSWORD"
        Else
          Return "SQL_COMPLEX_PASSWORD"
        End If
      Else
        Dim sUserCheck As String = UserDefinedAuthorization
        If sUserCheck.Length = 0 Then
          Return "SQL_COMPLEX_PASSWORD"
        End If
        Return sUserCheck
      End If
    End Get
  End Property


  ''' <summary>
  ''' Built the same way as the non-full-access Oracle user name, so both backends use the same
  ''' login name.
  ''' </summary>
  Private ReadOnly Property SqlReUsername() As String
    Get
      Return StrReverse(New [String](New Char() {"u"c, "e"c, "R"c})) & New [String](New Char() {"s"c, "e"c, "r"c})
    End Get
  End Property

  ''' <summary>
  ''' Looks up the install folder under LocalMachine and then CurrentUser, reads one value from the
  ''' General section of deploy.ini there, and passes it through Recombobulate. Returns an empty
  ''' string when no folder, file or value is found.
  ''' </summary>
  Private ReadOnly Property UserDefinedAuthorization() As String
    Get
      Dim sAuthInfo As String = ""

      Dim sInstallLocation As String = GetRegistryValue( _
                          Microsoft.Win32.RegistryHive.LocalMachine, _
                          "Software\Eltelix\Raisers Edge\7.0", "InstallSource", "")
      If sInstallLocation.Length = 0 Then
        sInstallLocation = GetRegistryValue( _
                            Microsoft.Win32.RegistryHive.CurrentUser, _
                            "Software\Eltelix\Raisers Edge\7.0", "InstallSource", "")
      End If

      If sInstallLocation.Length > 0 Then
        Dim sFile As String = Path.Combine(sInstallLocation, "deploy.ini")
        If File.Exists(sFile) Then
          Dim sBuffer As New StringBuilder(BUFFER_LENGTH)
          Dim nLen As Integer = GetPrivateProfileString("General", "VERSI0NINF0", "", sBuffer, BUFFER_LENGTH, sFile)
          ' GetPrivateProfileString returns the number of characters copied, excluding the
          ' terminator, so only that many characters are taken from the buffer.
          sAuthInfo = sBuffer.ToString(0, nLen)
          sAuthInfo = Recombobulate(sAuthInfo)
        End If
      End If
      Return sAuthInfo
    End Get
  End Property
End Class
