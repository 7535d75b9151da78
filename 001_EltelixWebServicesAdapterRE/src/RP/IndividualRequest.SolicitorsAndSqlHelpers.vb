Imports System.Collections.Generic

Imports System.Text.RegularExpressions
Imports Eltelix.WebServices.DTO.RE.RP

Imports Eltelix.WebServices.Adapter.Common.Query
Imports System.Data.SqlClient
Imports Eltelix.PIA.RE7.REQUEX
Imports Eltelix.PIA.RE7.BBInterfaces
Imports Eltelix.PIA.RE7.REDATA.Caching
Imports Eltelix.PIA.RE7.REDATA

Namespace RP

Partial Friend NotInheritable Class IndividualRequest
    Inherits ConstituentRequest

    Friend Const SolicitorTypeIdSqlParameter As String = "@SOLICITOR_TYPE"

#Region " Individual Solicitors "

    ''' <summary>
    ''' Returns the solicitors assigned to the supplied individual.
    ''' </summary>
    ''' <param name="individualId">The record ID of the individual to return individual solicitor info for.</param>
    ''' <param name="type">The numeric type of the solicitor.</param>
    ''' <param name="limit">The maximum number of items returned in the result set.</param>
    Public Function GetIndividualSolicitorInfo(ByVal individualId As Integer, ByVal type As Integer, ByVal limit As Integer) As List(Of SolicitorInfo)
        ' Zero is accepted here; only negative IDs are rejected.
        If (individualId < 0) Then
            Throw New ArgumentException("Invalid IndividualId argument: " & Convert.ToString(individualId))
        End If

        If limit < 0 Then
            Throw New ArgumentException("Invalid Limit argument: " & limit.ToString)
        End If

        'only value of 0 sets limit to max, else limit remains the same
        If limit = 0 Or limit > Me.MaxNumberOfRecords Then
            limit = Me.MaxNumberOfRecords
        End If

        Dim solicitors As New List(Of SolicitorInfo)

        ' A missing context or no permission to view solicitors gives an empty list, not an error.
        If Me.REContext Is Nothing OrElse Not Me.REContext.Security.CanViewConstituentSolicitors Then
            Return solicitors
        End If

        Dim cacheKey As String = Me.REContext.GetCacheKey & "GetIndividualSolicitorInfo;"

        cacheKey &= "ByIndividualId"

        ' The type filter changes the SQL text, so it gets its own cache entry. Otherwise a
        ' statement cached with or without the type filter would be reused for the other case.
        If type > 0 Then
            cacheKey &= "ByType"
        End If

        Dim sql As String = Me.GetCachedSqlStatement(cacheKey)

        If String.IsNullOrEmpty(sql) Then

            Using iCareQO As New QueryObjects(Me.REContext, bbQueryTypes.bbQTCUSTOM)

                With iCareQO.SqlStmt

                    With .SelectFields
                        .add(FieldID.PI_SPO_ID, String.Empty, String.Empty)
                        .add(FieldID.PI_CV_DESCRIPTION, String.Empty, String.Empty)
                        .add(FieldID.PI_SOL_STAT_CODE, String.Empty, String.Empty)
                        .add(FieldID.PI_SP_START_DATE, String.Empty, String.Empty)
                        .add(FieldID.PI_SP_END_DATE, String.Empty, String.Empty)

                        ReleaseComObject(.self)
                    End With ' .SelectFields

                    With .FilterFields
                        .add(FieldID.PI_CN_CON_ID, bbSQLOperators.bbSQLEqualTo, 0, False, False, ConstituentIdSqlParameter)
                        .add(FieldID.PI_CN_CNT_TPE_ID, bbSQLOperators.bbSQLGreaterThan, False, False, False, 0) 'Individuals
                        .add(FieldID.PI_SO_GRP_CV_ID, bbSQLOperators.bbSQLEqualTo, 0, False, False, Integer.Parse(RECodeValueGroupID.SolicitorTypes))

                        'filter by specific solicitor type if one was supplied
                        If type > 0 Then
                            .add(FieldID.PI_SPO_CV_ID, bbSQLOperators.bbSQLEqualTo, 0, False, False, type)
                        End If
                    End With 'filterFields

                    sql = iCareQO.GetSql
                End With 'SqlStmt
            End Using 'iCareQO

            ' The cached text holds parameter names in place of the literal filter values, so one
            ' statement serves every individual and type. Values are bound per call below.
            sql = QueryObjects.ReplaceIntegerPlaceHolders(sql, ConstituentIdSqlParameter, SolicitorTypeIdSqlParameter)
            Me.CacheSqlStatement(cacheKey, sql)
        End If

        Using connection As SqlConnection = REContext.GetDatabaseConnection()
            Using command As SqlCommand = connection.CreateCommand()
                command.CommandType = Data.CommandType.Text
                command.CommandText = sql
                command.Parameters.AddWithValue(ConstituentIdSqlParameter, individualId)

                'set param value only if supplied
                If type > 0 Then
                    command.Parameters.AddWithValue(SolicitorTypeIdSqlParameter, type)
                End If

                'populate data in a list object
                PopulateListFromSql(connection, command, solicitors, limit, Function(ByVal reader As SqlDataReader) New SolicitorInfo With {.RE7RecordID = ConvertDatabaseValue(Of Integer)(reader.GetValue(0)),
                    .FullName = ConvertDatabaseValue(Of String)(reader.GetValue(1)),
                    .Type = ConvertDatabaseValue(Of String)(reader.GetValue(2)),
                    .StartDate = ConvertDatabaseValue(Of DateTime)(reader.GetValue(3)),
                    .EndDate = ConvertDatabaseValue(Of DateTime)(reader.GetValue(4))
                    }) ' Function(ByVal reader As SqlDataReader)

            End Using 'command
        End Using 'connection

        Return solicitors

    End Function 'GetIndividualSolicitorInfo

