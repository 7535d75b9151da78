' Reads constituent attribute records into a list of ConstituentAttribute, limited to favorites,
' to one constituent, or unfiltered. The SQL is built once per cache key through QueryObjects. A
' computed value column and its type code are spliced in, and the result is cached. Each call then
' runs the cached text with the constituent id bound as a parameter, mapping each row through a
' lambda passed to PopulateListFromSql. Without a context or view permission the list comes back
' empty.
Imports Eltelix.Mobile.Adapter.Common
Imports Eltelix.Mobile.DTO
Imports Eltelix.PIA.RE7.BBInterfaces
Imports Eltelix.PIA.RE7.REQUEX
Imports Eltelix.PIA.RE7.RELibA
Imports System.Data.SqlClient

Partial Friend NotInheritable Class ConstituentRequest
	Inherits RequestBase

	''' <summary>
	''' A constituentId of 0 is allowed and means no per-constituent filter. Any negative id or
	''' negative limit throws before any database work.
	''' </summary>
	Public Function GetConstituentAttributes(constituentId As Integer, favoritesOnly As Boolean, limit As Integer) As List(Of ConstituentAttribute)
        If constituentId < 0 Then
            Throw New ArgumentException("Invalid ConstituentID argument: " & Convert.ToString(constituentId))
        ElseIf limit < 0 Then
            Throw New ArgumentException("Invalid Limit argument: " + limit.ToString())
        ElseIf limit = 0 Or limit > ConstituentRequest.MaxNumberOfRecords Then
            limit = ConstituentRequest.MaxNumberOfRecords
        End If

        Dim attributeList As New List(Of ConstituentAttribute)()
        If REContext IsNot Nothing AndAlso REContext.Security.CanViewConstituentAttributes Then
            Dim keyPrefix As String = REContext.GetCacheKey() & "GetConstituentAttributes;"

            ' favoritesOnly takes precedence over the id, so the two filters never combine. For
            ' example, id 42 with favoritesOnly False gives the key suffix "ByConstituentId",
            ' while id 0 adds no suffix.
            Dim filterByConstituentID = Not favoritesOnly AndAlso constituentId > 0
            If favoritesOnly Then
                keyPrefix = keyPrefix & "FavoritesOnly"
            ElseIf filterByConstituentID Then
                keyPrefix = keyPrefix & "ByConstituentId"
            End If

            ' The key covers only the filter mode and never the id or limit, so one cached
            ' statement serves every constituent.
            Dim sql As String = GetCachedSqlStatement(keyPrefix)
            If String.IsNullOrEmpty(sql) Then
                Using qo As New QueryObjects(REContext, CType(18, bbQueryTypes))
                    Dim selectFields As CSelectFields = qo.SqlStmt.SelectFields
                    ' The order of these fields fixes reader ordinals 2 to 5 once the computed
                    ' value and type columns are placed ahead of them.
                    Call selectFields.add(ConstituentQueryFields.RecordID, "", "")
                    Call selectFields.add(ConstituentQueryFields.AttributeCategory, "", "")
                    Call selectFields.add(ConstituentQueryFields.AttributeComments, "", "")
                    Call selectFields.add(ConstituentQueryFields.AttributeDate, "", "")
                    ReleaseComObject(selectFields)

                    Dim filterFields As CFilterFields = qo.SqlStmt.FilterFields
                    With filterFields
                        Call .add(ConstituentQueryFields.AttributeCategory, CType(18, bbSQLOperators), CType(0, ESQLCompare), True, False, New Object() {})
                        Call .add(ConstituentQueryFields.AttributeComments, CType(18, bbSQLOperators), CType(2, ESQLCompare), False, False, New Object() {})
                        Call .add(ConstituentQueryFields.AttributeDate, CType(18, bbSQLOperators), CType(2, ESQLCompare), False, True, New Object() {})
                        If favoritesOnly Then
                            Call .add(ConstituentQueryFields.IsFavorite, CType(1, bbSQLOperators), CType(1, ESQLCompare), False, False, New Object() {-1})
                        ElseIf filterByConstituentID Then
                            Call .add(ConstituentQueryFields.RecordID, CType(1, bbSQLOperators), CType(1, ESQLCompare), False, False, New Object() {QueryObjects.QueryNumberPlaceHolder1})
                        End If
                    End With
                    ReleaseComObject(filterFields)
                    ' GetSql runs after both field collections have been filled and their wrappers
                    ' released.
                    sql = qo.GetSql()
                End Using

                If filterByConstituentID Then
                    ' The placeholder becomes the parameter name, keeping the cached text
                    ' independent of the id. The value itself is bound at execution time.
                    sql = QueryObjects.ReplaceIntegerPlaceHolder(sql, ConstituentIdSqlParameter)
                End If

                ' Add the AttributeValue select to the sql string
                sql = sql.Replace("SELECT", "SELECT " & "(select case T_2.TYPEOFDATA" &
                    " when 1 then T_1.TEXT" &
                    " when 7 then dbo.BuildFullName2(T_1.ConstitID)" &
                    " when 5 then case T_1.BOOLEAN when -1 then 'Yes' else 'No' end" &
                    " when 4 then convert(varchar(100), T_1.CURRENCY)" &
                    " when 3 then convert(varchar(100), T_1.DATETIME)" &
                    " when 8 then T_1.TEXT" &
                    " when 2 then convert(varchar(100), T_1.NUM)" &
                    " when 6 then (select TABLEENTRIES.LONGDESCRIPTION from dbo.TABLEENTRIES where TABLEENTRIES.TABLEENTRIESID = T_1.TABLEENTRIESID)" &
                    " end " &
                " ), T_2.TYPEOFDATA, ")
                ' The cached SQL already includes the spliced columns, so a cache hit skips both
                ' the query build and the string replacement.
                CacheSqlStatement(keyPrefix, sql)
            End If

            Using connection As SqlConnection = REContext.GetDatabaseConnection()
                Using command As SqlCommand = connection.CreateCommand()
                    command.CommandType = CommandType.Text
                    command.CommandText = sql

                    ' The parameter is added only in the id-filter mode, matching the only mode
                    ' whose SQL contains it.
                    If filterByConstituentID Then
                        command.Parameters.AddWithValue(ConstituentIdSqlParameter, constituentId)
                    End If

                    PopulateListFromSql(connection, command, attributeList, limit, Function(reader)
                        Dim attributeValueString As String = ConvertDatabaseValue(Of String)(reader.GetValue(0))
                        Dim attributeTypeCode As Integer? = ConvertDatabaseValue(Of Integer?)(reader.GetValue(1))

                        ' Reformatting happens only when a value is present and the type code is
                        ' known. Codes 3 and 4 correspond to the DATETIME and CURRENCY branches of
                        ' the SQL, and code 8 is the second TEXT branch. All other codes keep the
                        ' SQL string unchanged.
                        If Not String.IsNullOrEmpty(attributeValueString) AndAlso attributeTypeCode.HasValue() Then
                            Select Case attributeTypeCode
                                Case 3
                                    attributeValueString = FieldFormatter.FormatDate(attributeValueString, CType(5, EFormatDescriptors))
                                Case 4
                                    attributeValueString = FieldFormatter.FormatField(CType(2, EFormatDescriptors), attributeValueString, False)
                                Case 8
                                    attributeValueString = FieldFormatter.FormatField(CType(33, EFormatDescriptors), attributeValueString, False)
                            End Select
                        End If

                        ' Ordinals 2 to 5 follow the select-field order above. Description takes
                        ' the possibly reformatted value rather than the raw column.
                        Dim attribute As New ConstituentAttribute() With {
                           .ConstituentID = ConvertDatabaseValue(Of Integer?)(reader.GetValue(2)),
                           .Category = ConvertDatabaseValue(Of String)(reader.GetValue(3)),
                           .Comments = ConvertDatabaseValue(Of String)(reader.GetValue(4)),
                           .[Date] = ConvertDatabaseValue(Of DateTime)(reader.GetValue(5)),
                           .Description = attributeValueString
                        }

                        Return attribute
                    End Function)
                End Using
            End Using
        End If

        ' Returns the list even when the permission check fails, so callers get an empty list
        ' instead of an error.
        Return attributeList
	End Function

End Class
