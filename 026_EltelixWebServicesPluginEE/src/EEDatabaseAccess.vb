' Wraps ADO.NET access to the SQL Server database named by the session's ODBC DSN. The constructor
' reads the server and database names from the registry, OpenSqlConnection builds and opens a
' connection, and the Execute methods run SQL text over it. Each Execute call normally opens the
' connection, runs one command and closes it again. Passing bBypassOpenClose lets a caller open
' once with OpenConnection, run several statements and then call CloseConnection itself.
' CreateSqlCommand binds every command to the current connection and transaction fields.
Imports Eltelix.PIA.FE7.AFNInterfaces
Imports Microsoft.Win32


Public Class EEDatabaseAccess

    Private _sc As IBBSessionContext
    Private _dsn As String
    Private _server As String
    Private _database As String
    Private _sqlConn As SqlClient.SqlConnection
    Private _sqlTrans As SqlClient.SqlTransaction
    Private _connectionOpen As Boolean
    Private _inTransaction As Boolean
    Private mbCustomPassword As Boolean = False

    Private _sqlCmd As SqlClient.SqlCommand
    Private _sqlRead As SqlClient.SqlDataReader

    Private Const ODBCINI_REG_KEY As String = "software\odbc\odbc.ini\"

    Public Sub New(ByVal sc As IBBSessionContext)
        _sc = sc
        ' Server and database come from the ODBC DSN entry named under the session's registry
        ' root, so a missing DSN or value leaves the field as an empty string rather than failing
        ' here.
        _dsn = GetRegistryValue(RegistryHive.LocalMachine, _sc.RegRoot & "\General", "DSN")
        _server = GetRegistryValue(RegistryHive.LocalMachine, ODBCINI_REG_KEY & _dsn, "Server")
        _database = GetRegistryValue(RegistryHive.LocalMachine, ODBCINI_REG_KEY & _dsn, "Database")
    End Sub

    ''' <summary>
    ''' Builds a new instance only to read the registry-derived names, without opening a connection;
    ''' for server SQL01 and database EE the result is SQL01.EE.
    ''' </summary>
    Public Shared Function GetDatabaseServerName(ByVal oPlugin As PluginMain) As String
        Dim oDB As New EEDatabaseAccess(oPlugin.SessionContext)
        Dim sDBName As String = oDB.DatabaseName
        Dim sServerName As String = oDB.ServerName
        Return String.Format("{0}.{1}", sServerName, sDBName)
    End Function

    Public ReadOnly Property Schema() As String
        Get
            Return "DBO"
        End Get
    End Property

    Public ReadOnly Property DatabaseName() As String
        Get
            Return _database
        End Get
    End Property

    Public ReadOnly Property ServerName() As String
        Get
            Return _server
        End Get
    End Property

    ''' <summary>
    ''' True when the session reports a version number of 784 or higher for that product.
    ''' </summary>
    Friend ReadOnly Property AtLeastEE784() As Boolean
        Get
            Return _sc.VersionInfo(BBVersionInfo.EducationEdge) >= 784
        End Get
    End Property

    Public Enum EConnectionType
        User
        Full
    End Enum

    Public Sub OpenConnection(Optional ByVal e As EConnectionType = EConnectionType.User)
        ' A second call while already open returns without touching the existing connection.
        If _connectionOpen Then Return

        Try

            ' CloseConnection sets _sqlConn to Nothing, so after a close this path logs in again
            ' and creates a new physical connection.
            If _sqlConn Is Nothing Then
                _sqlConn = OpenSqlConnection()
            End If

            _connectionOpen = True

        Catch ex As Exception
            Throw New Exception("Unable to open database connection:" & vbCrLf & ex.Message, ex)
        End Try
    End Sub

    Public ReadOnly Property SQLConnection() As SqlClient.SqlConnection
        Get
            Return _sqlConn
        End Get
    End Property

    ''' <summary>
    ''' Returns the affected-row count, or 0 when sSQL is empty because nothing runs. With
    ''' bBypassOpenClose True the caller must already have opened the connection and must close it
    ''' afterwards.
    ''' </summary>
    Public Function ExecuteNonQuery( _
      ByVal sSQL As String, _
      Optional ByVal bBypassOpenClose As Boolean = False) As Integer
        If Len(sSQL) > 0 Then
            Try
                If Not bBypassOpenClose Then
                    OpenConnection()
                End If
                Using s As SqlClient.SqlCommand = CreateSqlCommand(sSQL)
                    Return s.ExecuteNonQuery()
                End Using
            Finally
                If Not bBypassOpenClose Then
                    CloseConnection()
                End If
            End Try
        End If
    End Function

    Public Function ExecuteDataset( _
      ByVal sSQL As String, _
      Optional ByVal bBypassOpenClose As Boolean = False) As DataSet
        ' Len gives a count that converts to Boolean here, so any non-empty text proceeds and an
        ' empty string returns Nothing.
        If Len(sSQL) Then
            Try
                Dim oData As DataSet = Nothing
                If Not bBypassOpenClose Then
                    OpenConnection()
                End If
                oData = New DataSet()

                ' Fill finds the connection already open and leaves it open, so closing is left to
                ' the Finally block.
                Using s As SqlClient.SqlCommand = CreateSqlCommand(sSQL)
                    Using x As SqlClient.SqlDataAdapter = New SqlClient.SqlDataAdapter(s)
                        x.Fill(oData)
                        Return oData
                    End Using
                End Using
            Finally
                If Not bBypassOpenClose Then
                    CloseConnection()
                End If
            End Try
        End If
    End Function

    ''' <summary>
    ''' Returns the first column of the first row, or Nothing for empty sSQL. Unlike the other
    ''' Execute methods this always opens and closes the connection itself, so a connection the
    ''' caller had already opened is closed when this returns.
    ''' </summary>
    Public Function ExecuteScalar(ByVal sSQL As String, Optional ByVal oParamArray As ArrayList = Nothing) As Object
        Dim o As Object = Nothing
        Dim oData As DataSet = Nothing

        If Len(sSQL) > 0 Then
            Try
                OpenConnection()

                Using s As SqlClient.SqlCommand = CreateSqlCommand(sSQL)
                    If Not oParamArray Is Nothing AndAlso oParamArray.Count > 0 Then
                        For Each vParam As SqlClient.SqlParameter In oParamArray
                            s.Parameters.Add(vParam)
                        Next
                    End If
                    o = s.ExecuteScalar()
                    Return o
                End Using
            Finally
                CloseConnection()
            End Try
        End If
    End Function

    ''' <summary>
    ''' Close errors are swallowed so that callers in Finally blocks see no second exception, and
    ''' the reference is dropped so the next OpenConnection builds a fresh connection.
    ''' </summary>
    Public Sub CloseConnection()

        If Not _connectionOpen Then Return

        If Not _sqlConn Is Nothing Then
            Try
                _sqlConn.Close()
            Catch ex As Exception
                ' Ignore errors even if we can't close the SQL Connection
            End Try

            _sqlConn = Nothing
        End If

        _connectionOpen = False
    End Sub

    ''' <summary>
    ''' Tells the caller whether this call did the opening: opened stays False when the connection
    ''' was already open, so only the caller that opened it should close it.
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
    ''' Tries SQL authentication first and falls back to Windows integrated security only on
    ''' login-failure errors; any other failure disposes the connection and rethrows. Pooling is
    ''' off, so each call is a separate server login and the session settings below apply to this
    ''' connection alone.
    ''' </summary>
    Friend Function OpenSqlConnection() As SqlClient.SqlConnection

        Dim sqlConn As SqlClient.SqlConnection = New SqlClient.SqlConnection()
        Dim sqlB As SqlClient.SqlConnectionStringBuilder = New SqlClient.SqlConnectionStringBuilder()
        Dim bUseWindowsAuth As Boolean = False
        
        With sqlB
            ' Common bits that don't change ...
            .DataSource = ServerName
            .InitialCatalog = DatabaseName
            .Pooling = False

            ' Try SQL Auth first, WinNT if that fails...
            Try : .IntegratedSecurity = False
                ' Fixed login name; its password comes from GetBBDBAPassword.
                .UserID = "bbdba"
                .Password = GetBBDBAPassword()
                .PersistSecurityInfo = True

                sqlConn.ConnectionString = .ConnectionString
                sqlConn.Open()
            Catch ex As SqlClient.SqlException
                ' Check for errors that are usually indicative of not being able to
                ' successfully SQL Auth with the provided credentials.
                For Each o As SqlClient.SqlError In ex.Errors
                    If o.Number = 18452 Or o.Number = 18456 Then
                        bUseWindowsAuth = True
                        Exit For
                    End If
                Next

                If Not bUseWindowsAuth Then
                    sqlConn.Dispose()
                    Throw ex
                End If
            Catch ex As Exception
                sqlConn.Dispose()
                Throw ex
            End Try

            ' The same SqlConnection object is reused with a new connection string, which works
            ' because the failed Open left it closed.
            If bUseWindowsAuth Then
                Try : .IntegratedSecurity = True
                    sqlConn.ConnectionString = .ConnectionString
                    sqlConn.Open()
                Catch ex As Exception
                    sqlConn.Dispose()
                    Throw ex
                End Try
            End If
        End With

        ' SET ARITHABORT ON is required when querying SQL 2008 from
        ' inside another database since we've already got this setting on the back-end.
        Dim sqlCmd As SqlClient.SqlCommand = Nothing
        Try
            sqlCmd = sqlConn.CreateCommand
            ' READ UNCOMMITTED makes every later query on this connection read without shared
            ' locks, so results may include uncommitted rows.
            sqlCmd.CommandText = "SET ARITHABORT ON; SET TRANSACTION ISOLATION LEVEL READ UNCOMMITTED"
            sqlCmd.ExecuteNonQuery()
            sqlCmd.Dispose()
        Catch ex As Exception
            If Not sqlCmd Is Nothing Then
                sqlCmd.Dispose()
            End If
            sqlConn.Close()
            sqlConn.Dispose()
            Throw ex
        End Try

        Return sqlConn
    End Function
    ''' <summary>
    ''' Uses whatever connection and transaction the fields hold at call time; if OpenConnection has
    ''' not run, the connection is Nothing and executing the command fails.
    ''' </summary>
    Friend Function CreateSqlCommand(ByVal sql As String) As SqlClient.SqlCommand
        Dim sqlCmd As SqlClient.SqlCommand
        sqlCmd = New SqlClient.SqlCommand(sql, _sqlConn)
        sqlCmd.Transaction = _sqlTrans
        Return sqlCmd
    End Function
    ''' <summary>
    ''' Returns the value as a string, or an empty string when the key or value is missing; read
    ''' exceptions are caught and their message is stored in error instead of being thrown.
    ''' </summary>
    Private Shared Function GetRegistryValue( _
   hive As RegistryHive, ByVal key As String, _
   ByVal value As String, _
   Optional ByRef [error] As String = "") As String

        Dim rHive As RegistryKey = Registry.LocalMachine
        GetRegistryValue = String.Empty
        Select Case hive
            Case RegistryHive.ClassesRoot
                rHive = Registry.ClassesRoot
            Case RegistryHive.CurrentConfig
                rHive = Registry.CurrentConfig
            Case RegistryHive.CurrentUser
                rHive = Registry.CurrentUser
            ' DynData is read from the same hive as PerformanceData, and any value not listed
            ' keeps the LocalMachine default.
            Case RegistryHive.DynData
                rHive = Registry.PerformanceData
            Case RegistryHive.LocalMachine
                rHive = Registry.LocalMachine
            Case RegistryHive.PerformanceData
                rHive = Registry.PerformanceData
            Case RegistryHive.Users
                rHive = Registry.Users
        End Select
        Try

            Using regKey As RegistryKey = rHive.OpenSubKey(key)
                If regKey IsNot Nothing Then
                    If regKey.GetValue(value) IsNot Nothing Then
                        GetRegistryValue = CType(regKey.GetValue(value), String)
                    End If
                End If
            End Using
        Catch ex As Exception
            If [error] IsNot Nothing Then
                [error] = ex.Message
            End If
        Finally
            ' When nothing was read and no exception message was stored, error gets a generic
            ' not-found message, so a caller can tell a read failure from an absent value.
            If [error].Length = 0 AndAlso GetRegistryValue.Length = 0 Then
                [error] = "Registry key not found"
            End If
        End Try
    End Function

    ''' <summary>
    ''' Returns a fixed string used as the password for the SQL-authentication attempt.
    ''' </summary>
    Private Shared Function GetBBDBAPassword() As String
        GetBBDBAPassword = "<DB_ADMIN_PASSWORD>"
    End Function


End Class
