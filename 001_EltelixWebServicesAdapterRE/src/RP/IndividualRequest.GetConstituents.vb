' Searches individual constituent records by any mix of name, spouse, business, address, age,
' class year and ID criteria, and returns the matches as IndividualInformation objects. The SQL
' text is built once for each combination of supplied criteria, using a QueryObjects builder with
' placeholder tokens in place of the values. It is cached under a key that records only which
' criteria were present, so later calls with the same combination reuse the text. On every call,
' cached or fresh, the text gets a top clause and real values in place of its tokens, then runs on
' REContext's connection. Each row is mapped to a result object by column position.
Imports System.Data.SqlClient
Imports Eltelix.PIA.RE7.BBInterfaces
Imports Eltelix.PIA.RE7.REQUEX
Imports Eltelix.WebServices.Adapter.Common.Utilities
Imports Eltelix.WebServices.Common
Imports Eltelix.WebServices.DTO
Imports Eltelix.WebServices.DTO.RE.RP

Namespace RP
    Partial Friend NotInheritable Class IndividualRequest
        Inherits ConstituentRequest

#Region " Public Methods - Get "

        ''' <summary>
        ''' Each string criterion counts only when non-empty, and each numeric one only when greater
        ''' than zero, so a caller omits a criterion by passing Nothing, an empty string or 0. The
        ''' same test guards the cache key, the filter and the value substitution for that
        ''' criterion. This keeps every token in the cached text paired with exactly one
        ''' replacement.
        ''' </summary>
        Public Function GetConstituents(ByVal lastName As String, ByVal firstName As String, ByVal middleName As String, ByVal nickName As String, ByVal ageMinimum As Integer, ByVal ageMaximum As Integer, ByVal spouseLastName As String, ByVal spouseFirstName As String, ByVal businessName As String, ByVal streetAddress As String, ByVal city As String, ByVal state As String, ByVal zipCode As String, ByVal classOf As Integer, ByVal constituentID As String, ByVal exactMatch As Boolean, ByVal includeInactive As Boolean, ByVal includeDeceased As Boolean, ByVal limit As Integer) As List(Of IndividualInformation)

            'set a high default limit (for when 0 is passed in, or for when the limit goes over the default)
            Dim queryLimit As Integer = 1000

            'If the limit is 0 then the client wants to return all records
            'We would set as 1000 to represent this when querying the db
            If (limit = 0) Or (limit > queryLimit) Then
                ' Limits are clamped to queryLimit. For example, 0 becomes 1000, 5000 becomes 1000
                ' and 25 stays 25. The adjusted value is used twice: once in the top clause and
                ' again when PopulateListFromSql fills the list.
                limit = queryLimit
            End If

            ' The list stays empty unless the query runs; PopulateListFromSql adds the rows to it
            ' in place.
            Dim returnValue As New List(Of IndividualInformation)

            ' With no context there is no security, cache or connection to use, so an empty list
            ' comes back instead of an exception.
            If Me.REContext Is Nothing Then Return returnValue

            ' Without view permission the query is skipped and the empty list is returned. The
            ' cache key built below holds only which criteria were supplied, never their values,
            ' because the cached SQL keeps placeholder tokens. For example, lastName "Smith" with
            ' city "Boston" gives the context key followed by "GetConstituents;ByLastNameByCity".
            ' Appending in a fixed order makes the same combination always give the same key.
            If Me.REContext.Security.CanViewConstituents Then
                'cache key
                Dim cacheKey As String = Me.REContext.GetCacheKey() & "GetConstituents;"

                'cacheKey for lastName
                If Not String.IsNullOrEmpty(lastName) Then cacheKey += "ByLastName"

                'cacheKey for firstName
                If Not String.IsNullOrEmpty(firstName) Then cacheKey += "ByFirstName"

                'cacheKey for middleName
                If Not String.IsNullOrEmpty(middleName) Then cacheKey += "ByMiddleName"

                'cacheKey for nickName
                If Not String.IsNullOrEmpty(nickName) Then cacheKey += "ByNickName"

                'cacheKey for ageMinimum
                If ageMinimum > 0 Then cacheKey += "ByAgeMinimum"

                'cacheKey for ageMaximum
                If ageMaximum > 0 Then cacheKey += "ByAgeMaximum"

                'cacheKey for spouseLastName
                If Not String.IsNullOrEmpty(spouseLastName) Then cacheKey += "BySpouseLastName"

                'cacheKey for spouseFirstName
                If Not String.IsNullOrEmpty(spouseFirstName) Then cacheKey += "BySpouseFirstName"

                'cacheKey for businessName
                If Not String.IsNullOrEmpty(businessName) Then cacheKey += "ByBusinessName"

                'cacheKey for streetAddress
                If Not String.IsNullOrEmpty(streetAddress) Then cacheKey += "ByStreetAddress"

                'cacheKey for city
                If Not String.IsNullOrEmpty(city) Then cacheKey += "ByCity"

                'cacheKey for state
                If Not String.IsNullOrEmpty(state) Then cacheKey += "ByState"

                'cacheKey for zipCode
                If Not String.IsNullOrEmpty(zipCode) Then cacheKey += "ByZipCode"

                'cacheKey for classOf
                If classOf > 0 Then cacheKey += "ByClassOf"

                'cacheKey for constituentID
                If Not String.IsNullOrEmpty(constituentID) Then cacheKey += "constituentID"

                ' The three flags belong in the key even though they carry no value: inactive and
                ' deceased decide whether extra filters are emitted, and exactMatch switches the
                ' string operator. Leaving any of them out would let one cached statement serve
                ' calls that need different SQL.
                If includeInactive Then
                    'cacheKey for Inactive
                    cacheKey += "ByIncludeInactive"
                End If

                If includeDeceased Then
                    'cacheKey for Deceased
                    cacheKey += "ByIncludeDeceased"
                End If

                If exactMatch Then
                    'cacheKey for exactMatch
                    cacheKey += "ByExactMatch"
                End If

                'query sql
                Dim sql As String = Me.GetCachedSqlStatement(cacheKey)

                ' An empty or missing cached statement counts as a miss, and the statement is
                ' generated here.
                If String.IsNullOrEmpty(sql) Then
                    ' set the querytype
                    Dim queryType As bbQueryTypes = bbQueryTypes.bbQTIndividuals

                    ' The builder is disposed at the end of the Using block, after its SQL text
                    ' has been taken and cached.
                    Using qo As New QueryObjects(Me.REContext, queryType)
                        ' The order in which columns are added fixes the reader ordinals used by
                        ' the row mapper further down. Inserting, removing or reordering a column
                        ' here means changing the matching GetValue indexes there too, and the
                        ' reverse.
                        Dim selectFields As CSelectFields = qo.SqlStmt.SelectFields
                        With selectFields
                            ' Ordinal 0 is read into RE7RecordID.
                            .add(CInt(CoreINDFields.bbCoreIndRecGUID)) 'add column for recguid
                            ' Ordinal 1, the title field, is stored in the result's Name property.
                            .add(CInt(CoreINDFields.bbCoreIndTitle)) 'add column for title
                            .add(CInt(CoreINDFields.bbCoreIndLastName)) 'add column for lastName
                            .add(CInt(CoreINDFields.bbCoreIndFirstName)) 'add column for firstName
                            .add(CInt(CoreINDFields.bbCoreIndBuilderID)) 'add column for builderID
                            .add(CInt(CoreINDFields.bbCoreIndBlock)) 'add column for addressBlock
                            .add(CInt(CoreINDFields.bbCoreIndCity)) 'add column for city
                            .add(CInt(CoreINDFields.bbCoreIndStateDescription)) 'add column for state
                            .add(CInt(CoreINDFields.bbCoreIndZipPost)) 'add column for zipCode
                            .add(CInt(CoreINDFields.bbCoreIndSpouseLastName)) 'add column for spouseLastName
                            .add(CInt(CoreINDFields.bbCoreIndSpouseFirstName)) 'add column for spouseFirstName
                            ' Ordinal 11 becomes SpouseName.
                            .add(CInt(CoreINDFields.bbCoreIndSpouseSalutation)) 'add column for SpouseName
                            ' Ordinal 12 is also the field the age bounds filter on.
                            .add(CInt(CoreINDFields.bbCoreDOBAge)) 'add column for AGE
                            .add(CInt(CoreINDFields.bbCoreDOB)) 'add column for dobCalendarDate
                            .add(CInt(CoreINDFields.bbCoreConsOrgName)) 'add column for businessName
                            .add(CInt(CoreINDFields.bbCoreIndMiddleName)) 'add column for MiddleName
                            ' Ordinal 16, the last column, becomes Suffix1.
                            .add(CInt(CoreINDFields.bbCoreIndAffAffix1JntTitle)) 'add column for Suffix1
                        End With
                        ' selectFields is not used after this, so its reference is released before
                        ' the filters are added.
                        Me.ReleaseComObject(selectFields)

                        'set the default operator
                        Dim defaultOperation As bbSQLOperators = bbSQLOperators.bbOptLike
                        ' exactMatch affects only the string criteria. The age, class year,
                        ' inactive and deceased filters pass their own operators.
                        If exactMatch Then defaultOperation = bbSQLOperators.bbOptEQ

                        ' A last name may match the last name, the builder ID or the second
                        ' married last name. All three share token 1, so one substitution fills
                        ' them all. The Boolean arguments follow the pattern used by every Or
                        ' group here: the first entry passes True in the first flag and the last
                        ' entry passes True in the second. Any new alternative should sit between
                        ' the two.
                        If Not String.IsNullOrEmpty(lastName) Then
                            ' filter for lastName
                            qo.SqlStmt.FilterFields.add(CInt(CoreINDFields.bbCoreIndLastName), defaultOperation, ESQLCompare.bbSqlCompValue, True, False, "#QUERYPLACEHOLDER1#")
                            ' filter for builderID
                            qo.SqlStmt.FilterFields.add(CInt(CoreINDFields.bbCoreIndBuilderID), defaultOperation, ESQLCompare.bbSqlCompOr, False, False, "#QUERYPLACEHOLDER1#")
                            ' filter for multiMarriedLast
                            qo.SqlStmt.FilterFields.add(CInt(CoreINDFields.bbCoreIndAffMarried2Last), defaultOperation, ESQLCompare.bbSqlCompOr, False, True, "#QUERYPLACEHOLDER1#")
                        End If

                        ' A first name may match either the first name or the nickname field. Both
                        ' entries share token 2.
                        If Not String.IsNullOrEmpty(firstName) Then
                            ' filter for firstName
                            qo.SqlStmt.FilterFields.add(CInt(CoreINDFields.bbCoreIndFirstName), defaultOperation, ESQLCompare.bbSqlCompValue, True, False, "#QUERYPLACEHOLDER2#")

                            ' filter for nickName
                            qo.SqlStmt.FilterFields.add(CInt(CoreINDFields.bbCoreIndNickname), defaultOperation, ESQLCompare.bbSqlCompOr, False, True, "#QUERYPLACEHOLDER2#")
                        End If

                        ' middleName is a single filter with no Or alternatives, so both of its
                        ' flags are False.
                        If Not String.IsNullOrEmpty(middleName) Then
                            ' filter for middleName
                            qo.SqlStmt.FilterFields.add(CInt(CoreINDFields.bbCoreIndMiddleName), defaultOperation, ESQLCompare.bbSqlCompValue, False, False, "#QUERYPLACEHOLDER3#")
                        End If

                        ' This is the reverse of the first-name group, using its own token 4. If
                        ' both firstName and nickName are supplied, both groups are emitted and
                        ' both must match.
                        If Not String.IsNullOrEmpty(nickName) Then
                            ' filter for nickName
                            qo.SqlStmt.FilterFields.add(CInt(CoreINDFields.bbCoreIndNickname), defaultOperation, ESQLCompare.bbSqlCompValue, True, False, "#QUERYPLACEHOLDER4#")

                            ' filter for firstName
                            qo.SqlStmt.FilterFields.add(CInt(CoreINDFields.bbCoreIndFirstName), defaultOperation, ESQLCompare.bbSqlCompOr, False, True, "#QUERYPLACEHOLDER4#")
                        End If

                        ' The bounds are inclusive. For example, ageMinimum 30 with ageMaximum 40
                        ' keeps ages 30 through 40, and a minimum above the maximum matches
                        ' nothing. The values go in through the numeric placeholders QueryObjects
                        ' provides.
                        If ageMinimum > 0 Then
                            ' filter for the age Minimum
                            qo.SqlStmt.FilterFields.add(CInt(CoreINDFields.bbCoreDOBAge), bbSQLOperators.bbOptGE, ESQLCompare.bbSqlCompValue, False, False, QueryObjects.QueryNumberPlaceHolder1)
                        End If

                        ' Either age bound may be given alone, which leaves that side open.
                        If ageMaximum > 0 Then
                            ' filter for the age Maximum
                            qo.SqlStmt.FilterFields.add(CInt(CoreINDFields.bbCoreDOBAge), bbSQLOperators.bbOptLE, ESQLCompare.bbSqlCompValue, False, False, QueryObjects.QueryNumberPlaceHolder2)
                        End If

                        ' A spouse last name may match the spouse's current last name or the first
                        ' previous last name. Both share token 5.
                        If Not String.IsNullOrEmpty(spouseLastName) Then
                            ' filter for spouseLastName
                            qo.SqlStmt.FilterFields.add(CInt(CoreINDFields.bbCoreIndSpouseLastName), defaultOperation, ESQLCompare.bbSqlCompValue, True, False, "#QUERYPLACEHOLDER5#")

                            ' filter for spousePrevLastName
                            qo.SqlStmt.FilterFields.add(CInt(CoreINDFields.bbCoreIndSpousePrevLastName1), defaultOperation, ESQLCompare.bbSqlCompOr, False, True, "#QUERYPLACEHOLDER5#")
                        End If

                        ' A spouse first name may match the spouse first name field or
                        ' bbCoreIndSpouseOrgName1. Both share token 6.
                        If Not String.IsNullOrEmpty(spouseFirstName) Then
                            ' filter for spouseFirstName
                            qo.SqlStmt.FilterFields.add(CInt(CoreINDFields.bbCoreIndSpouseFirstName), defaultOperation, ESQLCompare.bbSqlCompValue, True, False, "#QUERYPLACEHOLDER6#")

                            ' filter for SpousePrefix1
                            qo.SqlStmt.FilterFields.add(CInt(CoreINDFields.bbCoreIndSpouseOrgName1), defaultOperation, ESQLCompare.bbSqlCompOr, False, True, "#QUERYPLACEHOLDER6#")
                        End If

                        ' The business name is matched against the constituent organization name
                        ' field, which is also selected as ordinal 14.
                        If Not String.IsNullOrEmpty(businessName) Then
                            ' filter for businessName
                            qo.SqlStmt.FilterFields.add(CInt(CoreINDFields.bbCoreConsOrgName), defaultOperation, ESQLCompare.bbSqlCompValue, False, False, "#QUERYPLACEHOLDER7#")
                        End If

                        ' The street address is matched against the whole address block field, not
                        ' a single street line.
                        If Not String.IsNullOrEmpty(streetAddress) Then
                            ' filter for streetAddress
                            qo.SqlStmt.FilterFields.add(CInt(CoreINDFields.bbCoreIndBlock), defaultOperation, ESQLCompare.bbSqlCompValue, False, False, "#QUERYPLACEHOLDER8#")
                        End If

                        If Not String.IsNullOrEmpty(city) Then
                            ' filter for city
                            qo.SqlStmt.FilterFields.add(CInt(CoreINDFields.bbCoreIndCity), defaultOperation, ESQLCompare.bbSqlCompValue, False, False, "#QUERYPLACEHOLDER9#")
                        End If

                        ' The filter uses the state field itself, while the selected column is the
                        ' state description.
                        If Not String.IsNullOrEmpty(state) Then
                            ' filter for state
                            qo.SqlStmt.FilterFields.add(CInt(CoreINDFields.bbCoreIndState), defaultOperation, ESQLCompare.bbSqlCompValue, False, False, "#QUERYPLACEHOLDER10#")
                        End If

                        If Not String.IsNullOrEmpty(zipCode) Then
                            ' filter for zipCode
                            qo.SqlStmt.FilterFields.add(CInt(CoreINDFields.bbCoreIndZipPost), defaultOperation, ESQLCompare.bbSqlCompValue, False, False, "#QUERYPLACEHOLDER11#")
                        End If

                        ' The class year always uses equality on the degree year, whatever
                        ' exactMatch says, and its value goes through numeric placeholder 3.
                        If classOf > 0 Then
                            ' filter for class of
                            qo.SqlStmt.FilterFields.add(CInt(CoreINDFields.bbCoreIndDegreeYear), bbSQLOperators.bbOptEQ, ESQLCompare.bbSqlCompValue, False, False, QueryObjects.QueryNumberPlaceHolder3)
                        End If

                        ' This matches the builder ID alone, through its own token 12. A last name
                        ' search also reaches the builder ID, but through token 1.
                        If Not String.IsNullOrEmpty(constituentID) Then
                            'filter for constituentID (Alt Constituent ID, Alt Account No)
                            qo.SqlStmt.FilterFields.add(CInt(CoreINDFields.bbCoreIndBuilderID), defaultOperation, ESQLCompare.bbSqlCompValue, False, False, "#QUERYPLACEHOLDER12#")
                        End If

                        ' By default only rows whose inactive flag is 0 are kept. Including
                        ' inactive records adds no filter, so active and inactive rows both come
                        ' back.
                        If Not includeInactive Then
                            ' Add Inactive filter
                            qo.SqlStmt.FilterFields.add(CInt(CoreINDFields.bbCoreIndInactive), bbSQLOperators.bbOptEQ, ESQLCompare.bbSqlCompValue, False, False, 0)
                        End If

                        ' The deceased flag works the same way as the inactive flag: excluded
                        ' unless asked for.
                        If Not includeDeceased Then
                            ' Add Deceased filter
                            qo.SqlStmt.FilterFields.add(CInt(CoreINDFields.bbCoreIndDeceased), bbSQLOperators.bbOptEQ, ESQLCompare.bbSqlCompValue, False, False, 0)
                        End If

                        ' These settings are made before GetSql so that they are part of the
                        ' generated text that gets cached.
                        qo.QueryHeader.SuppressDups = True
                        qo.QueryServer.SetPreference(PreferenceConst.bbQSPrefOptimize, 0)

                        ' The text still holds the placeholder tokens at this point. Caching it in
                        ' that form lets any later call with the same combination reuse it with
                        ' different values.
                        sql = qo.GetSql()

                        'cache the sql query
                        Me.CacheSqlStatement(cacheKey, sql)
                    End Using

                End If


                'add the top clause to limit the count of results returned
                sql = Me.AddTopClauseToSelect(sql, limit)

                ' Substitution runs on every call, whether the cache hit or missed. Each block
                ' uses the same condition as the one that added its token, so a token is replaced
                ' only when its filter exists. Token 1 sits in three filters, so the replacement
                ' must cover every occurrence. For string criteria the value is prepared by
                ' GetLikeParameterValue according to exactMatch, and the last argument is Not
                ' exactMatch.
                If Not String.IsNullOrEmpty(lastName) Then
                    ' replace the last name in the statement
                    sql = Me.ReplaceStringPlaceHolder(sql, "#QUERYPLACEHOLDER1#", Me.GetLikeParameterValue(lastName, exactMatch), Not exactMatch)
                End If

                ' Token 2 appears in both the first-name and nickname entries.
                If Not String.IsNullOrEmpty(firstName) Then
                    ' replace the first name in the statement
                    sql = Me.ReplaceStringPlaceHolder(sql, "#QUERYPLACEHOLDER2#", Me.GetLikeParameterValue(firstName, exactMatch), Not exactMatch)
                End If

                If Not String.IsNullOrEmpty(middleName) Then
                    ' replace the middle name in the statement
                    sql = Me.ReplaceStringPlaceHolder(sql, "#QUERYPLACEHOLDER3#", Me.GetLikeParameterValue(middleName, exactMatch), Not exactMatch)
                End If

                ' Token 4 appears twice, as the first-name group does in reverse.
                If Not String.IsNullOrEmpty(nickName) Then
                    ' replace the nick name in the statement
                    sql = Me.ReplaceStringPlaceHolder(sql, "#QUERYPLACEHOLDER4#", Me.GetLikeParameterValue(nickName, exactMatch), Not exactMatch)
                End If

                If Not String.IsNullOrEmpty(spouseLastName) Then
                    ' replace the spouse last name in the statement
                    sql = Me.ReplaceStringPlaceHolder(sql, "#QUERYPLACEHOLDER5#", Me.GetLikeParameterValue(spouseLastName, exactMatch), Not exactMatch)
                End If

                ' Token 6 fills both entries of the spouse first-name group.
                If Not String.IsNullOrEmpty(spouseFirstName) Then
                    ' replace the spouse first name in the statement
                    sql = Me.ReplaceStringPlaceHolder(sql, "#QUERYPLACEHOLDER6#", Me.GetLikeParameterValue(spouseFirstName, exactMatch), Not exactMatch)
                End If

                If Not String.IsNullOrEmpty(businessName) Then
                    ' replace the business name in the statement
                    sql = Me.ReplaceStringPlaceHolder(sql, "#QUERYPLACEHOLDER7#", Me.GetLikeParameterValue(businessName, exactMatch), Not exactMatch)
                End If

                If Not String.IsNullOrEmpty(streetAddress) Then
                    ' replace the street address in the statement
                    sql = Me.ReplaceStringPlaceHolder(sql, "#QUERYPLACEHOLDER8#", Me.GetLikeParameterValue(streetAddress, exactMatch), Not exactMatch)
                End If

                If Not String.IsNullOrEmpty(city) Then
                    ' replace the city in the statement
                    sql = Me.ReplaceStringPlaceHolder(sql, "#QUERYPLACEHOLDER9#", Me.GetLikeParameterValue(city, exactMatch), Not exactMatch)
                End If

                ' The trailing # in each token keeps #QUERYPLACEHOLDER1# from matching inside
                ' #QUERYPLACEHOLDER10#, 11 or 12, so the order of these replacements does not
                ' matter.
                If Not String.IsNullOrEmpty(state) Then
                    ' replace the state in the statement
                    sql = Me.ReplaceStringPlaceHolder(sql, "#QUERYPLACEHOLDER10#", Me.GetLikeParameterValue(state, exactMatch), Not exactMatch)
                End If

                If Not String.IsNullOrEmpty(zipCode) Then
                    ' replace the zipCode in the statement
                    sql = Me.ReplaceStringPlaceHolder(sql, "#QUERYPLACEHOLDER11#", Me.GetLikeParameterValue(zipCode, exactMatch), Not exactMatch)
                End If

                ' Numeric values go in as text through CStr. For example, ageMinimum 30 puts the
                ' characters 30 where numeric placeholder 1 was.
                If ageMinimum > 0 Then
                    ' replace the age Minimum in the statement
                    sql = Me.ReplaceIntegerPlaceHolder(sql, QueryObjects.QueryNumberPlaceHolder1, CStr(ageMinimum))
                End If

                If ageMaximum > 0 Then
                    ' replace the age Maximum in the statement
                    sql = Me.ReplaceIntegerPlaceHolder(sql, QueryObjects.QueryNumberPlaceHolder2, CStr(ageMaximum))
                End If

                ' Token 12 is used only by the constituentID filter.
                If Not String.IsNullOrEmpty(constituentID) Then
                    ' replace the constituentID in the statement
                    sql = Me.ReplaceStringPlaceHolder(sql, "#QUERYPLACEHOLDER12#", Me.GetLikeParameterValue(constituentID, exactMatch), Not exactMatch)
                End If

                ' The class year fills numeric placeholder 3, the last token that can remain in
                ' the text.
                If classOf > 0 Then
                    ' replace the class of in the statement
                    sql = Me.ReplaceIntegerPlaceHolder(sql, QueryObjects.QueryNumberPlaceHolder3, CStr(classOf))
                End If

                ' The connection and the command are both disposed when their Using blocks end,
                ' including when the query throws.
                Using cn As SqlConnection = Me.REContext.GetDatabaseConnection()

                    ' create the command
                    Using cm As SqlCommand = cn.CreateCommand()
                        cm.CommandType = CommandType.Text
                        cm.CommandText = sql
                        ' The timeout is 180 seconds, well above the .NET default of 30, allowing
                        ' wide LIKE searches time to finish.
                        cm.CommandTimeout = 180

                        'execute the query, populate the list of individuals, and enforce the limit
                        Me.PopulateListFromSql(Of IndividualInformation)(cn, cm, returnValue, limit, Function(reader As SqlDataReader)
                                                                                                         ' Each row is read strictly by ordinal, in the order
                                                                                                         ' the columns were added to selectFields.
                                                                                                         ' RE7RecordID is converted as a nullable Integer,
                                                                                                         ' while Age is converted as a plain Integer. Each
                                                                                                         ' field passes through ConvertDatabaseValue rather
                                                                                                         ' than a direct cast.
                                                                                                         Return New IndividualInformation With {
                                                                                                             .RE7RecordID = Me.ConvertDatabaseValue(Of Integer?)(reader.GetValue(0)),
                                                                                                             .Name = Me.ConvertDatabaseValue(Of String)(reader.GetValue(1)),
                                                                                                             .LastName = Me.ConvertDatabaseValue(Of String)(reader.GetValue(2)),
                                                                                                             .FirstName = Me.ConvertDatabaseValue(Of String)(reader.GetValue(3)),
                                                                                                             .ConstituentID = Me.ConvertDatabaseValue(Of String)(reader.GetValue(4)),
                                                                                                             .AddressBlock = Me.ConvertDatabaseValue(Of String)(reader.GetValue(5)),
                                                                                                             .City = Me.ConvertDatabaseValue(Of String)(reader.GetValue(6)),
                                                                                                             .State = Me.ConvertDatabaseValue(Of String)(reader.GetValue(7)),
                                                                                                             .PostCode = Me.ConvertDatabaseValue(Of String)(reader.GetValue(8)),
                                                                                                             .SpouseLastName = Me.ConvertDatabaseValue(Of String)(reader.GetValue(9)),
                                                                                                             .SpouseFirstName = Me.ConvertDatabaseValue(Of String)(reader.GetValue(10)),
                                                                                                             .SpouseName = Me.ConvertDatabaseValue(Of String)(reader.GetValue(11)),
                                                                                                             .Age = Me.ConvertDatabaseValue(Of Integer)(reader.GetValue(12)),
                                                                                                             .DateOfBirth = Me.ConvertDatabaseValue(Of String)(reader.GetValue(13)),
                                                                                                             .BusinessName = Me.ConvertDatabaseValue(Of String)(reader.GetValue(14)),
                                                                                                             .MiddleName = Me.ConvertDatabaseValue(Of String)(reader.GetValue(15)),
                                                                                                             .Suffix1 = Me.ConvertDatabaseValue(Of String)(reader.GetValue(16))
                                                                                                        }
                                                                                                     End Function)

                    End Using

                End Using
            End If

            ' The list is empty when there is no context, when view permission is lacking or when
            ' no row matches. Otherwise it holds no more rows than the adjusted limit.
            Return returnValue

        End Function

#End Region

    End Class
End Namespace