#End Region 'Individual Solicitors

#Region "Synchronization"

    ''' <summary>
    ''' It will include PHONESID column in SELECT column list only if there is a distinct count specifed in the inner query 
    ''' </summary>
    ''' <param name="sql">the sql with inner query</param>
    ''' <param name="regexMatcher">regular expression object that searches for the distinct count column keyword associated with alias name</param>
    ''' <returns>sql statement</returns>
    ''' <remarks>when the regex matches the pattern, Alias group in the matched collection will have the alias name </remarks>
    Private Function AddPhonesIdSql(ByVal sql As String, ByVal regexMatcher As Regex) As String
        Dim alias_name As String = String.Empty
        'execute the match
        Dim mc As Match = regexMatcher.Match(sql)

        If (mc.Success) Then
            'Group named Alias has the value of alias name
            alias_name = mc.Groups("Alias").Value
        End If
        If Not String.IsNullOrEmpty(alias_name) Then
            ' String.Replace is case-sensitive and hits every "SELECT", so each uppercase SELECT,
            ' inner ones included, gets the alias column. A lowercase "select" gets none.
            Return sql.Replace("SELECT", "SELECT " & alias_name & ".PHONESID,")
        End If

        Return sql

    End Function

    ''' <summary>
    ''' Replaces the parameter operator placeholder(ex: "@CONS_CONT_CONT%", "@RP_CONT_CON_KEYNAME" ) in sql with an actual value
    ''' </summary>
    ''' <param name="sql">the string where the param keyword string to be replaced</param>
    ''' <param name="oldvalue">the param keyword string that is to be replaced</param>
    ''' <param name="newValue">the value of the param keyword, optionally includes the ' as escape character for strings</param>
    ''' <param name="beginsWithOp">if the keyword param starts with SQL Operator ex: "LIKE",  set this flag which is used internally to remove the escape character. 
    ''' These like params always begin with operator ex like '@CONS_ADDRESS_CITY%', we only allow Begins with or exact match search in such fields</param>
    ''' <returns>string replaced with values</returns>
    ''' <remarks>it uses string.replace method internally and concats a % sign at end of the oldvalue.
    ''' Beginswithop: if the param keyword begins with an operator(ex: LIKE), set this flag to true and pass the value without the escape character.
    ''' </remarks>
    Private Shared Function ReplaceStringPlaceHolder(ByVal sql As String, ByVal oldvalue As String, ByVal newValue As String, beginsWithOp As Boolean) As String
        'if the flag is true, do not string escape char %
        Dim escapeChar As String = IIf(beginsWithOp, "%", String.Empty).ToString

        ' When beginsWithOp is True the trailing % in the SQL is part of what gets replaced. For
        ' example, oldvalue "@CITY" replaces "@CITY%" as a whole.
        Return sql.Replace(oldvalue & escapeChar, newValue)
    End Function


    ''' <summary>
    ''' Replaces the parameter place holder ex: 0 - the keyname value passed in the request....in sql with an actual value
    ''' </summary>
    ''' <param name="sql">the string where the param keyword string to be replaced</param>
    ''' <param name="oldValue">the param keyword string that is to be replaced (ex: 0 )</param>
    ''' <param name="newValue">the value of the param keyword, optionally includes the ' as escape character for strings</param>
    ''' <returns>string replaced with values</returns>
    ''' <remarks>it uses string.replace method</remarks>
    Private Shared Function ReplaceIntegerPlaceHolder(ByVal sql As String, ByVal oldValue As Integer, ByVal newValue As String) As String
        ' This matches the digits of oldValue anywhere in the text, so the placeholder number must
        ' not appear elsewhere in the sql.
        Return sql.Replace(oldValue.ToString, newValue)
    End Function


    ''' <summary>
    ''' Copies the group of code related to like operator search params from out of the primary logic in methods. So any special sql code like manipulating the input string or output string for %,?,*,_
    ''' placed on like param values can be placed here for clarity.
    ''' Microsoft Access fails terribly after releasing the SECURITY PATCH 928843. Fix is to use ? and * as parameter search values only for inputs.
    ''' </summary>
    ''' <param name="parameterValue">The input string that searches for a value in a table should use *,? and not %(Its special case that it should be _)</param>
    ''' <param name="exactMatch">When exact match is checked % and _ will not be escaped; instead it will be passed as values and will be used to do search for records in database that exactly match by using the wildcard of ANSI SQL </param>
    ''' <returns>String that doesn't have the special characters </returns>
    ''' <remarks>[] should be always escaped in this code because the filter field adds a ] and whole format is passed to squirrel client library</remarks>
    Private Function GetLikeParameterValue(ByVal parameterValue As String, ByVal exactMatch As Boolean) As String
        'access db ignores any meta characters - ex [jo] will return both joe and joseph
        'to treat those chars as literals, do they need to be placed within []. - ex: without Escape[], it will return both 'joe' and joseph but not JOE, just Escape represent that Escape is a LITERAL( NOT A SQL WC)
        parameterValue = parameterValue.Replace("\", "\\").Replace("[", "\[").Replace("]", "\]")

        ' Quotes are doubled because the value is put into a SQL string literal, not bound as a
        ' parameter.
        parameterValue = parameterValue.Replace("'", "''")

        ' Backslash is escaped before [ and ], so the backslashes added for brackets are not
        ' doubled again. The % is appended before * and ? are turned into wildcards, so it is
        ' never escaped. For example, "Jo*n?" becomes "Jo%n_%".
        If exactMatch Then
            ' Exact match adds no trailing %, and * and ? stay literal characters.
            parameterValue = parameterValue.Replace("%", "\%").Replace("_", "\_")
        Else
            'add the SQL WC % to the end to allow begins with search
            parameterValue &= "%"
            'the input value uses ? and * for wildcards, replace with % and _
            parameterValue = parameterValue.Replace("*", "%").Replace("?", "_")
        End If
        Return parameterValue
    End Function

    ''' <summary>
    ''' Adds the top clause to an existing sql select statement.
    ''' sql start with "select" of any case
    ''' adds "TOP" between select and other text to limit the number of rows
    ''' </summary>
    ''' <param name="sql">the sql statement that needs the top clause set with limit number of rows (starts with "select")</param>
    ''' <param name="limit">the number of rows that are to be limited to</param>
    ''' <returns>the new sql statement with top clause</returns>
    Private Function AddTopClauseToSelect(ByVal sql As String, ByVal limit As Integer) As String
        'SQL never starts with a SELECT at the beginning - always starts after a sub select with some spaces characters.
        Dim selectPosition As Integer = sql.IndexOf("select", 0, StringComparison.InvariantCultureIgnoreCase)
        ' With no select keyword the text is returned unchanged, with no row limit.
        If selectPosition = -1 Then Return sql

        ' 6 is the length of "select". Only the first match, in any case, gets the clause. For
        ' example, "SELECT a" with limit 10 becomes "SELECT top 10 a".
        Return sql.Insert(selectPosition + 6, " top " & limit.ToString)

    End Function 'AddTopClauseToSelect

    ''' <summary>
    ''' birthDate and deceasedDate accept "YYYY", "YYYYMM" or "YYYYMMDD". Any other length leaves
    ''' every part 0 and gives age 0. Non-digit characters make CInt throw.
    ''' </summary>
    Friend Function CalculateAgeFromDate(ByVal birthDate As String, Optional ByVal isDeceased As Boolean = False, Optional ByVal deceasedDate As String = "00000000") As Integer
        Dim year As Integer 'yyyymmdd
        Dim month As Integer
        Dim day As Integer

        Dim deceasedYear As Integer
        Dim deceasedMonth As Integer
        Dim deceasedDay As Integer

        If birthDate.Length = 4 Then
            'YYYY
            year = CInt(birthDate.Substring(0, 4))
        End If

        If birthDate.Length = 6 Then
            'YYYYMM
            year = CInt(birthDate.Substring(0, 4))
            month = CInt(birthDate.Substring(4, 2))
        End If

        If birthDate.Length = 8 Then
            'YYYYMMDD
            year = CInt(birthDate.Substring(0, 4))
            month = CInt(birthDate.Substring(4, 2))
            day = CInt(birthDate.Substring(6, 2))
        End If

        Dim rVal As Integer

        'if the date of birth is not set to 0 return default age. If date of birth set to year=0, it causes issues
        If year = 0 AndAlso month = 0 AndAlso day = 0 Then
            rVal = 0
        Else
            'instead of going back if year is greater than today, bitrhdate = 0(no value is not defined) ,1911(from very long ago, before al gore invented this net) do not clculate age
            If year < 1753 Then 'min year value is 1753
                rVal = 0
            Else
                'If birthDate is set to YYYY00000
                Dim dateOfBirth As DateTime = New DateTime(year, Math.Max(month, 1), Math.Max(day, 1))

                If Not isDeceased Then
                    'Get the age if the constituent is alive
                    Dim dtVal As Double = DateDiff(DateInterval.Month, dateOfBirth, DateTime.Today) / 12
                    ' DateDiff by month counts month boundaries and ignores the day. For example,
                    ' born 1990-05-20 with today 2024-05-10 gives 408 months, which is 34 years.
                    rVal = CInt(Math.Truncate(dtVal))
                    'for inprobable condition month matched and date is less than day-->age=Age-1
                    If month = DateTime.Today.Month AndAlso day > DateTime.Today.Day OrElse (dtVal < 0 AndAlso rVal = 0) Then
                        rVal -= 1
                    End If
                Else 'This is not used in RP, added to calculating the age before deceased date of constituent
                    If deceasedDate.Length = 4 Then
                        'YYYY
                        deceasedYear = CInt(deceasedDate.Substring(0, 4))
                    End If

                    If deceasedDate.Length = 6 Then
                        'YYYYMM
                        deceasedYear = CInt(deceasedDate.Substring(0, 4))
                        deceasedMonth = CInt(deceasedDate.Substring(4, 2))
                    End If

                    If deceasedDate.Length = 8 Then
                        'YYYYMMDD
                        deceasedYear = CInt(deceasedDate.Substring(0, 4))
                        deceasedMonth = CInt(deceasedDate.Substring(4, 2))
                        deceasedDay = CInt(deceasedDate.Substring(6, 2))
                    End If

                    ' An unknown or too early death date gives 0 and returns at once.
                    If deceasedYear = 0 AndAlso deceasedMonth = 0 AndAlso deceasedDay = 0 Then
                        rVal = 0
                        Return rVal
                    End If 'instead of going back if year is greater than today, bitrhdate = 0(no value is not defined) ,1911(from very long ago, before al gore invented this net) do not clculate age
                    If deceasedYear < 1753 Then 'min year value is 1753
                        rVal = 0
                        Return rVal
                    End If
                    'Get the age before date of death if the constituent is deceased
                    Dim dtVal As Double = DateDiff(DateInterval.Month, dateOfBirth, New DateTime(deceasedYear, Math.Max(deceasedMonth, 1), Math.Max(deceasedDay, 1))) / 12
                    ' This uses the same month-count rule as for a living person, measured up to
                    ' the death date. A missing death month or day counts as 1.
                    rVal = CInt(Math.Truncate(dtVal))
                    'for inprobable condition month matched and date is less than day-->age=Age-1
                    If month = deceasedMonth AndAlso day > deceasedDay OrElse (dtVal < 0 AndAlso rVal = 0) Then
                        rVal -= 1
                    End If

                End If

            End If

        End If

        Return rVal

    End Function 'CalculateAgeFromDate

#End Region 'Synchronization

End Class 'IndividualRequest

End Namespace
