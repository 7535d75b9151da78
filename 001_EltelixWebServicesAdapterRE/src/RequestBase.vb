Imports System.Collections.Generic
Imports Eltelix.PIA.RE7.BBREAPI
Imports Eltelix.PIA.RE7.BBInterfaces
Imports Eltelix.PIA.RE7.RELibB
Imports Eltelix.PIA.RE7.RELibA
Imports System.Data.SqlClient
Imports System.Data
Imports Eltelix.WebServices.Common.Logging

''' <summary>
''' Base for request classes. Every COM helper below is created on first use and owned by this
''' instance, so the instance must be disposed to release them.
''' </summary>
Friend MustInherit Class RequestBase
    Implements IDisposable

#Region "Class variables"
    Private _MaxNumberOfRecords As Integer

    Protected _credentials As ContextCredentials

    Protected _reContext As REContext

    Private _fieldFormatter As CFieldFormater

    Private _commonCode As CCommonCode

    Private _codeTablesServer As CCodeTablesServer

    Private _attributeTypeServer As CAttributeTypeServer

    Private _isDisposed As Boolean

    Private _disposingSyncLock As New Object

#End Region

#Region "Constructors"

    Public Sub New(ByVal credentials As ContextCredentials)

        _credentials = credentials

        Dim maxRecords As Integer
        ' A missing, non-numeric, zero or negative MaxRecords setting leaves maxRecords at 0,
        ' so the default of 500 applies. A setting of "250" gives 250.
        Integer.TryParse(Configuration.ConfigurationManager.AppSettings.Item("MaxRecords"), maxRecords)
        If maxRecords > 0 Then
            MaxNumberOfRecords = maxRecords
        Else
            MaxNumberOfRecords = 500
        End If

    End Sub

#End Region

