' Stand-in for the RE7 host's SuperData library (SuperData7.CSuperData, CDataSet): the session's
' connection to the RE7 database, found through the ODBC DSN entry in the registry, and the data
' sets that run the callers' SQL on it.
Imports System.Data.SqlClient
Imports Microsoft.Win32

Namespace SuperData7_2

    Public Enum sudRecordsetFlags
        sudRecordsetFlags_None = 0
        sudOpenForwardOnly = 1
        sudOpenStaticReadOnly = 2
        sudRFEmitReadonly = 2
        sudRecordsetFlags_UseAllParameters = 4
    End Enum

    Public Enum sudBackends
        sudBackendSQLServer = 1
        sudBackendOracle = 2
    End Enum

    Public Class CSuperData
        Implements IBBSuperDataExtension

        Private _connection As SqlConnection

        Public Property TransactionsAllowed As Boolean = True
        Public Property TryTrustedConnectionFirst As Boolean Implements IBBSuperDataExtension.TryTrustedConnectionFirst

        ''' <summary>Opens the database the ODBC DSN names (HKCU, else HKLM Software\ODBC\ODBC.INI\dsn:
        ''' Server, Database, Trusted_Connection) as this user; False when it can't.</summary>
        Public Function Init(ByVal sDSN As String, ByVal sUser As String, ByVal sPassword As String, Optional ByVal oReserved As Object = Nothing) As Boolean
            Dim b As New SqlConnectionStringBuilder()
            ' Mono's registry is not safe for threads reading one key at once: one reader at a time.
            SyncLock GetType(Registry)
                Dim key As RegistryKey = Registry.CurrentUser.OpenSubKey("Software\ODBC\ODBC.INI\" & sDSN)
                If key Is Nothing Then key = Registry.LocalMachine.OpenSubKey("Software\ODBC\ODBC.INI\" & sDSN)
                If key Is Nothing Then Return False
                Using key
                    b.DataSource = CStr(key.GetValue("Server", "127.0.0.1"))
                    b.InitialCatalog = CStr(key.GetValue("Database", ""))
                    Dim trusted As Boolean = String.Equals(CStr(key.GetValue("Trusted_Connection", "")), "YES", StringComparison.OrdinalIgnoreCase)
                    If trusted OrElse TryTrustedConnectionFirst Then
                        b.IntegratedSecurity = True
                    Else
                        b.UserID = sUser
                        b.Password = sPassword
                    End If
                End Using
            End SyncLock
            b.Pooling = False
            Try
                Dim c As New SqlConnection(b.ConnectionString)
                c.Open()
                _connection = c
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        Friend ReadOnly Property Connection As SqlConnection
            Get
                Return _connection
            End Get
        End Property

        Friend Session As RELibA.CStandardSessionContext

        ''' <summary>Prefix for table names in the callers' SQL.</summary>
        Public ReadOnly Property Schema As String
            Get
                Return "dbo."
            End Get
        End Property

        Public ReadOnly Property Backend As sudBackends
            Get
                Return sudBackends.sudBackendSQLServer
            End Get
        End Property

        Public ReadOnly Property DataSets As CDataSets
            Get
                Return New CDataSets(Me)
            End Get
        End Property

        Public Sub ExecuteSQLStatement(ByVal sSQL As String)
            Using cmd As SqlCommand = NewCommand(sSQL)
                cmd.ExecuteNonQuery()
            End Using
        End Sub

        ''' <summary>A command on this connection, in the session's open transaction if any.</summary>
        Friend Function NewCommand(ByVal sql As String) As SqlCommand
            Dim cmd As SqlCommand = _connection.CreateCommand()
            cmd.CommandText = sql
            If Session IsNot Nothing Then cmd.Transaction = Session.CurrentTransaction
            Return cmd
        End Function

        Public Sub CloseDown()
            If _connection IsNot Nothing Then _connection.Close()
            _connection = Nothing
        End Sub

    End Class

    Public Class CDataSets
        Private ReadOnly _sd As CSuperData

        Friend Sub New(ByVal sd As CSuperData)
            _sd = sd
        End Sub

        ''' <summary>A data set over the rows of this SQL, already open.</summary>
        Public Function Add(ByVal SQL As String, Optional ByVal Type As sudRecordsetFlags = sudRecordsetFlags.sudRecordsetFlags_None, Optional ByVal Key As String = "", Optional ByVal lMaxRecords As Integer = 0, Optional ByVal vParameters As Object = Nothing) As CDataSet
            Dim ds As New CDataSet(_sd, SQL)
            ds.Parameters = vParameters
            ds.OpenDataSet()
            Return ds
        End Function
    End Class

    ''' <summary>Rows of one SQL statement, read with Eof/FastFields/MoveNext.</summary>
    Public Class CDataSet
        Private ReadOnly _sd As CSuperData
        Private ReadOnly _sql As String
        Private _table As DataTable
        Private _pos As Integer

        Friend Sub New(ByVal sd As CSuperData, ByVal sql As String)
            _sd = sd
            _sql = sql
        End Sub

        ''' <summary>Values of the SQL's @p0, @p1, ... (an array), or Nothing.</summary>
        Friend Property Parameters As Object

        ''' <summary>Runs the SQL (again) and stands on the first row.</summary>
        Public Sub OpenDataSet()
            Using cmd As SqlCommand = _sd.NewCommand(_sql)
                If Parameters IsNot Nothing Then
                    Dim i As Integer = 0
                    For Each v As Object In CType(Parameters, IEnumerable)
                        cmd.Parameters.AddWithValue("@p" & i, If(v, DBNull.Value))
                        i += 1
                    Next
                End If
                Using r As SqlDataReader = cmd.ExecuteReader()
                    _table = New DataTable()
                    _table.Load(r)
                End Using
            End Using
            _pos = 0
        End Sub

        Public ReadOnly Property Eof As Boolean
            Get
                Return _table Is Nothing OrElse _pos >= _table.Rows.Count
            End Get
        End Property

        ''' <summary>The current row's value by 0-based column position or by column name (DBNull for NULL).</summary>
        Public ReadOnly Property FastFields(ByVal Index As Object) As Object
            Get
                Return If(TypeOf Index Is String, _table.Rows(_pos)(CStr(Index)), _table.Rows(_pos)(CInt(Index)))
            End Get
        End Property

        Public Sub MoveNext()
            _pos += 1
        End Sub

        ''' <summary>Moves on; True while there is a row.</summary>
        Public Function MoveNext2() As Boolean
            MoveNext()
            Return Not Eof
        End Function

        Public Sub closeDS()
            _table = Nothing
        End Sub
    End Class

End Namespace
