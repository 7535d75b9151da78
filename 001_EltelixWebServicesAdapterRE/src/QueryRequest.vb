Imports System.Collections.Generic
Imports System.Data.SqlClient
Imports Eltelix.PIA.RE7
Imports Eltelix.PIA.RE7.BBInterfaces
Imports Eltelix.PIA.RE7.REQUEX
Imports Eltelix.WebServices.Adapter.Common
Imports Eltelix.WebServices.DTO
Imports Eltelix.WebServices.DTO.RE
Imports System.Web.Services
Imports System

''' <summary>
''' Service operations for saved queries: listing, deleting, snapshotting results into a
''' STATIC_RECS_&lt;id&gt; table, paging record IDs from that table, listing query types and
''' logging run timing.
''' </summary>
Friend NotInheritable Class QueryRequest
  Inherits RequestBase

#Region " Constructors "

  Public Sub New(ByVal credentials As ContextCredentials)
    MyBase.New(credentials)
  End Sub


#Region " Constants "

  'MobileQuerySql is initialized instead of being treated as a constant because its
  'length exceeds whats allowed as a constant in visual basic (string constants can't be longer than 2^10 (aka 1024) characters)
  Private ReadOnly MobileQuerySql As String = "select QUERIESID, NAME, DESCRIPTION, NUMRECORDS, QFORMAT from dbo.QUERIES2 where " &
                                              "(CATEGORIESID = (select CATEGORIESID from dbo.QUERYCATEGORIES where NAME = 'Mobile')) " &
                                              "and ((ADDEDBYID = @USERID) or (OTHERSEXECUTE = -1)) " &
                                              "and (TYPE in (18,35,173))"

  'This query selects all of the queries belonging to the specified category that the current user is able to execute.
  Private Const QueryListSql =
    "select QUERIESID, NAME, DESCRIPTION, NUMRECORDS, QFORMAT " &
    "from dbo.QUERIES2 " &
    "where (CATEGORIESID = (select CATEGORIESID from dbo.QUERYCATEGORIES where NAME = @CATEGORY)) " &
    "and ((ADDEDBYID = @USERID) or (OTHERSEXECUTE = -1))"

  ''' <summary>
  ''' No space is needed before "and" because the closing parenthesis ends the token.
  ''' </summary>
  Private Const TypedQueryListSql =
    "select QUERIESID, NAME, DESCRIPTION, NUMRECORDS, QFORMAT " &
    "from dbo.QUERIES2 " &
    "where (TYPE = @QTYPE)" &
    "and (CATEGORIESID = (select CATEGORIESID from dbo.QUERYCATEGORIES where NAME = @CATEGORY)) " &
    "and ((ADDEDBYID = @USERID) or (OTHERSEXECUTE = -1))"

  'This query determines whether a temporary table exists in the database in which the QUERYID has been 
  'substituted for ~QUERYID~.
  Private Const StaticTableExistsSql =
    "select case when exists (select * from dbo.sysobjects " &
    "where id = object_id(N'[dbo].[STATIC_RECS_~QUERYID~]') and objectproperty(id, N'IsUserTable') = 1) " &
    "then -1 else 0 end"

  'Inserts selected records into the temporary table.
  Private Const InsertRecordsSql =
    "insert into dbo.STATIC_RECS_~QUERYID~ "

  'Selects the next page of records from the temporary table.
  Private Const PagedQuerySql =
    "select top ~PAGESIZE~ RECORD_ID " &
    "from dbo.STATIC_RECS_~QUERYID~ " &
    "where SEQUENCE > ~STARTER~"

  Private Const QueryTypeSql =
      "select QueryTypes.QueryTypeConst, QueryTypes.DisplayText " &
      "from QueryTypes " &
      "order by QueryTypes.DisplayText "

  ''' <summary>
  ''' Only types that have at least one non-hidden query are returned. The group by gives each
  ''' type a single row.
  ''' </summary>
  Private Const UsedQueryTypeSql =
      "select QueryTypes.QueryTypeConst, QueryTypes.DisplayText " &
      "from QueryTypes " &
      "join QUERIES2 on QueryTypes.QueryTypeConst = QUERIES2.TYPE " &
      "where QUERIES2.HIDDEN = 0 " &
      "group by QueryTypes.QueryTypeConst, QueryTypes.DisplayText " &
      "order by QueryTypes.DisplayText "