#Region "Protected methods and properties"

    ''' <summary>
    ''' Allows the max number of records returned in a request.
    ''' </summary>
    ''' <value>Default: 500</value>
    Protected Property MaxNumberOfRecords() As Integer
        Get
            Return _MaxNumberOfRecords
        End Get
        Set(ByVal value As Integer)
            _MaxNumberOfRecords = value
        End Set
    End Property

    ''' <summary>
    ''' Reading CommonCode here creates REContext and CommonCode if they do not exist yet.
    ''' </summary>
    Protected Friend Function GetBypassContext(ByVal bypassFlag As Eltelix.PIA.RE7.BBInterfaces.BYPASS_FLAG) As Eltelix.PIA.RE7.BBInterfaces.IBBSessionContext
        Return CommonCode.GetBypassContext(bypassFlag, Eltelix.WebServices.Adapter.RE.REContext.SDLICKEY)
    End Function

    ''' <summary>
    ''' Built on first read and reused until Dispose. The ID is copied from the user credentials
    ''' after construction, so an override that returns its own context does not get this
    ''' assignment.
    ''' </summary>
    Protected Overridable ReadOnly Property REContext As REContext
        Get
            If _reContext Is Nothing Then
                _reContext = New REContext(_credentials)
                _reContext.ID = _credentials.UserCredentials.ID
            End If
            Return _reContext
        End Get
    End Property

    Protected ReadOnly Property FieldFormatter() As CFieldFormater
        Get
            ' This and the next two helpers stay Nothing when an overriding REContext returns
            ' Nothing, and callers then receive Nothing.
            If _fieldFormatter Is Nothing AndAlso REContext IsNot Nothing Then
                _fieldFormatter = New CFieldFormater
                _fieldFormatter.Init(REContext.SessionContext)
            End If
            Return _fieldFormatter
        End Get
    End Property

    Protected ReadOnly Property CommonCode() As CCommonCode
        Get
            If _commonCode Is Nothing AndAlso REContext IsNot Nothing Then
                _commonCode = New CCommonCode
                _commonCode.Init(REContext.SessionContext)

            End If
            Return _commonCode
        End Get
    End Property

    Protected ReadOnly Property CodeTablesServer As CCodeTablesServer
        Get
            If _codeTablesServer Is Nothing AndAlso REContext IsNot Nothing Then
                _codeTablesServer = New CCodeTablesServer
                _codeTablesServer.Init(REContext.SessionContext)
            End If
            Return _codeTablesServer
        End Get
    End Property

    Protected ReadOnly Property AttributeTypeServer As CAttributeTypeServer
        Get
            ' Unlike the other helpers, this one is initialised with a bypass context rather
            ' than REContext.SessionContext. Getting that context also creates CommonCode.
            If _attributeTypeServer Is Nothing AndAlso REContext IsNot Nothing Then
                _attributeTypeServer = New CAttributeTypeServer
                _attributeTypeServer.Init(GetBypassContext(CType(41439, Eltelix.PIA.RE7.BBInterfaces.BYPASS_FLAG)))
            End If
            Return _attributeTypeServer
        End Get
    End Property
   
    ''' <summary>
    ''' Checks if an sql statement is for the given key.
    ''' </summary>
    ''' <param name="key"></param>
    ''' <returns></returns>
    Protected Function GetCachedSqlStatement(ByVal key As String) As String
        Return REContext.UserCache.SqlStatement(key)
    End Function

    ''' <summary>
    ''' Adds a sql statement into the cache with the given key.
    ''' </summary>
    ''' <param name="key"></param>
    ''' <param name="sql"></param>
    Protected Sub CacheSqlStatement(ByVal key As String, ByVal sql As String)
        ' Any statement that contains dbo.tmp, in any letter case, is not stored, and the call
        ' leaves the cache unchanged.
        If (sql.IndexOf("dbo.tmp", StringComparison.OrdinalIgnoreCase) = -1) Then
            REContext.UserCache.SqlStatement(key) = sql
        End If
    End Sub


    ''' <summary>
    ''' Populates a List(Of T) with data from a database server, using any means you choose in the delegate.  You pass in the connection you want to use.
    ''' </summary>
    ''' <typeparam name="T">The type of List</typeparam>
    ''' <param name="conn">The sql connection</param>
    ''' <param name="sql">The sql text to use</param>
    ''' <param name="list">The list to populate</param>
    ''' <param name="limit">A limit for the maximum number of entries to populate</param>
    ''' <param name="populateDelegate">The populate delegate (@see PopulateFromReader)</param>
    ''' <remarks>I have the sql parameter here for future developers.</remarks>
    Protected Sub PopulateListFromSql(Of T)(ByVal conn As SqlConnection, ByVal sql As String, ByVal list As List(Of T), ByVal limit As Integer, ByVal populateDelegate As PopulateFromReaderEx(Of T))

        ' The command is created on conn, so conn must already be open. The command is
        ' disposed once the list is filled.
        Using cmd As SqlCommand = conn.CreateCommand
            cmd.CommandType = CommandType.Text
            cmd.CommandText = sql
            PopulateListFromSql(conn, cmd, list, limit, Nothing, populateDelegate)
        End Using

    End Sub

    ''' <summary>
    ''' Populates a List(Of T) with data from a database server, using any means you choose in the delegate.  You pass in the connection you want to use.
    ''' </summary>
    ''' <typeparam name="T">The type of List</typeparam>
    ''' <param name="conn">The sql connection</param>
    ''' <param name="sql">The sql text to use</param>
    ''' <param name="list">The list to populate</param>
    ''' <param name="limit">A limit for the maximum number of entries to populate</param>
    ''' <param name="extraParams">Extra parameters to pass into the list since you can't set these parameters before having defined the delegate method</param>
    ''' <param name="populateDelegate">The populate delegate (@see PopulateFromReader)</param>
    ''' <remarks>I have the sql parameter here for future developers.</remarks>
    Protected Sub PopulateListFromSql(Of T)(ByVal conn As SqlConnection, ByVal sql As String, ByVal list As List(Of T), ByVal limit As Integer, ByVal extraParams As Object, ByVal populateDelegate As PopulateFromReaderEx(Of T))

        Using cmd As SqlCommand = conn.CreateCommand
            cmd.CommandType = CommandType.Text
            cmd.CommandText = sql
            PopulateListFromSql(conn, cmd, list, limit, extraParams, populateDelegate)

        End Using

    End Sub

    ''' <summary>
    ''' Populates a List(Of T) with data from a database server, using any means you choose in the delegate.  You pass in the command you want to use with
    ''' all parameter information setup for the command.
    ''' </summary>
    ''' <typeparam name="T">The type of List</typeparam>
    ''' <param name="conn">The sql connection</param>
    ''' <param name="cmd">The prepped sql command to use</param>
    ''' <param name="list">The list to populate</param>
    ''' <param name="limit">A limit for the maximum number of entries to populate</param>
    ''' <param name="extraParams">Extra parameters to pass into the list since you can't set these parameters before having defined the delegate method</param>
    ''' <param name="populateDelegate">The populate delegate (@see PopulateFromReader)</param>
    Protected Sub PopulateListFromSql(Of T)(ByVal conn As SqlConnection, ByVal cmd As SqlCommand, ByVal list As List(Of T), ByVal limit As Integer, ByVal extraParams As Object, ByVal populateDelegate As PopulateFromReaderEx(Of T))
        ' cmd must already carry an open connection and all its parameters, since nothing here
        ' opens or prepares it.
        Dim c As Integer
        Using reader As SqlDataReader = cmd.ExecuteReader()

            ' c counts rows read, including rows for which the delegate returns Nothing, so
            ' skipped rows use up the limit. With limit 500 and 20 skipped rows, at most 480
            ' items are added. A limit of 0 or less adds nothing.
            While reader.Read AndAlso c < limit
                Dim obj As T = populateDelegate.Invoke(reader, extraParams)
                ' A delegate returns Nothing to leave a row out of the list.
                If obj IsNot Nothing Then
                    list.Add(obj)
                End If
                c += 1
            End While

            reader.Close()
        End Using

    End Sub


    ''' <summary>
    ''' Populates a List(Of T) with data from a database server, using any means you choose in the delegate.  You pass in the connection you want to use.
    ''' </summary>
    ''' <typeparam name="T">The type of List</typeparam>
    ''' <param name="conn">The sql connection</param>
    ''' <param name="sql">The sql text to use</param>
    ''' <param name="list">The list to populate</param>
    ''' <param name="limit">A limit for the maximum number of entries to populate</param>
    ''' <param name="populateDelegate">The populate delegate (@see PopulateFromReader)</param>
    ''' <remarks>I have the sql parameter here for future developers.</remarks>
    Protected Sub PopulateListFromSql(Of T)(ByVal conn As SqlConnection, ByVal sql As String, ByVal list As List(Of T), ByVal limit As Integer, ByVal populateDelegate As PopulateFromReader(Of T))

        Using cmd As SqlCommand = conn.CreateCommand
            cmd.CommandType = CommandType.Text
            cmd.CommandText = sql
            PopulateListFromSql(conn, cmd, list, limit, populateDelegate)
        End Using

    End Sub

    ''' <summary>
    ''' Populates a List(Of T) with data from a database server, using any means you choose in the delegate.  You pass in the command you want to use with
    ''' all parameter information setup for the command.
    ''' </summary>
    ''' <typeparam name="T">The type of List</typeparam>
    ''' <param name="conn">The sql connection</param>
    ''' <param name="cmd">The prepped sql command to use</param>
    ''' <param name="list">The list to populate</param>
    ''' <param name="limit">A limit for the maximum number of entries to populate</param>
    ''' <param name="populateDelegate">The populate delegate (@see PopulateFromReader)</param>
    Protected Sub PopulateListFromSql(Of T)(ByVal conn As SqlConnection, ByVal cmd As SqlCommand, ByVal list As List(Of T), ByVal limit As Integer, ByVal populateDelegate As PopulateFromReader(Of T))
        ' The more-data flag is passed as a literal, so its result is discarded here.
        PopulateListFromSql(conn, cmd, list, limit, populateDelegate, False)
    End Sub

    ''' <summary>
    ''' Unlike the extraParams overload, c counts only items actually added, so rows the
    ''' delegate skips do not use up the limit.
    ''' </summary>
    Protected Sub PopulateListFromSql(Of T)(ByVal conn As SqlConnection, ByVal cmd As SqlCommand, ByVal list As List(Of T), ByVal limit As Integer, ByVal populateDelegate As PopulateFromReader(Of T), ByRef hasMoreData As Boolean)
        Dim c As Integer
        Using reader As SqlDataReader = cmd.ExecuteReader()

            While c < limit AndAlso reader.Read
                Dim obj As T = populateDelegate.Invoke(reader)

                If obj IsNot Nothing Then
                    list.Add(obj)
                    c += 1
                End If

            End While

            ' hasMoreData is only assigned when the limit was reached. Otherwise it keeps
            ' whatever value the caller passed in, so the caller has to set it before the
            ' call.
            If c = limit Then
                hasMoreData = reader.Read
            End If
            reader.Close()
        End Using

    End Sub

    ''' <summary>
    ''' The loops own the reader's Read calls. A delegate that calls Read itself would skip
    ''' rows.
    ''' </summary>
    Protected Delegate Function PopulateFromReader(Of T)(ByVal reader As System.Data.SqlClient.SqlDataReader) As T
    Protected Delegate Function PopulateFromReaderEx(Of T)(ByVal reader As System.Data.SqlClient.SqlDataReader, ByVal extraParams As Object) As T

