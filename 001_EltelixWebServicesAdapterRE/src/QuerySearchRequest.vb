' Searches saved queries for the current context, filtered by whichever criteria the caller
' supplies, and returns them as Query DTOs up to a row limit. GetQueries first builds a list of
' active filters. That one list drives the cache key, SQL generation, placeholder substitution and
' parameter binding, in the same order each time. On a cache miss, a QueryObjects container
' generates SQL with marker values in its filter fields, and the Shared helpers swap those markers
' for named SQL parameters before the statement is cached. Values are bound on every call, so one
' cached statement serves all calls with the same set of active filters.
Imports System.Collections.Generic
Imports System.Data.SqlClient
Imports Eltelix.PIA.RE7.REQUEX
Imports Eltelix.PIA.RE7.BBInterfaces
Imports Eltelix.WebServices.Common.REDTO
Imports System.Collections.Concurrent
Friend NotInheritable Class QuerySearchRequest
	Inherits RequestBase

	''' <summary>
	''' Each member marks one active filter. The order of the Add calls in GetQueries sets the order
	''' of the cache key suffixes.
	''' </summary>
	Private Enum GetQueriesParam
		[type]
		format
		name
		description
		createdOn
		createdBy
		onlyMergedQueries
		onlyExactMatches
		onlyQueryLists
	End Enum

	''' <summary>
	''' The parameter names are written into the generated SQL and then bound by AddWithValue, so
	''' each name must match in both places.
	''' </summary>
	Friend Const QueryTypeSqlParameter as String = "@QUERYTYPE"
	Friend Const QueryFormatSqlParameter as String = "@QUERYFORMAT"
	Friend Const QueryNameSqlParameter as String = "@QUERYNAME"
	Friend Const QueryDescriptionSqlParameter as String = "@QUERYDESCRIPTION"
	Friend Const QueryCreadedOnSqlParameter as String = "@QUERYCREATEDON"
	''' <summary>
	''' BETWEEN includes both ends, so this matches DATEADDED from the given date's value up to and
	''' including the same time on the next day.
	''' </summary>
	Friend Const QueryCreadedOnSql as String = " (QUERIES2.DATEADDED between @QUERYCREATEDON and DATEADD(Day, 1, @QUERYCREATEDON)) "
	Friend Const QueryCreadedBySqlParameter as String = "@QUERYCREATEDBY"
	Friend Const OnlyMergedQueriesSql as String = " (QUERIES2.MERGEID1 > 0 and QUERIES2.MERGEID2 > 0) "
	Friend Const OnlyQueryListsSql as String = " (QUERIES2.IS_LIST = -1) "
	''' <summary>
	''' The spaces around WHERE matter: the code finds this text in the generated SQL, and
	''' String.Replace inserts extra conditions after each occurrence.
	''' </summary>
	Private Const WHERESQL As String = " WHERE "
	Private Const ANDSQL As String = " AND "
	Private Const ESCAPE_CHAR as String = "\"

	Public Sub New(ByVal credentials As ContextCredentials)
		MyBase.New(credentials)
	End Sub

	''' <summary>
	''' A zero or negative integer, a null or empty string, or a default Date means that criterion
	''' is not filtered. The boolean flags add conditions only when True.
	''' </summary>
	Public Overloads Function GetQueries([type] As Integer, format As Integer, name As String, description As String, _
		createdOn As Date, createdBy As Integer, onlyMergedQueries As Boolean, onlyExactMatches As Boolean, onlyQueryLists As Boolean, limit As Integer) As List(Of DTO.Query)
		' The limit is clamped to the range 1 to 1000. For example, 0 or 5000 becomes 1000, while
		' 250 is kept.
		Dim resultLimit as Integer = 1000
		If limit > resultLimit OrElse limit <= 0 Then
			limit = resultLimit
		End If
		Dim result As New List(Of DTO.Query)
		' With no context or no view permission, an empty list is returned and the database is not
		' touched.
		If REContext Is Nothing OrElse (Not REContext.Security.CanViewQueries) Then
			Return result
		End If

		Dim searchParams As New List(Of GetQueriesParam)
		If [type] > 0 Then searchParams.Add(GetQueriesParam.type)
		If format > 0 Then searchParams.Add(GetQueriesParam.format)
		If Not String.IsNullOrEmpty(name) Then searchParams.Add(GetQueriesParam.name)
		If Not String.IsNullOrEmpty(description) Then searchParams.Add(GetQueriesParam.description)
		If createdOn.Year > 1 Then searchParams.Add(GetQueriesParam.createdOn)	'needs to have atleast one parameter. (No restrictions like date 1/1/0001 valid as datetime in sqlserver)
		If createdBy > 0 Then searchParams.Add(GetQueriesParam.createdBy)
		If onlyMergedQueries Then searchParams.Add(GetQueriesParam.onlyMergedQueries)
		If onlyExactMatches Then searchParams.Add(GetQueriesParam.onlyExactMatches)
		If onlyQueryLists Then searchParams.Add(GetQueriesParam.onlyQueryLists)
           
           ' The key reflects only which filters are active, not their values. For example, name
           ' plus createdBy yields the context key followed by "GetQueries;ByNameByCreatedBy", so
           ' different names reuse the same SQL.
           Dim qKey As String = String.Concat(REContext.GetCacheKey(), "GetQueries;")
		For Each searchParam As GetQueriesParam In searchParams
			Select Case searchParam
				Case GetQueriesParam.type
					qKey += "ByType"
				Case GetQueriesParam.format
					qKey += "ByFormat"
				Case GetQueriesParam.name
					qKey += "ByName"
				Case GetQueriesParam.description
					qKey += "ByDescription"
				Case GetQueriesParam.createdOn
					qKey += "ByCreatedOn"
				Case GetQueriesParam.createdBy
					qKey += "ByCreatedBy"
				Case GetQueriesParam.onlyMergedQueries
					qKey += "ByOnlyMergedQueries"
				Case GetQueriesParam.onlyExactMatches
					qKey += "ByOnlyExactMatches"
				Case GetQueriesParam.onlyQueryLists
					qKey += "ByOnlyQueryLists"
			End Select
		Next
		' An empty or null result is treated as a cache miss, and the statement is generated
		' below.
		Dim sql As String = GetCachedSqlStatement(qKey)

           If String.IsNullOrEmpty(sql) Then
			Using dataContainer As New QueryObjects(REContext, Eltelix.PIA.RE7.BBInterfaces.bbQueryTypes.QueryTypeDB)
				Dim selectFields As CSelectFields = dataContainer.SqlStmt.SelectFields
				With selectFields
					.Add(RE7_DBFields.BBKEY)
					.Add(RE7_DBFields.QUERYNAME)
					.Add(RE7_DBFields.QUERYDESC)
					.Add(RE7_DBFields.QUERYTYPE)
					.Add(RE7_DBFields.QUERYFORMAT)
					.Add(RE7_DBFields.USERCREATED)
					.Add(RE7_DBFields.DATEADDED)
					.Add(RE7_DBFields.RECORDCOUNT)
				End With
				ReleaseComObject(selectFields)
				' Name and description use LIKE unless exact matching was requested. Type, format
				' and creator always use equality.
				Dim nameOp As bbSQLOperators = bbSQLOperators.OpLike
				If onlyExactMatches Then nameOp = bbSQLOperators.OpEQ
				Dim likeOp As bbSQLOperators = bbSQLOperators.OpEQ
				Dim compOp As ESQLCompare = ESQLCompare.EQ
				For Each searchParam As GetQueriesParam In searchParams
					Select Case searchParam
						Case GetQueriesParam.type
							' Marker strings stand in as filter values so they appear quoted in
							' the generated SQL, where ReplaceStringPlaceHolder later finds them.
							dataContainer.SqlStmt.FilterFields.Add(RE7_DBFields.QUERYTYPE, likeOp, compOp, False, False, "#QUERYPLACEHOLDER1#")
						Case GetQueriesParam.format
							dataContainer.SqlStmt.FilterFields.Add(RE7_DBFields.QUERYFORMAT, likeOp, compOp, False, False, "#QUERYPLACEHOLDER2#")
						Case GetQueriesParam.name
							dataContainer.SqlStmt.FilterFields.Add(RE7_DBFields.QUERYNAME, nameOp, compOp, False, False, "#QUERYPLACEHOLDER3#")
						Case GetQueriesParam.description
							dataContainer.SqlStmt.FilterFields.Add(RE7_DBFields.QUERYDESC, nameOp, compOp, False, False, "#QUERYPLACEHOLDER4#")
						Case GetQueriesParam.createdBy
							' The creator field gets a numeric marker, which
							' ReplaceIntegerPlaceHolder later finds through its text form.
							dataContainer.SqlStmt.FilterFields.Add(RE7_DBFields.USERCREATED, likeOp, compOp, False, False, QueryObjects.QueryNumberPlaceHolder1)
					End Select
				Next
				' This filter on TABLEUSED = 0 is added on every search, whatever criteria are
				' active.
				dataContainer.SqlStmt.FilterFields.Add(RE7_DBFields.TABLEUSED, likeOp, compOp, False, False, 0)
				dataContainer.QueryHeader.SuppressDups = True
				dataContainer.QueryServer.SetPreference(PreferenceConst.REOM_PREF_HIDEMERGEQUERIES, 0) 'important - show merged queries (for now)
				sql = dataContainer.GetSql()
				'add filter statements in sql
				For Each searchParam As GetQueriesParam In searchParams
					Select Case searchParam
						Case GetQueriesParam.type
							sql = ReplaceStringPlaceHolder(sql, "#QUERYPLACEHOLDER1#", QueryTypeSqlParameter, False)
						Case GetQueriesParam.format
							sql = ReplaceStringPlaceHolder(sql, "#QUERYPLACEHOLDER2#", QueryFormatSqlParameter, False)
						Case GetQueriesParam.name
							' For LIKE, the marker is matched with a trailing %, as
							' '#QUERYPLACEHOLDER3#%'. For an exact match it is matched as
							' '#QUERYPLACEHOLDER3#'.
							sql = ReplaceStringPlaceHolder(sql, "#QUERYPLACEHOLDER3#", QueryNameSqlParameter, Not onlyExactMatches)
						Case GetQueriesParam.description
							sql = ReplaceStringPlaceHolder(sql, "#QUERYPLACEHOLDER4#", QueryDescriptionSqlParameter, Not onlyExactMatches)
						Case GetQueriesParam.createdOn
							' Created-on, merged-only and list-only have no filter field. Their
							' condition is placed after WHERE and joined with AND. For example,
							' "... WHERE A=1" becomes "... WHERE (date condition) AND A=1". If
							' there is no WHERE, one is appended.
							If sql.Contains(WHERESQL) Then
								sql = sql.Replace(WHERESQL, WHERESQL + QueryCreadedOnSql + ANDSQL)
							Else
								sql = sql + WHERESQL + QueryCreadedOnSql
							End If
						Case GetQueriesParam.createdBy
							sql = ReplaceIntegerPlaceHolder(sql, QueryObjects.QueryNumberPlaceHolder1, QueryCreadedBySqlParameter)
						Case GetQueriesParam.onlyMergedQueries
						   If sql.Contains(WHERESQL) Then
								sql = sql.Replace(WHERESQL, WHERESQL + OnlyMergedQueriesSql + ANDSQL)
							Else
								sql = sql + WHERESQL + OnlyMergedQueriesSql
							End If
						Case GetQueriesParam.onlyQueryLists
						   If sql.Contains(WHERESQL) Then
								sql = sql.Replace(WHERESQL, WHERESQL + OnlyQueryListsSql + ANDSQL)
							Else
								sql = sql + WHERESQL + OnlyQueryListsSql
							End If
					End Select
				Next
				' The statement is stored with its parameter names, not values, under the
				' filter-shape key.
				CacheSqlStatement(qKey, sql)
			End Using
           End If

		Using dbConnection As SqlConnection = REContext.GetDatabaseConnection()
			Using command As SqlCommand = dbConnection.CreateCommand
				command.CommandType = CommandType.Text
				command.CommandText = sql
				'add filter parameters
				For Each searchParam As GetQueriesParam In searchParams
					Select Case searchParam
						Case GetQueriesParam.type
							command.Parameters.AddWithValue(QueryTypeSqlParameter, [type])
						Case GetQueriesParam.format
							command.Parameters.AddWithValue(QueryFormatSqlParameter, format)
						Case GetQueriesParam.name
							command.Parameters.AddWithValue(QueryNameSqlParameter, GetLikeParameterValue(name, onlyExactMatches))
						Case GetQueriesParam.description
							command.Parameters.AddWithValue(QueryDescriptionSqlParameter, GetLikeParameterValue(description, onlyExactMatches))
						Case GetQueriesParam.createdOn
							' The date is sent as a typed date value, so no text conversion
							' takes place where the parameter is compared.
							command.Parameters.AddWithValue(QueryCreadedOnSqlParameter, createdOn)
						Case GetQueriesParam.createdBy
							command.Parameters.AddWithValue(QueryCreadedBySqlParameter, createdBy)
					End Select
				Next
				'do search
				PopulateListFromSql(dbConnection, command, result, limit, Function(reader As SqlDataReader)
					Return New DTO.Query() With {.QueryID = ConvertDatabaseValue(Of Int32?)(reader.GetValue(0)), _
						.Name = ConvertDatabaseValue(Of String)(reader.GetValue(1)), _
						.Description = ConvertDatabaseValue(Of String)(reader.GetValue(2)), _
						.Type = ConvertDatabaseValue(Of String)(reader.GetValue(3)), _
						.QueryFormat = ConvertDatabaseValue(Of String)(reader.GetValue(4)), _
						.CreatedBy = ConvertDatabaseValue(Of String)(reader.GetValue(5)), _
						.CreatedOn = ConvertDatabaseValue(Of String)(reader.GetValue(6)), _
						.RecordCount = ConvertDatabaseValue(Of Int32?)(reader.GetValue(7)) _
					}
				End Function)
			End Using
		End Using

		Return result
	End Function

	''' <summary>
	''' Every occurrence of the number's text form in the SQL is replaced, not only the marker
	''' inside the filter clause.
	''' </summary>
	Private Shared Function ReplaceIntegerPlaceHolder(ByVal sql As String, oldValue As Integer, newValue As String) As String
		Return sql.Replace(oldValue.ToString(), newValue)
	End Function

	''' <summary>
	''' The surrounding quotes are included in the match so they are removed too. For example,
	''' marker "#X#" with beginsWithOp True turns '#X#%' into the bare parameter name.
	''' </summary>
	Private Shared Function ReplaceStringPlaceHolder(ByVal sql As String, oldvalue As String, newValue As String, ByVal beginsWithOp as Boolean) As String
		Dim op = IIf(beginsWithOp, "%", String.Empty).ToString()
		Return sql.Replace("'" + oldvalue + op + "'", newValue)
	End Function

	''' <summary>
	''' An exact match returns the value unchanged. Otherwise, backslash and brackets are prefixed
	''' with a backslash, a % is appended, and the wildcards * and ? become % and _. For example,
	''' "Don*" becomes "Don%%", and "[A]?" becomes "\[A\]_%".
	''' </summary>
	Private Function GetLikeParameterValue(parameterValue As String, exactMatch As Boolean) As String
		If exactMatch Then Return parameterValue
		parameterValue = parameterValue.Replace(ESCAPE_CHAR, ESCAPE_CHAR + ESCAPE_CHAR).Replace("[", ESCAPE_CHAR + "[").Replace("]", ESCAPE_CHAR + "]")
		If Not exactMatch Then
			parameterValue = parameterValue + "%"
			parameterValue = parameterValue.Replace("*", "%").Replace("?", "_")
		End If
		Return parameterValue
	End Function
End Class
