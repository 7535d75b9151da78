' Searches constituent records and returns them as DTO.Constituent objects, choosing among four
' modes: favourites only, a saved query by id, a name search, or none at all. The select list and
' filters are assembled with QueryObjects and turned into SQL text. That SQL is cached under a
' per-mode key, except in saved-query mode, where it is rebuilt on every call. The SQL then runs
' on a fresh connection with the name terms bound as parameters. Each row is mapped by column
' position, so the order of the select fields and the reader ordinals must stay in step.
Imports Eltelix.PIA.RE7.BBInterfaces
Imports Eltelix.PIA.RE7.REQUEX

Partial Friend NotInheritable Class ConstituentRequest
    Inherits RequestBase

#Region " GetConstituents "

    ''' <summary>
    ''' Returns an empty list when there is no context, when the user cannot view constituents, when
    ''' no mode applies, or when the user cannot view the requested query. Otherwise it returns at
    ''' most limit rows as mapped by PopulateListFromSql.
    ''' </summary>
    Public Function GetConstituents(ByVal name As String, ByVal queryId As Integer, ByVal favoritesOnly As Boolean, ByVal limit As Integer) As List(Of DTO.Constituent)

        ' Negative arguments are rejected up front; zero is allowed for both and has a meaning.
        If limit < 0 Then
            Throw New ArgumentException("Invalid limit argument: " + limit.ToString)
        End If

        If queryId < 0 Then
            Throw New ArgumentException("Invalid queryId argument: " + queryId.ToString)
        End If

        ' A limit of 0 means "as many as allowed", and any value above MaxNumberOfRecords is
        ' clamped to it. For example, with a maximum of 100, both 0 and 500 become 100.
        If limit = 0 Or limit > MaxNumberOfRecords Then
            limit = MaxNumberOfRecords
        End If

        ' The list is created before any checks, so every early exit still returns an empty list
        ' rather than Nothing.
        Dim list As New List(Of DTO.Constituent)

        If Not REContext Is Nothing Then

            If REContext.Security.CanViewConstituents Then

                'set up the caching key
                Dim cacheKey As String = REContext.GetCacheKey + "GetConstituents;"
                ' favoritesOnly takes precedence: a positive queryId is ignored when
                ' favouritesOnly is set. A queryId of 0 means no saved query.
                Dim byQuery As Boolean = (Not favoritesOnly) AndAlso queryId > 0
                ' With no favourites flag, no query id and an empty name, nothing is searched and
                ' the empty list is returned.
                Dim doQuery As Boolean = byQuery OrElse favoritesOnly OrElse Not String.IsNullOrEmpty(name)

                If doQuery Then

                    Dim nameParts As String() = Nothing
                    ' A name search happens only when neither other mode applies, so a name passed
                    ' along with favoritesOnly or a query id is ignored.
                    Dim byName As Boolean = (Not favoritesOnly AndAlso Not byQuery AndAlso Not String.IsNullOrEmpty(name))
                    Dim byLastNameCommaFirstName As Boolean = False

                    'determine which query to use
                    If byName Then

                        ' Example: "('Smith','John')" loses its first two and last two characters,
                        ' giving "Smith','John", and the replace then yields "Smith, John". The
                        ' comma-pairing check below then picks this up.
                        If name.StartsWith("('") AndAlso name.EndsWith("')") AndAlso name.Contains("','") Then

                            'this is a multi-address identifier, convert it back into handleable string
                            name = name.Substring(2)
                            ' The test above guarantees at least six characters, so removing two
                            ' from each end cannot go negative.
                            name = name.Substring(0, name.Length - 2)
                            name = name.Replace("','", ", ")

                        End If

                        'split the string into an array, breaking on the first space only
                        nameParts = name.Split(New Char() {" "c}, 2)

                        'determine if this is a last name, first name pairing
                        If nameParts.Length = 2 AndAlso nameParts(0).EndsWith(",") Then

                            'this is a last name, first name pairing
                            'so remove the comma
                            nameParts(0) = nameParts(0).Substring(0, nameParts(0).Length - 1)

                            'turn on the flag
                            byLastNameCommaFirstName = True

                            'remove the leading space (if any) from the firstname
                            If nameParts(1).StartsWith(" ") Then
                                ' Only one leading space is removed. "Smith,  John" splits into
                                ' "Smith," and " John", which becomes "John".
                                nameParts(1) = nameParts(1).Substring(1)
                            End If

                        End If

                    End If   'If byName Then

                    ' Each mode gets its own cache key because each produces differently shaped
                    ' SQL. Name searches also append the part count (1 or 2), since one-term and
                    ' two-term SQL differ. The name text itself is never part of the key, because
                    ' it is bound as a parameter.
                    If favoritesOnly Then
                        cacheKey = cacheKey + "FavoritesOnly"
                    ElseIf byQuery Then
                        cacheKey = cacheKey + "ByQuery"
                    ElseIf byLastNameCommaFirstName Then
                        cacheKey = cacheKey + "ByLastNameCommaFirstName"
                    ElseIf byName Then
                        cacheKey = cacheKey + "ByName" + nameParts.Length.ToString
                    End If

                    'check the cache for a compiled sql statement
                    'if we're using a query, we're not going to cache the compiled one
                    'since the base query might change regularly
                    Dim sql As String = String.Empty
                    ' Saved-query SQL is never read from or written to the cache. Instead, doQuery
                    ' is re-evaluated against the user's right to view that query, and a denial
                    ' leaves the list empty.
                    If byQuery Then
                        doQuery = REContext.Security.CanViewQuery(queryId)
                    Else
                        sql = GetCachedSqlStatement(cacheKey)
                    End If

                    If doQuery Then

                        ' Build the query if we don't have it
                        If String.IsNullOrEmpty(sql) Then

                            ' The Using block disposes the query object once the SQL text has been
                            ' taken from it.
                            Using q As QueryObjects = New QueryObjects(REContext, CType(18, bbQueryTypes))

                                'load the starting query
                                If byQuery Then
                                    ' The saved query keeps its own filters. Its select list is
                                    ' cleared so that only the columns added below are returned,
                                    ' in the order the row mapper reads them.
                                    q.LoadById(queryId)

                                    'remove all currently selected fields
                                    q.SqlStmt.SelectFields.Clear()

                                End If

                                ' The order of these Add calls defines result ordinals 0 to 14.
                                ' The reader below reads by position, so inserting or reordering a
                                ' field shifts every later ordinal.
                                Dim selectFields As CSelectFields = q.SqlStmt.SelectFields

                                With selectFields

                                    .Add(ConstituentQueryFields.RecordID, "", "")       'id
                                    .Add(ConstituentQueryFields.Name, "", "")       'name
                                    .Add(ConstituentQueryFields.LastName, "", "")       'key name

                                    ' When relationships are hidden, RecordID is added a second
                                    ' time as a filler. This keeps the columns after it at the
                                    ' same ordinals, and column 3 is then never read.
                                    If REContext.Security.CanViewRelationships_Individuals Then
                                        .Add(ConstituentQueryFields.SpouseName, "", "")  'primary constituent's name
                                    Else
                                        .Add(ConstituentQueryFields.RecordID, "", "")
                                    End If

                                    .Add(ConstituentQueryFields.Position, "", "")     'position
                                    .Add(ConstituentQueryFields.Business, "", "")     'business
                                    .Add(ConstituentQueryFields.PreferredAddress_AddressLines, "", "")
                                    .Add(ConstituentQueryFields.PreferredAddress_City, "", "")
                                    .Add(ConstituentQueryFields.PreferredAddress_State, "", "")
                                    .Add(ConstituentQueryFields.PreferredAddress_Zip, "", "")
                                    .Add(ConstituentQueryFields.PreferredAddress_NZCity, "", "")
                                    .Add(ConstituentQueryFields.PreferredAddress_NZSuburb, "", "")
                                    .Add(ConstituentQueryFields.PreferredAddress_Country, "", "")
                                    .Add(ConstituentQueryFields.IsFavorite, "", "")    'is favorite
                                    .Add(ConstituentQueryFields.KeyIndicator, "", "")       'key indicator
                                End With

                                ' Only this local reference to the select-field collection is
                                ' released; the later filter code reaches the statement again
                                ' through q.SqlStmt.
                                ReleaseComObject(selectFields)

                                'Set filterfield
                                If favoritesOnly Then
                                    ' Favourites are matched on the value -1, the same value the
                                    ' row mapper treats as a favourite.
                                    q.SqlStmt.FilterFields.Add(ConstituentQueryFields.IsFavorite, CType(1, bbSQLOperators), CType(0, ESQLCompare), False, False, New Object() {-1})
                                ElseIf byName Then

                                    Dim header As IBBQueryHeader = q.QueryHeader
                                    ' Deceased and inactive constituents are excluded only in
                                    ' name-search mode; saved-query and favourites modes leave the
                                    ' header untouched.
                                    header.DeceasedConstituents = False
                                    header.InactiveConstituents = False

                                    ' A single term uses the same placeholder in all three
                                    ' filters, so one word is checked against last name, first
                                    ' name and organization name.
                                    If nameParts.Length = 1 Then
                                        q.SqlStmt.FilterFields.Add(ConstituentQueryFields.LastName, CType(11, bbSQLOperators), CType(0, ESQLCompare), False, False, New Object() {"#QUERYPLACEHOLDER1#"})
                                        q.SqlStmt.FilterFields.Add(ConstituentQueryFields.FirstName, CType(11, bbSQLOperators), CType(2, ESQLCompare), False, False, New Object() {"#QUERYPLACEHOLDER1#"})
                                        q.SqlStmt.FilterFields.Add(ConstituentQueryFields.OrganizationName, CType(11, bbSQLOperators), CType(2, ESQLCompare), False, False, New Object() {"#QUERYPLACEHOLDER1#"})
                                    ElseIf byLastNameCommaFirstName Then
                                        ' For "Last, First" the first term goes to last name and
                                        ' the second to first name, paired with key indicator "I".
                                        ' The first term alone is also tried against organization
                                        ' name with key indicator "O".
                                        q.SqlStmt.FilterFields.Add(ConstituentQueryFields.LastName, CType(11, bbSQLOperators), CType(0, ESQLCompare), True, False, New Object() {"#QUERYPLACEHOLDER1#"})
                                        q.SqlStmt.FilterFields.Add(ConstituentQueryFields.FirstName, CType(11, bbSQLOperators), CType(1, ESQLCompare), False, False, New Object() {"#QUERYPLACEHOLDER2#"})
                                        q.SqlStmt.FilterFields.Add(ConstituentQueryFields.KeyIndicator, CType(1, bbSQLOperators), CType(1, ESQLCompare), False, True, New Object() {"I"})
                                        q.SqlStmt.FilterFields.Add(ConstituentQueryFields.OrganizationName, CType(11, bbSQLOperators), CType(2, ESQLCompare), True, False, New Object() {"#QUERYPLACEHOLDER1#"})
                                        q.SqlStmt.FilterFields.Add(ConstituentQueryFields.KeyIndicator, CType(1, bbSQLOperators), CType(1, ESQLCompare), False, True, New Object() {"O"})
                                    Else
                                        ' For "First Last" both orders are tried with key
                                        ' indicator "I": first then last, and last then first.
                                        ' Only the first word is tried against organization name,
                                        ' with key indicator "O".
                                        q.SqlStmt.FilterFields.Add(ConstituentQueryFields.FirstName, CType(11, bbSQLOperators), CType(0, ESQLCompare), True, False, New Object() {"#QUERYPLACEHOLDER1#"})
                                        q.SqlStmt.FilterFields.Add(ConstituentQueryFields.LastName, CType(11, bbSQLOperators), CType(1, ESQLCompare), False, False, New Object() {"#QUERYPLACEHOLDER2#"})
                                        q.SqlStmt.FilterFields.Add(ConstituentQueryFields.KeyIndicator, CType(1, bbSQLOperators), CType(1, ESQLCompare), False, True, New Object() {"I"})
                                        q.SqlStmt.FilterFields.Add(ConstituentQueryFields.LastName, CType(11, bbSQLOperators), CType(2, ESQLCompare), True, False, New Object() {"#QUERYPLACEHOLDER1#"})
                                        q.SqlStmt.FilterFields.Add(ConstituentQueryFields.FirstName, CType(11, bbSQLOperators), CType(1, ESQLCompare), False, False, New Object() {"#QUERYPLACEHOLDER2#"})
                                        q.SqlStmt.FilterFields.Add(ConstituentQueryFields.KeyIndicator, CType(1, bbSQLOperators), CType(1, ESQLCompare), False, True, New Object() {"I"})
                                        q.SqlStmt.FilterFields.Add(ConstituentQueryFields.OrganizationName, CType(11, bbSQLOperators), CType(2, ESQLCompare), True, False, New Object() {"#QUERYPLACEHOLDER1#"})
                                        q.SqlStmt.FilterFields.Add(ConstituentQueryFields.KeyIndicator, CType(1, bbSQLOperators), CType(1, ESQLCompare), False, True, New Object() {"O"})
                                    End If

                                End If

                                'do not check if user can view constituent, because a constituent
                                'is always searched by keyname and should, therefore, always
                                'be returned (better error checking)
                                q.CheckUserCanViewConstituent = False

                                ' The SQL is produced after CheckUserCanViewConstituent is set, so
                                ' that setting is part of the generated text.
                                sql = q.GetSql

                            End Using

                            If byName Then
                                ' This turns the placeholder strings from GetSql into the
                                ' parameter names bound below, so the cached text never contains
                                ' the searched name.
                                sql = QueryObjects.ReplaceStringPlaceHolders(sql, "@NAME0", "@NAME1", True)
                            End If

                            ' cache the sql statement
                            If Not byQuery Then
                                ' This runs in favourites and name modes; saved-query SQL is
                                ' rebuilt on every call.
                                CacheSqlStatement(cacheKey, sql)
                            End If

                        End If  '  If String.IsNullOrEmpty(sql) Then

                        Using connection As SqlClient.SqlConnection = REContext.GetDatabaseConnection

                            Using cmd As SqlClient.SqlCommand = connection.CreateCommand

                                cmd.CommandType = CommandType.Text
                                cmd.CommandText = sql
                                ' Commands time out after 60 seconds.
                                cmd.CommandTimeout = 60

                                If byName Then
                                    ' Each term is sent with a trailing %, so "Smi" is bound as
                                    ' "Smi%". @NAME1 is bound only for two-part names, since the
                                    ' one-term SQL uses only the first placeholder.
                                    cmd.Parameters.AddWithValue("@NAME0", nameParts(0) + "%")
                                    If nameParts.Length > 1 Then
                                        cmd.Parameters.AddWithValue("@NAME1", nameParts(1) + "%")
                                    End If
                                End If

                                ' The lambda maps one row to a DTO; connection handling and the
                                ' row limit are left to PopulateListFromSql.
                                PopulateListFromSql(connection, cmd, list, limit,
                                   Function(reader As SqlClient.SqlDataReader) As DTO.Constituent
                                       ' Ordinals 6 to 12 are the seven columns added after
                                       ' Business, passed on to the address builder.
                                       Dim addrLine1 As String = ConvertDatabaseValue(Of String)(reader.GetValue(6))
                                       Dim addrLine2 As String = ConvertDatabaseValue(Of String)(reader.GetValue(7))
                                       Dim city As String = ConvertDatabaseValue(Of String)(reader.GetValue(8))
                                       Dim state As String = ConvertDatabaseValue(Of String)(reader.GetValue(9))
                                       Dim postalCode As String = ConvertDatabaseValue(Of String)(reader.GetValue(10))
                                       Dim country As String = ConvertDatabaseValue(Of String)(reader.GetValue(11))
                                       Dim countryCodeTableEntryID As String = ConvertDatabaseValue(Of String)(reader.GetValue(12))

                                       'put together the address
                                       Dim address As String = CType(CommonCode, IBBCommonCode2).BuildFullAddressNew(addrLine1, addrLine2, city, state, 0, GetTableEntryID(countryCodeTableEntryID, CType(5, ECodeTableNumbers)), country, postalCode)
                                       If Not String.IsNullOrEmpty(address) Then
                                           ' Line breaks in the built address become two spaces,
                                           ' so the address stays on one line.
                                           address = address.Replace(vbCrLf, "  ")
                                       End If

                                       Dim constituent As New DTO.Constituent With {
                                           .Name = ConvertDatabaseValue(Of String)(reader.GetValue(1)),
                                           .KeyName = ConvertDatabaseValue(Of String)(reader.GetValue(2)),
                                           .Position = ConvertDatabaseValue(Of String)(reader.GetValue(4)),
                                           .Business = ConvertDatabaseValue(Of String)(reader.GetValue(5)),
                                           .Address = address,
                                           .IsFavorite = ConvertDatabaseValue(Of System.Nullable(Of Integer))(reader.GetValue(13)) = -1
                                       }

                                       'the key indicator tells whether the returned id belongs to
                                       'an individual or to an organization
                                       Dim profileId As Integer = ConvertDatabaseValue(Of Integer)(reader.GetValue(0))
                                       ' Ordinal 14 is the key indicator. The value cast from 2
                                       ' puts the id into IndividualID; any other value is handled
                                       ' as an organization.
                                       If GetKeyIndicator(ConvertDatabaseValue(Of String)(reader.GetValue(14))) = CType(2, bbKeyIndicator) Then
                                           constituent.IndividualID = profileId
                                       Else
                                           constituent.OrganizationID = profileId
                                           ' Organization rows copy Name over the KeyName read
                                           ' from column 2.
                                           constituent.KeyName = constituent.Name
                                       End If

                                       ' Column 3 is read only under the same permission that
                                       ' selected the spouse name. Otherwise it holds the repeated
                                       ' record id, and RelationName stays unset.
                                       If REContext.Security.CanViewRelationships_Individuals Then
                                           constituent.RelationName = ConvertDatabaseValue(Of String)(reader.GetValue(3))
                                       End If

                                       Return constituent

                                   End Function)

                            End Using

                        End Using

                    End If  '  If doQuery Then

                End If  ' If doQuery Then

            End If

        End If

        ' Callers always receive a list, possibly empty, and never Nothing.
        Return list

    End Function

#End Region

End Class