#End Region

#Region "Private methods"

    ''' <summary>
    ''' Common method to release an com object if it is not nothing, to avoid NRE.
    ''' </summary>
    ''' <param name="obj">The com object to release.</param>
    Protected Sub ReleaseComObject(ByVal obj As Object)
        ComHelper.ReleaseComObject(obj)
    End Sub

#End Region

#Region "Protected methods"

    ''' <summary>
    ''' Tries to convert a value from the database into a given type.
    ''' </summary>
    ''' <typeparam name="T"></typeparam>
    ''' <param name="value"></param>
    ''' <returns>Returns the type default if it is null or dbnull.</returns>
    Protected Function ConvertDatabaseValue(Of T)(ByVal value As Object) As T
        Return Eltelix.WebServices.Adapter.Common.Utility.ConvertDatabaseValue(Of T)(value)
    End Function

#End Region

#Region "Helper methods"

    ''' <summary>
    ''' Helper method to convert the name of code table item in specified code table into its corresponding TableEntryID.
    ''' </summary>
    ''' <param name="description">Description of a code table item</param>
    ''' <param name="codeTable">Code Table ID</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Protected Function GetTableEntryID(ByVal description As String, ByVal codeTable As Eltelix.PIA.RE7.BBInterfaces.ECodeTableNumbers) As Integer
        ' The third argument is the negation of a user preference read through CommonCode. A
        ' value that converts to False, such as 0, passes True, and any nonzero value passes
        ' False. Both helpers are created here if needed.
        Return CodeTablesServer.GetTableEntryID(description, codeTable, Not CBool(CommonCode.Users_GetUserPref(CType(92, Eltelix.PIA.RE7.BBInterfaces.EUSERFields))))
    End Function

#End Region

    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            ' The log line reads _credentials outside the lock. It is written on every call,
            ' including repeated calls after disposal.
            Log.AddEntry("Manually disposing request " & _credentials.UserCredentials.ID & ".", LogLevel.Debug)
        Else
            Log.AddEntry("System cleaning up request " & _credentials.UserCredentials.ID & ".", LogLevel.Debug)
        End If

        ' The lock and the flag make the release run once, even when Dispose is called twice
        ' or from two threads.
        SyncLock _disposingSyncLock

            If Not _isDisposed Then

                ' Each helper is closed down before its COM reference is released. The field
                ' is then cleared so no reference is held after release.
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

                ' This helper is only released, without a CloseDown call.
                If _attributeTypeServer IsNot Nothing Then
                    ReleaseComObject(_attributeTypeServer)
                    _attributeTypeServer = Nothing
                End If

                ' The context is disposed last, after the helpers that were initialised from
                ' its SessionContext.
                If _reContext IsNot Nothing Then
                    _reContext.Dispose()
                    _reContext = Nothing
                End If

            End If

            ' The flag is set even when nothing was created, so later calls skip the release.
            _isDisposed = True

        End SyncLock


    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        ' Keeps any finalizer from running a second cleanup after a manual dispose.
        GC.SuppressFinalize(Me)
    End Sub

End Class
