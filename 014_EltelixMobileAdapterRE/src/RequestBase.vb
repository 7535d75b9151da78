' Provides the shared base for request classes that reach the database through a per-request
' context and several session-bound helper objects. The context is built lazily from the caller's
' credentials on first access. The formatter, common-code and code-table helpers are each created
' and initialised against that context's session only when first used. Derived requests run SQL
' through the PopulateListFromSql overloads, which pass each reader row to a delegate, and can
' cache generated SQL under a string key. Dispose shuts down and releases whichever helpers were
' created, then disposes the context.
Imports Eltelix.PIA.RE7.BBInterfaces
Imports Eltelix.PIA.RE7.RELibA
Imports Eltelix.PIA.RE7.RELibB
Imports Eltelix.PIA.RE7.REQUEX

Imports Eltelix.Mobile.Adapter.Common
Imports Eltelix.Mobile.Common
Imports Eltelix.Mobile.DTO

Imports System.Collections.Generic
Imports System.Linq

Imports Eltelix.Mobile.Common.Logging

Friend MustInherit Class RequestBase
    Implements IDisposable

    Protected Const MaxNumberOfRecords As Integer = 500
    ''' <summary>
    ''' Parameter name that replaces the integer placeholder in generated SQL, so one cached
    ''' statement can be run for any constituent ID by binding this parameter.
    ''' </summary>
    Friend Const ConstituentIdSqlParameter As String = "@CONSTITUENTID"

    ''' <summary>
    ''' Supplies every value used to build the context, and its ID labels the log entries written in
    ''' Dispose.
    ''' </summary>
    Protected _credentials As Mobile.DTO.UserCredentials

    Private _reContext As REContext

    Private _fieldFormatter As CFieldFormater
    Private _commonCode As CCommonCode
    Private _codeTablesServer As CCodeTablesServer

    Private _isDisposed As Boolean
    Private _disposingSyncLock As New Object

    Protected ReadOnly Property REContext() As REContext
        Get
            ' The context is created on first access and kept until Dispose; DatabaseNumber must
            ' have a value, or reading .Value throws InvalidOperationException.
            If _reContext Is Nothing Then
                _reContext = New REContext(_credentials.User, _credentials.Password, _credentials.DatabaseNumber.Value, _credentials.Key, _credentials.DeviceId)
                _reContext.ID = _credentials.ID
            End If
            Return _reContext
        End Get
    End Property

    Protected ReadOnly Property FieldFormatter() As CFieldFormater
        Get
            ' Each helper is created once and initialised with the context's session, so reading
            ' this property also forces the context to be built.
            If _fieldFormatter Is Nothing AndAlso REContext IsNot Nothing Then
                _fieldFormatter = New CFieldFormaterClass
                _fieldFormatter.Init(REContext.SessionContext)
            End If
            Return _fieldFormatter
        End Get
    End Property

    Protected ReadOnly Property CommonCode() As CCommonCode
        Get
            If _commonCode Is Nothing AndAlso REContext IsNot Nothing Then
                _commonCode = New CCommonCodeClass
                _commonCode.Init(REContext.SessionContext)
            End If
            Return _commonCode
        End Get
    End Property

    Protected ReadOnly Property CodeTablesServer() As CCodeTablesServer
        Get
            If _codeTablesServer Is Nothing AndAlso REContext IsNot Nothing Then
                _codeTablesServer = New CCodeTablesServerClass
                _codeTablesServer.Init(REContext.SessionContext)
            End If
            Return _codeTablesServer
        End Get
    End Property

    Public Sub New(ByVal credentials As Mobile.DTO.UserCredentials)
        _credentials = credentials
    End Sub

    Protected Friend Function GetBypassContext(ByVal bypassFlag As BYPASS_FLAG) As IBBSessionContext
        Return CommonCode.GetBypassContext(bypassFlag, REContext.SDLICKEY)
    End Function

    Protected Function GetCachedSqlStatement(ByVal key As String) As String
        ' Returns Nothing when nothing is cached under the key, which callers treat as the signal
        ' to build the SQL.
        Return REContext.UserCache.SqlStatement(key)
    End Function

    Protected Sub CacheSqlStatement(ByVal key As String, ByVal sql As String)
        ' Statements containing dbo.tmp, in any letter case, are never cached and so are
        ' regenerated on every call; sql must not be Nothing.
        If sql.IndexOf("dbo.tmp", StringComparison.OrdinalIgnoreCase) = -1 Then
            REContext.UserCache.SqlStatement(key) = sql
        End If
    End Sub

    Protected Delegate Function PopulateFromReaderEx(Of T)(ByVal reader As SqlClient.SqlDataReader, ByVal extraParams As Object) As T

    Protected Sub PopulateListFromSql(Of T)( _
            ByVal conn As SqlClient.SqlConnection, _
            ByVal sql As String, _
            ByVal list As List(Of T), _
            ByVal limit As Integer, _
            ByVal extraParams As Object, _
            ByVal populateDelegate As PopulateFromReaderEx(Of T))

        ' Wraps the SQL in a text command, delegates to the command overload and disposes the
        ' command afterwards.
        Using cmd = conn.CreateCommand()
            cmd.CommandType = CommandType.Text
            cmd.CommandText = sql
            PopulateListFromSql(conn, cmd, list, limit, extraParams, populateDelegate)
        End Using
    End Sub

    Protected Sub PopulateListFromSql(Of T)( _
            ByVal conn As SqlClient.SqlConnection, _
            ByVal cmd As SqlClient.SqlCommand, _
            ByVal list As List(Of T), _
            ByVal limit As Integer, _
            ByVal extraParams As Object, _
            ByVal populateDelegate As PopulateFromReaderEx(Of T))

        Using reader = cmd.ExecuteReader()
            Dim i As Integer
            ' Every row read counts toward the limit, even when the delegate returns Nothing and
            ' nothing is added. With limit 3 and a delegate that returns Nothing for row 2, the
            ' list ends with only two items.
            Do While reader.Read AndAlso i < limit
                Dim o = populateDelegate.Invoke(reader, extraParams)
                If o IsNot Nothing Then
                    list.Add(o)
                End If
                i += 1 '  increment counter
            Loop
            reader.Close()
        End Using
    End Sub

    Protected Delegate Function PopulateFromReader(Of T)(ByVal reader As SqlClient.SqlDataReader) As T

    Protected Sub PopulateListFromSql(Of T)( _
            ByVal conn As SqlClient.SqlConnection, _
            ByVal sql As String, _
            ByVal list As List(Of T), _
            ByVal limit As Integer, _
            ByVal populateDelegate As PopulateFromReader(Of T))

        Using cmd = conn.CreateCommand()
            cmd.CommandType = CommandType.Text
            cmd.CommandText = sql
            PopulateListFromSql(conn, cmd, list, limit, populateDelegate)
        End Using
    End Sub

    Protected Sub PopulateListFromSql(Of T)( _
            ByVal conn As SqlClient.SqlConnection, _
            ByVal cmd As SqlClient.SqlCommand, _
            ByVal list As List(Of T), _
            ByVal limit As Integer, _
            ByVal populateDelegate As PopulateFromReader(Of T))

        Using reader = cmd.ExecuteReader()
            Dim i As Integer
            ' Only rows that yield an item count toward the limit here. With limit 3 and row 2
            ' returning Nothing, rows 1, 3 and 4 are added.
            Do While reader.Read AndAlso i < limit
                Dim o = populateDelegate.Invoke(reader)
                If o IsNot Nothing Then
                    list.Add(o)
                    i += 1
                End If
            Loop
            reader.Close()
        End Using
    End Sub

    Protected Sub ReleaseComObject(ByVal obj As Object)
        ComHelper.ReleaseComObject(obj)
    End Sub

    Protected Function ConvertDatabaseValue(Of T)(ByVal value As Object) As T
        Return Utility.ConvertDatabaseValue(Of T)(value)
    End Function

    Protected Function GetTableEntryID(ByVal description As String, ByVal codeTable As ECodeTableNumbers) As Integer
        ' The third argument is the negation of the user's no-case preference converted to
        ' Boolean, so a true preference value passes False.
        Return CodeTablesServer.GetTableEntryID(description, codeTable, Not CBool(CommonCode.Users_GetUserPref(EUSERFields.USERS_WC_CODETBL_NOCASE)))
    End Function

    Protected Function GetKeyIndicatorForConstitutent(ByVal constitId As Integer, ByVal conn As SqlClient.SqlConnection) As bbKeyIndicator

        ' The key combines the context's cache key with the method name, so the built statement is
        ' looked up under that combination.
        Dim key As String = String.Concat(REContext.GetCacheKey(), "GetKeyIndicatorForConstitutent;")

        ' This default of 2 is returned when no RECORDS row matches the ID.
        Dim keyIndicator As bbKeyIndicator = 2

        Dim sql As String = GetCachedSqlStatement(key)
        If String.IsNullOrEmpty(sql) Then

            Using query As New QueryObjects(REContext, bbQueryTypes.bbQTLabels)
                query.SqlStmt.SelectFields.add(RECORDSFields.RECORDS_KEY_INDICATOR, "", "")

                ' The placeholder value gives the generated SQL a recognisable integer that
                ' ReplaceIntegerPlaceHolder can later swap for the parameter name.
                query.SqlStmt.FilterFields.add(RECORDSFields.RECORDS_ID, , , , , QueryObjects.QueryNumberPlaceHolder1)  ' put something that is not normally included here 
                sql = query.GetSql()
            End Using

            'make sure we can replace the query value with the parameter needed for the sql caching
            sql = QueryObjects.ReplaceIntegerPlaceHolder(sql, ConstituentIdSqlParameter)

            'cache the sql
            CacheSqlStatement(key, sql)

        End If

        Using cmd As SqlClient.SqlCommand = conn.CreateCommand
            cmd.CommandType = CommandType.Text
            cmd.CommandText = sql

            'Set up the parameters
            cmd.Parameters.AddWithValue(ConstituentIdSqlParameter, constitId)

            Using reader As SqlClient.SqlDataReader = cmd.ExecuteReader
                If reader.Read Then
                    ' Only the first column of the first row is used.
                    keyIndicator = GetKeyIndicator(ConvertDatabaseValue(Of String)(reader.GetValue(0)))
                End If
            End Using
        End Using

        Return keyIndicator

    End Function

    Protected Function GetKeyIndicator(ByVal description As String) As bbKeyIndicator
        Dim ki As bbKeyIndicator = 2
        ' Only the first character decides: a description starting with uppercase "I" gives 2 and
        ' anything else gives 1. The comparison is case-sensitive, and a Nothing or empty
        ' description throws.
        If description.Substring(0, 1) <> "I" Then
            ki = 1
        End If
        Return ki
    End Function

    ' Dispose functionality
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)

        If disposing Then
            Log.AddEntry("Manually disposing request " & _credentials.ID & ".")
        Else
            Log.AddEntry("System cleaning up request " & _credentials.ID & ".")
        End If

        ' The lock makes concurrent calls release the helpers only once; the log entry above is
        ' still written on every call.
        SyncLock _disposingSyncLock

            If Not _isDisposed Then
                ' Each helper is shut down, released as a COM object and cleared, and the context
                ' is handled last, after the helpers that were initialised from its session.
                If _fieldFormatter IsNot Nothing Then
                    _fieldFormatter.CloseDown()
                    ReleaseComObject(_fieldFormatter)
                    _fieldFormatter = Nothing
                End If

                If _commonCode IsNot Nothing Then
                    _commonCode.CloseDown()
                    ReleaseComObject(_commonCode)
                    _commonCode = Nothing
                End If

                If _codeTablesServer IsNot Nothing Then
                    _codeTablesServer.CloseDown()
                    ReleaseComObject(_codeTablesServer)
                    _codeTablesServer = Nothing
                End If

                If _reContext IsNot Nothing Then
                    _reContext.Dispose()
                    _reContext = Nothing
                End If
            End If

            ' Set even when already disposed, so later calls skip the release steps.
            _isDisposed = True

        End SyncLock

    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose

        ' Releases resources with disposing True, then suppresses finalization, since nothing is
        ' left for cleanup to do.
        Dispose(True)

        ' Suppress finalization.
        GC.SuppressFinalize(Me)

    End Sub

End Class