#End Region

#End Region

#Region " Public Members "

  ''' <summary>
  ''' Gets Queries for the given category and returns a List of them
  ''' </summary>
  ''' <param name="category">The RE category to draw the queries from</param>
  ''' <returns>A list of the queries</returns>
  ''' <remarks></remarks>
  Public Function GetQueries(ByVal category As String, Optional queryType As bbQueryTypes = 0) As List(Of Query)
    Dim queries As New List(Of Query)

    ' With no context or no permission to view queries, an empty list is returned rather than an
    ' error.
    If (Me.REContext IsNot Nothing AndAlso Me.REContext.Security.CanViewQueries) Then
      Using connection As SqlConnection = Me.REContext.GetDatabaseConnection
        Using command As SqlCommand = connection.CreateCommand

          command.CommandType = Data.CommandType.Text
          ' A queryType of 0 means no type filter.
          If queryType <> 0 Then
            command.CommandText = TypedQueryListSql
            command.Parameters.AddWithValue("@QTYPE", queryType)
          Else
            command.CommandText = QueryListSql
          End If
          command.Parameters.AddWithValue("@USERID", Me.REContext.UserId)
          command.Parameters.AddWithValue("@CATEGORY", category)

          Me.PopulateListFromSql(
            connection,
            command,
            queries,
            1000,
            Function(ByVal reader As SqlDataReader) As Query
              Dim q As New Query
              q.QueryID = Me.ConvertDatabaseValue(Of Integer?)(reader.GetValue(0))
              q.Name = Me.ConvertDatabaseValue(Of String)(reader.GetValue(1))
              q.Description = Me.ConvertDatabaseValue(Of String)(reader.GetValue(2))
              q.RecordCount = Me.ConvertDatabaseValue(Of Integer?)(reader.GetValue(3))
              Dim [static] As Integer? = Me.ConvertDatabaseValue(Of Integer?)(reader.GetValue(4))
              ' QFORMAT 2 means static. A null QFORMAT leaves IsStatic as Nothing rather than
              ' False.
              q.IsStatic = If([static].HasValue,
                               ([static].Value = 2),
                               CType(Nothing, Boolean?))
              Return q
            End Function)
        End Using
      End Using
    End If
    Return queries
  End Function

  ''' <summary>
  ''' Deletes a query from RE
  ''' </summary>
  ''' <param name="queryId">ID of the Query to delete</param>
  ''' <returns>Contains the return code from RE if successful</returns>
  ''' <remarks></remarks>
  Public Function DeleteQuery(ByVal queryId As Integer) As ServiceCallResponse
    Dim result As New ServiceCallResponse

    If (Me.REContext IsNot Nothing) Then
      ' The ID is validated before any COM object is created.
      If queryId <= 0 Then
        Throw New ArgumentException(String.Concat("Invalid QueryID argument: ", Convert.ToString(queryId)))
      End If

      Dim queryServer As New CQueryServer

      Try
        queryServer.Init(Me.REContext.SessionContext)

        queryServer.DeleteQNoUI(queryId)

      Finally
        ' CloseDown runs in Finally, so the COM query server is released even when DeleteQNoUI
        ' throws.
        If (queryServer IsNot Nothing) Then
          queryServer.CloseDown()
          queryServer = Nothing
        End If
      End Try
    End If

    ' ReturnCode is set to 1 even when REContext is Nothing and no delete was attempted.
    result.ReturnCode = 1

    Return result
  End Function

  ''' <summary>
  ''' Gets a page of records from a query, using temp tables
  ''' </summary>
  ''' <param name="queryId">Id of the query to get the records for</param>
  ''' <param name="pageNumber">The current page</param>
  ''' <param name="pageSize">The number of records on each page</param>
  ''' <param name="queryResultId"></param>
  ''' <returns>An array of SystemRecordIds for the Query</returns>
  ''' <remarks>
  '''           if a query has already been run AKA it is a 'Static Query' AKA the 2nd to run the query it will not recreate the STATIC_RECS_####
  ''' </remarks>
  Public Function GetPagedQueryResultsBySystemRecordID(
      ByVal queryId As Integer,
      ByVal pageNumber As Integer,
      ByVal pageSize As Integer,
      ByRef queryResultId As Integer) As Integer()

    Dim systemRecordIds As New List(Of Integer)
    Dim debugPerformance As String = ""
    If (Me.REContext IsNot Nothing) Then
      Using conn As SqlConnection = Me.REContext.GetDatabaseConnection

        'UcPayload - 213"
        If queryResultId = 0 Then
          Dim qt As Integer
          Dim pt As Integer
          ' The server is closed in the outer Finally whether or not the snapshot succeeds.
          Dim queryServer As New CQueryServer
          Dim sql As String
          Dim staticname As String

          Try
            queryServer.Init(Me.REContext.SessionContext)

            sql = String.Empty

            'Get the query type so we know to return the correct record id field.
            queryServer.GetQueryTypeFormatandName(queryId, qt, pt, sql)

            'Debug Perf Table
            debugPerformance &= sql
            Dim insertFieldName As String = String.Empty

            'UcPayload - 360    ET 362
            Using query As New QueryObjects(Me.REContext, CType(qt, bbQueryTypes))
                query.LoadById(queryId)
                Dim recordIdFieldId As Integer = -1
                ' Matching is case-insensitive and the first match wins. Its field ID becomes
                ' the only output field once the select list is cleared.
                For Each selectField As CSelectField In query.SqlStmt.SelectFields
                    If selectField.FullFieldname.ToLower = "system record id" Then
                        recordIdFieldId = selectField.QueryFieldID
                        Exit For
                    End If
                Next

                ' Without the System Record ID field there is nothing to page by, so the call
                ' stops before a snapshot is created.
                If recordIdFieldId = -1 Then
                    Throw New ExpectedException("Raiser's Edge query does not contain the System Record ID field in the output.")
                End If

                'Clear the query fields for the query.
                query.SqlStmt.SelectFields.Clear()

                'Clear the sort fields for the query.
                query.SqlStmt.SortFields.Clear()

                'Add back the system record field.
                query.SqlStmt.RECIDFIELDID = recordIdFieldId

                'UcPayload - 469
                query.SqlStmt.IgnoreQueryOrder = True


                'UcPayload - 362
                Dim temp As CStaticQ = Nothing

                Try
                    ' The default Guid text is 36 characters, so Substring(24) keeps its last
                    ' 12. With this format the name is at most 44 characters ("(" + 12 + ")
                    ' Snapshot of Query " + up to 11 digits), so the 50-character cut only
                    ' matters if the format grows.
                    Dim quesName As String = String.Format("({0}) Snapshot of Query {1}", Guid.NewGuid.ToString.Substring(24), queryId)
                    If quesName.Length > 50 Then quesName = quesName.Substring(0, 50)

                    temp = New CStaticQ
                    temp.Init(Me.REContext.SessionContext)

                    'Creating Temp Q
                    If temp.CreateWithoutPrompt(20, Me.REContext.ModuleDescription, quesName, quesName, True, False, 0, True, False) Then
                        ' queryResultId is ByRef. Callers pass the new static query ID back on
                        ' later pages, so the snapshot is built only once.
                        queryResultId = temp.qid
                        temp.EndCreate(Nothing, False, True)

                        'Insert Records Into Q
                        insertFieldName = "select distinct " & query.GetSql.Substring(7)
                    End If
                Finally
                    If temp IsNot Nothing Then
                        temp.CloseDown()
                        temp = Nothing
                    End If
                End Try


            End Using
            'UcPayload - 360 end

            If Not String.IsNullOrEmpty(insertFieldName) Then
                'Insert records into the static table.
                Using cmd As SqlCommand = conn.CreateCommand
                    cmd.CommandType = System.Data.CommandType.Text
                    ' ~QUERYID~ is only ever replaced with the text of an Integer.
                    cmd.CommandText = String.Concat(InsertRecordsSql.Replace("~QUERYID~", queryResultId.ToString), insertFieldName)
                    ' The snapshot insert can run long, so it gets 600 seconds instead of the
                    ' default command timeout.
                    cmd.CommandTimeout = 600
                    cmd.ExecuteNonQuery()
                End Using
            End If

          Finally
            If (queryServer IsNot Nothing) Then
              queryServer.CloseDown()
              queryServer = Nothing
            End If
          End Try
        End If

        ' If table exists...

        If GetStaticQueryTableExists(conn, queryResultId) Then

          ' Pull results for page.

          If pageSize < 1 Then
            ' Both values are forced to at least 1, so "top" is never 0 and the starting
            ' SEQUENCE is never negative.
            pageSize = 1
          End If
          If pageNumber < 1 Then
            pageNumber = 1
          End If

          ' Paging skips rows by SEQUENCE rather than by offset. For example, page 3 with a page
          ' size of 50 gives "select top 50 RECORD_ID ... where SEQUENCE > 100".
          Dim query As String = PagedQuerySql.Replace("~PAGESIZE~", pageSize.ToString).Replace(
            "~QUERYID~", queryResultId.ToString).Replace("~STARTER~", ((pageNumber - 1)*pageSize).ToString)

          Me.PopulateListFromSql(
            conn,
            query,
            systemRecordIds,
            pageSize,
            Function(ByVal reader As SqlDataReader) As Integer
              ' .Value throws if a RECORD_ID is null.
              Return Me.ConvertDatabaseValue(Of Integer?)(reader.GetValue(0)).Value
            End Function)
        End If

      End Using
    End If
    ' This runs even when REContext is Nothing. The count is then 0 and the log call fails
    ' silently.
    UpdateOutgoingQueryRecords(DateTime.Now.ToString("MM\/dd\/yy HH:mm") & debugPerformance & " Count: " & systemRecordIds.Count.ToString, 7)
    Return systemRecordIds.ToArray()
  End Function

  ''' <summary>
  ''' Gets a page of records from a query, using temp tables
  ''' </summary>
  ''' <param name="queryId">Id of the query to get the records for</param>
  ''' <param name="pageNumber">The current page</param>
  ''' <param name="pageSize">The number of records on each page</param>
  ''' <param name="timeoutOverride">Override for SQL timeout value in seconds.</param>
  ''' <returns>An array of constituent system record ids</returns>
  ''' <remarks>
  '''           CQuery->CStatic conversion
  '''
  '''           Alert integration with staticq.
  '''
  '''           The way savvy &amp; re hits this web service on page load for each future query. The 1st hit to run the query against the web service too long causing a time out issue.
  ''' </remarks>
  ''' 
  Public Function GetPagedQueryResults(
      ByVal queryId As Integer,
      ByVal pageNumber As Integer,
      ByVal pageSize As Integer,
      ByRef queryResultId As Integer,
      Optional ByVal timeoutOverride As Integer = 120) As Integer()

    Dim constituentids As New List(Of Integer)
    Dim debugPerformance As String = ""
    Dim maxquerytimeout As Integer = 1200

    Dim startTime As DateTime = DateTime.Now()
    Dim endTime As DateTime = DateTime.Now()

    If (Me.REContext IsNot Nothing) Then
      Using conn As SqlConnection = Me.REContext.GetDatabaseConnection

        ' If table does not exist, create and populate.
        If queryResultId = 0 Then
          Dim sql As String = String.Empty
          Dim qtype As Integer
          Dim t As Integer
          Dim staticname As String = String.Empty

          Using query As New QueryObjects(Me.REContext, CType(35, bbQueryTypes))
            Dim temp As CStaticQ = Nothing

            Try
              'Get the query type so we know to return the correct record id field.
              query.QueryServer.GetQueryTypeFormatandName(queryId, qtype, t, staticname)
              debugPerformance &= staticname

              'The query passed in is a static query, set the queryResultsId = queryId
              If t = 2 Then
                queryResultId = queryId
              Else
                ' Same naming rule as the other method: at most 44 characters with this format,
                ' so the 50-character cut does not trigger.
                Dim quesName As String = String.Format("({0}) Snapshot of Query {1}", Guid.NewGuid.ToString.Substring(24), queryId)
                If quesName.Length > 50 Then quesName = quesName.Substring(0, 50)
                temp = New CStaticQ
                temp.Init(Me.REContext.SessionContext)
                If temp.CreateWithoutPrompt(20, Me.REContext.ModuleDescription, quesName, quesName, True, False, 0, True, False) Then
                  queryResultId = temp.qid
                  ' EndCreate runs before the query is reloaded and its SQL is generated.
                  temp.EndCreate(Nothing, False, True)
                  'Reloading the CSQL.SelectFields
                  query.LoadById(queryId)
                  'Clear the query fields for the query.
                  query.SqlStmt.SelectFields.Clear()
                  'Clear the sort fields for the query.
                  query.SqlStmt.SortFields.Clear()
                  'Start by ignoring the the package fields.
                  query.SqlStmt.IgnoreQueryOrder = True
                  'Address Choice needs to be the primary otherwise, the query will error out because the choice is
                  ' assumed to be primary although it is not.
                  If query.QueryHeader.QueryType <> CType(35, bbQueryTypes) Then
                    query.SqlStmt.FilterFields.add(354, CType(1, bbSQLOperators), 0, False, False, ("I"))
                  End If
                  ' Same prefix swap as the other paging method: the first 7 characters of
                  ' GetSql are replaced by "select distinct ".
                  sql = "select distinct " & query.GetSql.Substring(7)
                End If
              End If
            Finally
              ' The static query object is closed even if query loading or SQL generation
              ' throws.
              If temp IsNot Nothing Then
                temp.CloseDown()
                temp = Nothing
              End If
            End Try
          End Using

          If Not String.IsNullOrEmpty(sql) Then
            'Insert records into the static table.
            Using cmd As SqlCommand = conn.CreateCommand
              cmd.CommandType = System.Data.CommandType.Text
              cmd.CommandText = String.Concat(InsertRecordsSql.Replace("~QUERYID~", queryResultId.ToString),
                                              sql)
              ' The timeout is capped at 1200 seconds; for example, an override of 3000 becomes
              ' 1200. There is no lower bound, and in ADO.NET a CommandTimeout of 0 means no
              ' time limit.
              cmd.CommandTimeout = CInt(IIf(timeoutOverride > maxquerytimeout, maxquerytimeout, timeoutOverride))
              cmd.ExecuteNonQuery()
            End Using
          End If
        End If

        ' If table exists...

        If GetStaticQueryTableExists(conn, queryResultId) Then

          ' Pull results for page.

          If pageSize < 1 Then
            ' Both values are forced to at least 1, so "top" is never 0 and the starting
            ' SEQUENCE is never negative.
            pageSize = 1
          End If
          If pageNumber < 1 Then
            pageNumber = 1
          End If

          ' Same paging rule as above. For example, page 1 with a page size of 25 gives "where
          ' SEQUENCE > 0", so at most 25 rows are returned.
          Dim query As String = PagedQuerySql.Replace("~PAGESIZE~", pageSize.ToString).Replace(
            "~QUERYID~", queryResultId.ToString).Replace("~STARTER~", ((pageNumber - 1)*pageSize).ToString)

          Me.PopulateListFromSql(
            conn,
            query,
            constituentids,
            pageSize,
            Function(ByVal reader As SqlDataReader) As Integer
              ' .Value throws if a RECORD_ID is null.
              Return Me.ConvertDatabaseValue(Of Integer?)(reader.GetValue(0)).Value
            End Function)
        End If
      End Using
    End If
    endTime = DateTime.Now()
    ' The elapsed time covers snapshot creation, the existence check and the page read.
    UpdateOutgoingQueryRecords(DateTime.Now.ToString("MM\/dd\/yy HH:mm") & ": Query-" & debugPerformance & ", Count-" & constituentids.Count.ToString & ", time in seconds-" & (endTime - startTime).TotalSeconds.ToString, 7)
    Return constituentids.ToArray
  End Function

  ''' <summary>
  ''' Determines if a temp table SQL query is able to return a count, meaning the table exists.
  ''' </summary>
  ''' <param name="conn">Connection.</param>
  ''' <param name="queryId">QueryID.</param>
  ''' <returns>True or false.</returns>
  ''' <remarks></remarks>
  Private Function GetStaticQueryTableExists(ByVal conn As SqlConnection, ByVal queryId As Integer) As Boolean

    Dim exists As Boolean
    Using cmd As SqlCommand = conn.CreateCommand
      cmd.CommandType = System.Data.CommandType.Text
      cmd.CommandText = StaticTableExistsSql.Replace("~QUERYID~", queryId.ToString)
      ' The SQL yields -1 when the STATIC_RECS table exists as a user table and 0 otherwise.
      exists = Me.ConvertDatabaseValue(Of BBBoolean)(cmd.ExecuteScalar).Value
    End Using

    Return exists
  End Function

  ''' <summary>
  ''' Allows service to insert a record into the Luminate Log
  ''' </summary>
  ''' <param name="message"></param>
  ''' <remarks></remarks>
  Private Sub UpdateOutgoingQueryRecords(ByVal message As String, ByVal type As Integer)
    ' Every exception is swallowed, so a logging failure never changes the caller's result. That
    ' includes REContext being Nothing, in which case nothing is logged.
    Try

      ' The message goes in as a parameter. Only the Integer type is concatenated into the SQL.
      Dim insertStatement As String = "insert into LuminateLog( DateModified, Message, Type ) values( GetDate(), @MESSAGE, " & type.ToString & " )"

      ' This keeps the log bounded per type. Once a type has more than 2000 rows, its 1000
      ' lowest ids are deleted; for example, 2001 rows become 1001.
      Dim cleanupStatement As String = "; declare @count int set @count = ( select count(*) from luminatelog (nolock) where type = " & type.ToString & " ) if @count > 2000 BEGIN  DELETE FROM luminatelog WHERE id IN (SELECT top 1000 id FROM luminatelog (nolock) where type = " & type.ToString & "  ORDER BY id  )End"

      Dim sql As String = insertStatement & cleanupStatement

      Using connection As SqlConnection = Me.REContext.GetDatabaseConnection
        Using command As SqlCommand = connection.CreateCommand
          command.CommandType = Data.CommandType.Text
          command.CommandText = sql
          command.Parameters.AddWithValue("@MESSAGE", If(message, String.Empty))
          command.ExecuteNonQuery()
        End Using
      End Using
    Catch ex As Exception
    End Try
  End Sub

  ''' <summary>
  ''' Gets the list of query types from the reference table
  ''' </summary>
  ''' <returns>List of QueryTypes</returns>
  ''' <remarks></remarks>
  Public Function GetQueryTypes(ByVal isUsed As Boolean) As List(Of QueryType)
    Dim queryTypes As New List(Of QueryType)
    ' With no context, an empty list is returned.
    If (Me.REContext IsNot Nothing) Then
      Using conn As SqlConnection = Me.REContext.GetDatabaseConnection
        Using cmd As SqlCommand = conn.CreateCommand
          cmd.CommandType = System.Data.CommandType.Text
          If isUsed Then
            cmd.CommandText = UsedQueryTypeSql
          Else
            cmd.CommandText = QueryTypeSql
          End If

          Me.PopulateListFromSql(
            conn,
            cmd,
            queryTypes,
            500,
            Function(reader As SqlDataReader) As QueryType
              Return New QueryType() With {
                .QueryTypesId = Me.ConvertDatabaseValue(Of Integer?)(reader.GetValue(0)).Value,
                .Type = Me.ConvertDatabaseValue(Of String)(reader.GetValue(1))
              }
            End Function
          )
        End Using
      End Using
    End If
    Return queryTypes
  End Function

#End Region
End Class
