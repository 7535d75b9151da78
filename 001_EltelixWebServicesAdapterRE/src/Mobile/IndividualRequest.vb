' Reads individual constituent records and maps each result row into detail, profile, relationship
' or search objects. Each public method follows one path. It clamps the limit and checks REContext
' permissions. It then looks up SQL text by a key made from REContext.GetCacheKey(), the method
' name and a filter-shape suffix. On a miss it builds the statement through QueryObjects from
' numbered select and filter fields, swaps placeholders for named parameters and caches it.
' PopulateListFromSql then maps each row by column position, so the order of sels.add calls fixes
' every ordinal, and field 349 stands in for columns a permission hides.
Imports Eltelix.PIA.RE7
Imports Eltelix.PIA.RE7.BBInterfaces
Imports Eltelix.WebServices.Adapter.Common
Imports Eltelix.WebServices.DTO
Imports Eltelix.WebServices.DTO.RE
Imports Eltelix.WebServices.DTO.RE.Mobile

Namespace Mobile

    ''' <summary>
    ''' The class holds only one constant of its own. Every method works through REContext, the SQL
    ''' cache helpers and PopulateListFromSql, so calls on one instance share only that context and
    ''' that cache.
    ''' </summary>
    Friend NotInheritable Class IndividualRequest
        Inherits ConstituentRequest

        ''' <summary>
        ''' This name is used twice for each statement. ReplaceIntegerPlaceHolder(s) writes it into
        ''' the generated SQL, and AddWithValue binds the value under it. Both uses must carry the
        ''' same text, or a cached statement names a parameter the command never supplies.
        ''' </summary>
        Friend Const IndividualIdSqlParameter As String = "@INDIVIDUALID"

#Region "Constructor"
        Public Sub New(ByVal credentials As ContextCredentials)
            MyBase.New(credentials)
        End Sub

#End Region

        Public Function GetIndividualDetails(ByVal individualId As Integer, ByVal favoritesOnly As Boolean, ByVal limit As Integer) As List(Of IndividualDetails)
            ' Zero means no limit, and any value above MaxNumberOfRecords is capped, so both 0 and
            ' an oversized limit become MaxNumberOfRecords. Or evaluates both sides, and nothing
            ' here depends on short-circuiting.
            If limit = 0 Or limit > MaxNumberOfRecords Then
                limit = MaxNumberOfRecords
            End If

            Dim result As New List(Of IndividualDetails)
            If REContext IsNot Nothing Then
                ' Without CanViewConstituents no query runs and result stays empty, but the
                ' not-found check further down still applies to that empty list.
                Dim userCanViewConstituents = True
                If Not REContext.Security.CanViewConstituents Then
                    userCanViewConstituents = False
                End If

                ' Check the SQL cache
                If userCanViewConstituents Then
                    ' The key joins the context key, the method name and a suffix for the filter
                    ' shape, because each shape yields different SQL. The shapes are the
                    ' favourites filter, the ID placeholder, or no filter under the bare key.
                    Dim cacheKey As String = REContext.GetCacheKey() & "GetIndividualDetails;"
                    ' favoritesOnly wins over an ID. With favoritesOnly True, individualId is
                    ' ignored for filtering and no parameter is bound, so the cached favourites
                    ' statement never expects @INDIVIDUALID.
                    Dim hasParameter As Boolean = Not favoritesOnly AndAlso individualId > 0

                    If favoritesOnly Then
                        cacheKey &= "FavoritesOnly"
                    ElseIf hasParameter Then
                        cacheKey &= "ByIndividualId"
                    End If

                    ' A missing or empty entry means this shape has not been built yet. Only then
                    ' is the statement composed and stored, so repeat calls with the same shape
                    ' skip all COM query work.
                    Dim strSql As String = GetCachedSqlStatement(cacheKey)
                    If String.IsNullOrEmpty(strSql) Then

                        ' QueryObjects wraps the query for constituent records. The Using block
                        ' disposes it once GetSql has produced the text, so only the string
                        ' survives this block.
                        Using qry As New QueryObjects(REContext, bbQueryTypes.bbQTConstituent)

                            ' Ordinals read back by the private GetIndividualDetails: 0–5 come
                            ' from the six general fields, 6–7 from organization, 8–9 from school
                            ' and 10–12 from spouse, 13 columns in all. Adding, removing or
                            ' reordering a field here shifts every later ordinal and must be
                            ' mirrored in that mapper.
                            Dim sels As REQUEX.CSelectFields = qry.SqlStmt.SelectFields

                            ' General info columns
                            sels.add(349)
                            sels.add(597)
                            sels.add(690)
                            sels.add(370)
                            sels.add(752)
                            sels.add(880)

                            'Employer Business (related organization)
                            If REContext.Security.CanViewRelationships_Organizations Then
                                sels.add(90697)
                                sels.add(90696)
                            Else
                                ' These are filler columns. Two copies of field 349 hold positions
                                ' 6 and 7, so the school and spouse columns keep ordinals 8–12.
                                ' The mapper checks the same permission and never reads these two.
                                sels.add(349)
                                sels.add(349)
                            End If

                            'School
                            If REContext.Security.CanViewRelationships_Education Then
                                sels.add(90604)
                                sels.add(101141)
                            Else
                                ' Same padding for positions 8 and 9 when education relationships
                                ' are hidden; School and ClassOf are then left unset by the
                                ' mapper.
                                sels.add(349)
                                sels.add(349)
                            End If

                            'Spouse (related individual)
                            If REContext.Security.CanViewRelationships_Individuals Then
                                sels.add(89939)
                                sels.add(89902)
                                sels.add(131001)
                            Else
                                ' Three fillers keep the column count at 13 without
                                ' individual-relationship permission; the mapper then leaves
                                ' Spouse unset.
                                sels.add(349)
                                sels.add(349)
                                sels.add(349)
                            End If

                            ' The select collection is released as soon as its columns are added.
                            ' Later steps reach the statement again through qry.SqlStmt rather
                            ' than through this reference.
                            ReleaseComObject(sels)

                            If favoritesOnly Then
                                Dim fltCol As REQUEX.CFilterFields = qry.SqlStmt.FilterFields
                                ' The favourites filter compares field 130950 with bbYES as an
                                ' integer. It needs no parameter, so this shape's SQL is complete
                                ' as generated.
                                fltCol.add(130950, bbSQLOperators.SQLEQUALS, , , , CInt(bbTF.bbYES))

                            ElseIf hasParameter Then
                                Dim filters As REQUEX.CFilterFields = qry.SqlStmt.FilterFields
                                ' The ID filter uses QueryNumberPlaceHolder1 rather than a
                                ' literal, so one cached statement serves every individualId. The
                                ' placeholder is renamed to @INDIVIDUALID after GetSql.
                                filters.add(349, bbSQLOperators.SQLEQUALS, , , , QueryObjects.QueryNumberPlaceHolder1)
                            End If

                            ' GetSql runs inside the Using so the text is taken before the query
                            ' object is disposed.
                            strSql = qry.GetSql()

                        End Using

                        If hasParameter Then
                            ' Only the ID shape carries a placeholder to rename; the favourites
                            ' and unfiltered shapes are cached exactly as generated.
                            strSql = QueryObjects.ReplaceIntegerPlaceHolder(strSql, IndividualIdSqlParameter)
                        End If

                        ' The statement is stored under the shape-specific key, so the next call
                        ' with the same shape goes straight to execution.
                        CacheSqlStatement(cacheKey, strSql)
                    End If

                    ' now execute the SQL statement
                    Using cn As SqlClient.SqlConnection = REContext.GetDatabaseConnection()
                        ' The binding below must mirror hasParameter exactly, since that same flag
                        ' picked the cache key and therefore the cached SQL.
                        Using cmd As SqlClient.SqlCommand = cn.CreateCommand
                            cmd.CommandType = Data.CommandType.Text
                            cmd.CommandText = strSql
                            If hasParameter Then
                                ' Bound under the same name the placeholder was replaced with.
                                ' hasParameter decided both the key suffix and this binding, so
                                ' the cached text and its parameters always agree in this method.
                                cmd.Parameters.AddWithValue(IndividualIdSqlParameter, individualId)
                            End If

                            ' Fills result with at most limit rows, handing each reader row to the
                            ' private GetIndividualDetails overload.
                            PopulateListFromSql(cn, cmd, result, limit, AddressOf GetIndividualDetails)
                        End Using
                    End Using
                End If

                ' A requested ID with no rows throws RecordNotFoundException. This also fires when
                ' favoritesOnly is True with a positive individualId and no favourites come back,
                ' and when CanViewConstituents is False, because result is then empty. With
                ' individualId 0 an empty list is returned instead.
                If individualId > 0 AndAlso result.Count = 0 Then
                    Throw New RecordNotFoundException
                End If
            End If

            ' When REContext is Nothing the method returns an empty list without any permission or
            ' not-found check.
            Return result
        End Function

        ''' <summary>
        ''' Returns profile rows with name parts, spouse, organization, favourite flag, two
        ''' addresses and whether email and phone entries exist. Unlike GetIndividualDetails, it
        ''' first rejects a negative limit or individualId with ArgumentException.
        ''' </summary>
        Public Function GetIndividualProfile(ByVal individualId As Integer, ByVal favoritesOnly As Boolean, ByVal limit As Integer) As List(Of IndividualProfile)
            If limit < 0 Then Throw New ArgumentException("Invalid Limit argument: " & limit.ToString())
            If individualId < 0 Then Throw New ArgumentException("Invalid individualId argument: " & individualId.ToString())

            If limit = 0 Or limit > MaxNumberOfRecords Then
                limit = MaxNumberOfRecords
            End If

            Dim result As New List(Of IndividualProfile)
            If REContext IsNot Nothing Then
                Dim userCanViewConstituents = True
                If Not REContext.Security.CanViewConstituents Then
                    userCanViewConstituents = False
                End If

                If userCanViewConstituents Then
                    ' The connection is obtained before the cache lookup and held while SQL is
                    ' built, so it is disposed only after all rows, including the per-row email
                    ' and phone calls, are done.
                    Using cn As SqlClient.SqlConnection = REContext.GetDatabaseConnection()
                        ' check the SQL cache
                        Dim cacheKey As String = REContext.GetCacheKey() & "GetIndividualProfile;"
                        ' Same shape rule as GetIndividualDetails. The "GetIndividualProfile;"
                        ' part of the key keeps this method's statements apart from the details
                        ' statements of identical shape.
                        Dim hasParameter As Boolean = Not favoritesOnly AndAlso individualId > 0

                        If favoritesOnly Then
                            cacheKey &= "FavoritesOnly"
                        ElseIf hasParameter Then
                            cacheKey &= "ByIndividualId"
                        End If
                        Dim strSql As String = GetCachedSqlStatement(cacheKey)
                        If String.IsNullOrEmpty(strSql) Then
                            Using qry As New QueryObjects(REContext, bbQueryTypes.bbQTConstituent)

                                ' Layout read by the row lambda: 0–5 general, 6 spouse, 7–8
                                ' organization, 9 favourite, 10–17 preferred address and 18–25
                                ' alternate address. That makes 26 columns whatever the
                                ' permissions, because each hidden block is replaced by the same
                                ' number of fillers.
                                Dim sels As REQUEX.CSelectFields = qry.SqlStmt.SelectFields

                                ' GENERAL INFO
                                sels.add(349)
                                sels.add(424)
                                sels.add(423)
                                sels.add(422)
                                sels.add(886)
                                sels.add(887)
                                'Spouse
                                If REContext.Security.CanViewRelationships_Individuals Then
                                    sels.add(89902)
                                Else
                                    ' Filler at position 6 when individual relationships are
                                    ' hidden; the lambda then leaves SpouseName unset.
                                    sels.add(349)
                                End If

                                'Organization
                                If REContext.Security.CanViewRelationships_Organizations Then
                                    sels.add(90697)
                                    sels.add(90696)
                                Else
                                    ' Fillers at 7 and 8 keep the favourite field at position 9
                                    ' when organization relationships are hidden.
                                    sels.add(349)
                                    sels.add(349)
                                End If
                                'Favorite
                                sels.add(130950)

                                'ADDRESS
                                If REContext.Security.CanViewConstituentAddresses Then
                                    'PREFERRED ADDRESS
                                    sels.add(482)
                                    sels.add(486)
                                    sels.add(791)
                                    sels.add(484)
                                    sels.add(96638)
                                    sels.add(13535)
                                    sels.add(13529)
                                    sels.add(698)

                                    'ALT ADDRESS
                                    sels.add(90712)
                                    sels.add(90714)
                                    sels.add(90725)
                                    sels.add(90730)
                                    sels.add(98882)
                                    sels.add(90726)
                                    sels.add(90716)
                                    sels.add(90711)
                                Else
                                    ' Sixteen copies of field 349 stand in for both address
                                    ' blocks, so the column count stays 26. The lambda skips
                                    ' ordinals 10–25 under the same permission test and leaves
                                    ' both addresses Nothing.
                                    sels.add(349)
                                    sels.add(349)
                                    sels.add(349)
                                    sels.add(349)
                                    sels.add(349)
                                    sels.add(349)
                                    sels.add(349)
                                    sels.add(349)
                                    sels.add(349)
                                    sels.add(349)
                                    sels.add(349)
                                    sels.add(349)
                                    sels.add(349)
                                    sels.add(349)
                                    sels.add(349)
                                    sels.add(349)
                                End If
                                ReleaseComObject(sels)

                                If favoritesOnly Then
                                    Dim fltCol As REQUEX.CFilterFields = qry.SqlStmt.FilterFields
                                    fltCol.add(130950, bbSQLOperators.SQLEQUALS, , , , CInt(bbTF.bbYES))
                                ElseIf hasParameter Then
                                    Dim filters As REQUEX.CFilterFields = qry.SqlStmt.FilterFields
                                    ' The ID placeholder is renamed to @INDIVIDUALID below, just
                                    ' as in GetIndividualDetails, so the binding after the cache
                                    ' step finds it.
                                    filters.add(349, bbSQLOperators.SQLEQUALS, , , , QueryObjects.QueryNumberPlaceHolder1)
                                End If
                                strSql = qry.GetSql()
                            End Using

                            If hasParameter Then
                                strSql = QueryObjects.ReplaceIntegerPlaceHolder(strSql, IndividualIdSqlParameter)
                            End If
                            CacheSqlStatement(cacheKey, strSql)
                        End If
                        Using cmd As SqlClient.SqlCommand = cn.CreateCommand
                            cmd.CommandType = Data.CommandType.Text
                            cmd.CommandText = strSql
                            If hasParameter Then
                                cmd.Parameters.AddWithValue(IndividualIdSqlParameter, individualId)
                            End If
                            ' Each row becomes one IndividualProfile. Column 0 must not be NULL,
                            ' because constituentId.Value near the end of this lambda throws
                            ' InvalidOperationException on an empty Integer?.
                            PopulateListFromSql(cn, cmd, result, limit, Function(reader As SqlClient.SqlDataReader) As IndividualProfile
                                                                            Dim constituentId As Integer? = ConvertDatabaseValue(Of Integer?)(reader.GetValue(0))
                                                                            ' Suffix joins columns 4 and 5 by plain
                                                                            ' concatenation with no separator: "X" and "Y" give
                                                                            ' "XY". A NULL that converts to Nothing adds
                                                                            ' nothing, since & treats Nothing as an empty
                                                                            ' string.
                                                                            Dim item As New IndividualProfile With {
                                                                                                                    .IndividualID = constituentId,
                                                                                                                    .FirstName = ConvertDatabaseValue(Of String)(reader.GetValue(1)),
                                                                                                                    .MiddleInitial = ConvertDatabaseValue(Of String)(reader.GetValue(2)),
                                                                                                                    .LastName = ConvertDatabaseValue(Of String)(reader.GetValue(3)),
                                                                                                                    .Suffix = ConvertDatabaseValue(Of String)(reader.GetValue(4)) & ConvertDatabaseValue(Of String)(reader.GetValue(5))
                                                                                                                }
                                                                            ' This is a lifted comparison. A NULL favourite
                                                                            ' column gives IsFavorite = Nothing rather than
                                                                            ' False; a value equal to bbYES gives True and any
                                                                            ' other value gives False.
                                                                            Dim favorite As Boolean? = ConvertDatabaseValue(Of Integer?)(reader.GetValue(9)) = bbTF.bbYES
                                                                            With item
                                                                                .IsFavorite = favorite
                                                                                ' These permission checks repeat the ones used when
                                                                                ' the SQL was built, so filler copies of field 349
                                                                                ' are never read into SpouseName, Position or
                                                                                ' Business.
                                                                                If REContext.Security.CanViewRelationships_Individuals Then
                                                                                    .SpouseName = ConvertDatabaseValue(Of String)(reader.GetValue(6))
                                                                                End If

                                                                                If REContext.Security.CanViewRelationships_Organizations Then
                                                                                    .Position = ConvertDatabaseValue(Of String)(reader.GetValue(7))
                                                                                    .Business = ConvertDatabaseValue(Of String)(reader.GetValue(8))
                                                                                End If

                                                                                If REContext.Security.CanViewConstituentAddresses Then
                                                                                    Dim adtype As String = ConvertDatabaseValue(Of String)(reader.GetValue(17))
                                                                                    Dim adline1 As String = ConvertDatabaseValue(Of String)(reader.GetValue(10))
                                                                                    Dim adcity As String = ConvertDatabaseValue(Of String)(reader.GetValue(11))
                                                                                    Dim adstate As String = ConvertDatabaseValue(Of String)(reader.GetValue(12))
                                                                                    Dim adzip As String = ConvertDatabaseValue(Of String)(reader.GetValue(13))
                                                                                    Dim adcountry As String = ConvertDatabaseValue(Of String)(reader.GetValue(14))
                                                                                    Dim adfullcountry As String = ConvertDatabaseValue(Of String)(reader.GetValue(15))
                                                                                    Dim adCity2 As String = ConvertDatabaseValue(Of String)(reader.GetValue(16))
                                                                                    ' The preferred address comes from ordinals 10–17,
                                                                                    ' with 17 holding the type. FullAddress is produced
                                                                                    ' by BuildFullAddressNew on IBBCommonCode2, given
                                                                                    ' the separate parts plus a table entry ID that
                                                                                    ' GetTableEntryID resolves for column 16 in the
                                                                                    ' country lookup table.
                                                                                    .PreferredAddress = New DTO.Address()
                                                                                    .PreferredAddress.Address = adline1
                                                                                    .PreferredAddress.City = adcity
                                                                                    .PreferredAddress.State = adstate
                                                                                    .PreferredAddress.Zip = adzip
                                                                                    .PreferredAddress.FullAddress = DirectCast(CommonCode, IBBCommonCode2).BuildFullAddressNew(adline1, adcity, adstate, adzip, 0, GetTableEntryID(adCity2, ECodeTableNumbers.TABLE_LOOKUP_COUNTRY), adfullcountry, adcountry)
                                                                                    .PreferredAddress.Type = adtype

                                                                                    ' The same locals are reused for the alternate
                                                                                    ' address at ordinals 18–25, the preferred layout
                                                                                    ' shifted by eight, with 25 holding the type.
                                                                                    adtype = ConvertDatabaseValue(Of String)(reader.GetValue(25))
                                                                                    adline1 = ConvertDatabaseValue(Of String)(reader.GetValue(18))
                                                                                    adcity = ConvertDatabaseValue(Of String)(reader.GetValue(19))
                                                                                    adstate = ConvertDatabaseValue(Of String)(reader.GetValue(20))
                                                                                    adzip = ConvertDatabaseValue(Of String)(reader.GetValue(21))
                                                                                    adcountry = ConvertDatabaseValue(Of String)(reader.GetValue(22))
                                                                                    adfullcountry = ConvertDatabaseValue(Of String)(reader.GetValue(23))
                                                                                    adCity2 = ConvertDatabaseValue(Of String)(reader.GetValue(24))
                                                                                    .AlternateAddress = New DTO.Address()
                                                                                    .AlternateAddress.Address = adline1
                                                                                    .AlternateAddress.City = adcity
                                                                                    .AlternateAddress.State = adstate
                                                                                    .AlternateAddress.Zip = adzip
                                                                                    .AlternateAddress.FullAddress = DirectCast(CommonCode, IBBCommonCode2).BuildFullAddressNew(adline1, adcity, adstate, adzip, 0, GetTableEntryID(adCity2, ECodeTableNumbers.TABLE_LOOKUP_COUNTRY), adfullcountry, adcountry)
                                                                                    .AlternateAddress.Type = adtype
                                                                                End If
                                                                                ' Two extra calls run for every row, one for email
                                                                                ' addresses and one for phone numbers; only whether
                                                                                ' each returns anything is kept. With 50 rows that
                                                                                ' means 100 further calls, all while this reader is
                                                                                ' open.
                                                                                .HasValidEmail = GetConstituentEmailAddresses(constituentId.Value, False, 1, False).Count > 0
                                                                                .HasValidPhone = GetConstituentPhoneNumbers(constituentId.Value, False, 1, False).Count > 0
                                                                            End With
                                                                            Return item
                                                                        End Function)
                        End Using
                    End Using
                End If

                ' Same not-found rule as GetIndividualDetails: a positive individualId that yields
                ' no rows throws, whichever filter shape was used.
                If individualId > 0 AndAlso result.Count = 0 Then
                    Throw New RecordNotFoundException
                End If
            End If

            Return result
        End Function

        ''' <summary>
        ''' Lists individuals related to individualId, or one relationship when relationshipId is
        ''' also given, each enriched with business and alumni data by per-row helper queries.
        ''' Missing REContext or permissions return an empty list, and this method raises no
        ''' not-found exception.
        ''' </summary>
        Public Function GetIndividualRelationshipDetails(ByVal individualId As Integer, ByVal relationshipId As Integer, ByVal favoritesOnly As Boolean, ByVal limit As Integer) As List(Of IndividualDetails)

            ' OrElse short-circuits here; the result equals the Or form used in the other methods.
            If limit = 0 OrElse limit > MaxNumberOfRecords Then
                limit = MaxNumberOfRecords
            End If

            Dim result As New List(Of IndividualDetails)

            ' AndAlso stops at the first False, so REContext.Security is read only when REContext
            ' exists. Both constituent and individual-relationship rights are required.
            If REContext IsNot Nothing AndAlso REContext.Security.CanViewConstituents AndAlso REContext.Security.CanViewRelationships_Individuals Then
                ' Check the SQL cache
                Dim cacheKey As String = REContext.GetCacheKey() & "GetIndividualRelationshipDetails;"
                ' Both IDs must be positive for the parameterised shape. With individualId 42 and
                ' relationshipId 0, hasParameter is False, so the unfiltered statement under the
                ' bare key runs and no parameter is bound.
                Dim hasParameter As Boolean = Not favoritesOnly AndAlso individualId > 0 AndAlso relationshipId > 0
                If favoritesOnly Then
                    cacheKey &= "FavoritesOnly"
                ElseIf hasParameter Then
                    cacheKey &= "ByIndividualId"
                End If

                Dim strSql As String = GetCachedSqlStatement(cacheKey)
                If String.IsNullOrEmpty(strSql) Then
                    Using qry As New QueryObjects(REContext, bbQueryTypes.bbQTConstituent)
                        ' Layout: column 0 comes from field 14490, the same field the second ID
                        ' filter compares, and becomes IndividualID. Columns 1–3 become Name,
                        ' Addressee and Nickname, column 4 is birth date text formatted below, and
                        ' column 5 is Age.
                        Dim sels As REQUEX.CSelectFields = qry.SqlStmt.SelectFields

                        ' BASIC INFO
                        sels.add(14490)
                        sels.add(4068)
                        sels.add(4102)
                        sels.add(4075)
                        sels.add(4079)
                        sels.add(4078)

                        ReleaseComObject(sels)

                        If favoritesOnly Then
                            Dim fltCol As REQUEX.CFilterFields = qry.SqlStmt.FilterFields
                            fltCol.add(130950, bbSQLOperators.SQLEQUALS, , , , BBInterfaces.bbTF.bbYES)
                        ElseIf hasParameter Then

                            Dim filters As REQUEX.CFilterFields = qry.SqlStmt.FilterFields
                            ' Field 349 is compared with placeholder 1 and field 14490 with
                            ' placeholder 2. ReplaceIntegerPlaceHolders then names them
                            ' @INDIVIDUALID and RelationshipIdSqlParameter in that order, so
                            ' swapping the two filters would swap the bound values.
                            filters.add(349, bbSQLOperators.SQLEQUALS, , , , QueryObjects.QueryNumberPlaceHolder1)
                            filters.add(14490, bbSQLOperators.SQLEQUALS, , , , QueryObjects.QueryNumberPlaceHolder2)
                        End If

                        strSql = qry.GetSql()
                    End Using

                    If hasParameter Then
                        strSql = QueryObjects.ReplaceIntegerPlaceHolders(strSql, IndividualIdSqlParameter, RelationshipIdSqlParameter)
                    End If

                    CacheSqlStatement(cacheKey, strSql)
                End If

                ' now execute the SQL statement
                Using cn As SqlClient.SqlConnection = REContext.GetDatabaseConnection()
                    Using cmd As SqlClient.SqlCommand = cn.CreateCommand
                        cmd.CommandType = Data.CommandType.Text
                        cmd.CommandText = strSql

                        ' Both parameters are bound only for the two-ID shape, matching the
                        ' placeholders that shape's cached SQL carries.
                        If hasParameter Then
                            cmd.Parameters.AddWithValue(IndividualIdSqlParameter, individualId)
                            cmd.Parameters.AddWithValue(RelationshipIdSqlParameter, relationshipId)
                        End If

                        PopulateListFromSql(cn, cmd, result, limit,
                            Function(reader As SqlClient.SqlDataReader) As IndividualDetails
                                ' Each row triggers two more queries while this reader is still
                                ' open, business then alumni, each on its own connection. Both
                                ' receive the outer individualId argument rather than a row value,
                                ' and both take the relationship value from details.IndividualID.
                                Dim details As New IndividualDetails With {
                                    .IndividualID = ConvertDatabaseValue(Of Integer?)(reader.GetValue(0)),
                                    .Name = ConvertDatabaseValue(Of String)(reader.GetValue(1)),
                                    .Addressee = ConvertDatabaseValue(Of String)(reader.GetValue(2)),
                                    .Nickname = ConvertDatabaseValue(Of String)(reader.GetValue(3)),
                                    .Birthday = DirectCast(FieldFormatter, RELibA._CFieldFormater).FormatField(EFormatDescriptors.FORMAT_DESCRIPTOR_BIRTHDATE, ConvertDatabaseValue(Of String)(reader.GetValue(4)), False),
                                    .Age = ConvertDatabaseValue(Of Integer?)(reader.GetValue(5))}
                                ' details is passed ByRef. Its Company and Position are
                                ' overwritten only if the helper finds a row; otherwise they stay
                                ' as constructed.
                                GetIndividualRelationshipBusinessInformation(individualId, details)
                                ' Likewise fills School and ClassOf, leaving them unset when no
                                ' row matches.
                                GetIndividualRelationshipAlumniInformation(individualId, details)
                                Return details
                            End Function)
                    End Using
                End Using
            End If

            Return result
        End Function

        ''' <summary>
        ''' Searches individuals three ways, and favourites take precedence over a saved query,
        ''' which takes precedence over name text. With none given, the method returns an empty list
        ''' without touching the database. Negative limit or queryId values are rejected first with
        ''' ArgumentException.
        ''' </summary>
        Public Function GetIndividuals(ByVal name As String, ByVal queryId As Integer, ByVal favoritesOnly As Boolean, ByVal limit As Integer) As List(Of Individual)
            If limit < 0 Then Throw New ArgumentException("Invalid Limit argument: " & limit.ToString())
            If queryId < 0 Then Throw New ArgumentException("Invalid queryId argument: " & queryId.ToString())

            If limit = 0 Or limit > MaxNumberOfRecords Then
                limit = MaxNumberOfRecords
            End If

            Dim result As New List(Of Individual)
            If REContext IsNot Nothing Then
                Dim userCanViewConstituents = True
                If Not REContext.Security.CanViewConstituents Then
                    userCanViewConstituents = False
                End If

                If userCanViewConstituents Then
                    ' Check the SQL cache
                    Dim cacheKey As String = REContext.GetCacheKey() & "GetIndividuals;"
                    ' Here hasParameter means a saved query was requested; it is False whenever
                    ' favoritesOnly is True, even with a positive queryId.
                    Dim hasParameter As Boolean = Not favoritesOnly AndAlso queryId > 0

                    ' name-only search
                    Dim nameOnly As Boolean = False
                    Dim isLastNameCommaFirstName As Boolean = False
                    Dim splitName() As String = Nothing

                    Dim haveNameParam As Boolean = False
                    ' This is True when any of the three modes is requested. In query mode it is
                    ' later overwritten with the CanViewQuery result and then gates all further
                    ' work.
                    haveNameParam = hasParameter OrElse favoritesOnly OrElse Not String.IsNullOrEmpty(name)

                    If haveNameParam Then

                        ' Name mode applies only when neither favourites nor a saved query is
                        ' requested and the text is not empty.
                        If Not favoritesOnly AndAlso Not hasParameter AndAlso Not String.IsNullOrEmpty(name) Then
                            nameOnly = True

                            ' process any multiname search, e.g.
                            ' ('name1, name2','name3, name4')
                            ' becomes
                            ' name1, name2, name3, name4

                            If name.StartsWith("('") AndAlso name.EndsWith("')") AndAlso name.Contains("','") Then

                                ' Example: "('Smith, John','Doe')" loses its first two and last
                                ' two characters to give "Smith, John','Doe", then "','" becomes
                                ' ", " to give "Smith, John, Doe". The check needs both outer
                                ' delimiters and an inner "','", so "('Smith')" is left untouched.
                                name = name.Substring(2)    ' remove leading bracket and quote
                                name = name.Substring(0, name.Length - 2) ' remove trailing quote and bracket
                                name = name.Replace("','", ", ")
                            End If

                            ' Splits on the first space only, into at most two parts. "John Smith"
                            ' gives {"John", "Smith"}, "Mary Ann Lee" gives {"Mary", "Ann Lee"},
                            ' and "Smith" gives {"Smith"}.
                            splitName = name.Split(New Char() {" "c}, 2)

                            ' check for a "lastname, firstname" search
                            ' and remove the comma

                            If splitName.Length = 2 AndAlso splitName(0).EndsWith(",") Then
                                ' "Smith, John" splits to {"Smith,", "John"}, and the trailing
                                ' comma is cut to give {"Smith", "John"}. With two spaces after
                                ' the comma, the second part starts with one space, which the next
                                ' step trims. A lone "Smith," splits into one part, so its comma
                                ' stays in the search text.
                                splitName(0) = splitName(0).Substring(0, splitName(0).Length - 1)
                                isLastNameCommaFirstName = True

                                If splitName(1).StartsWith(" ") Then splitName(1) = splitName(1).Substring(1)
                            End If
                        End If

                        ' Each mode gets its own suffix, and plain name searches also encode the
                        ' part count, so "ByName1" and "ByName2" hold the one- and two-placeholder
                        ' statements. A comma search has a separate key because its filter set
                        ' differs from the plain two-word form.
                        If favoritesOnly Then
                            cacheKey &= "FavoritesOnly"
                        ElseIf hasParameter Then
                            cacheKey &= "ByQuery"
                        ElseIf isLastNameCommaFirstName Then
                            cacheKey &= "ByLastNameCommaFirstName"
                        ElseIf nameOnly Then
                            cacheKey &= "ByName" & splitName.Length.ToString
                        End If

                        ' strSql starts empty so that query mode, which skips the cache lookup,
                        ' always builds its statement below.
                        Dim strSql As String = String.Empty
                        ' A saved query is never read from the cache, because the "ByQuery" key
                        ' carries no queryId and a cached statement could belong to another query.
                        ' Instead the user's right to view this query decides whether to continue;
                        ' without it the result stays empty.
                        If hasParameter Then
                            'might have permissions associated with query
                            haveNameParam = REContext.Security.CanViewQuery(queryId)
                        Else
                            strSql = GetCachedSqlStatement(cacheKey)
                        End If

                        If haveNameParam Then
                            If String.IsNullOrEmpty(strSql) Then
                                Using qry As New QueryObjects(REContext, bbQueryTypes.bbQTConstituent)
                                    ' Load it by ID
                                    If hasParameter Then
                                        ' LoadById brings in the saved query's own definition. Its
                                        ' select list is then cleared, so the columns added below
                                        ' and their ordinals match the other modes.
                                        qry.LoadById(queryId)

                                        qry.SqlStmt.SelectFields.Clear()
                                    End If

                                    ' Layout read by the row lambda: 0–2 general, 3 spouse, 4–5
                                    ' organization, 6–12 address and 13 favourite, giving 14
                                    ' columns in every mode and under every permission set.
                                    Dim sels As REQUEX.CSelectFields = qry.SqlStmt.SelectFields
                                    sels.add(349)
                                    sels.add(597)
                                    sels.add(422)

                                    'Spouse
                                    If REContext.Security.CanViewRelationships_Individuals Then
                                        sels.add(89902)
                                    Else
                                        sels.add(349)
                                    End If

                                    'Organization info
                                    If REContext.Security.CanViewRelationships_Organizations Then
                                        sels.add(90697)
                                        sels.add(90696)
                                    Else
                                        sels.add(349)
                                        sels.add(349)
                                    End If

                                    'Address info
                                    If REContext.Security.CanViewConstituentAddresses Then
                                        sels.add(482)
                                        sels.add(486)
                                        sels.add(791)
                                        sels.add(484)
                                        sels.add(96638)
                                        sels.add(13535)
                                        sels.add(13529)
                                    Else
                                        ' Seven fillers keep the favourite field at ordinal 13
                                        ' when addresses are hidden; the lambda then leaves
                                        ' Address as Nothing.
                                        sels.add(349)
                                        sels.add(349)
                                        sels.add(349)
                                        sels.add(349)
                                        sels.add(349)
                                        sels.add(349)
                                        sels.add(349)
                                    End If

                                    'Favorites
                                    sels.add(130950)
                                    ReleaseComObject(sels)

                                    ' Add search by name filter later in the GetSQLStatement
                                    If favoritesOnly Then
                                        Dim fltCol As REQUEX.CFilterFields = qry.SqlStmt.FilterFields
                                        fltCol.add(130950, bbSQLOperators.SQLEQUALS, , , , CInt(bbTF.bbYES))
                                    ElseIf hasParameter Then
                                        ' For a saved query whose header type is not
                                        ' bbQTConstituent, an extra filter requires field 354 to
                                        ' equal "I".
                                        If qry.QueryHeader.QueryType <> bbQueryTypes.bbQTConstituent Then
                                            Dim filters As REQUEX.CFilterFields = qry.SqlStmt.FilterFields
                                            filters.add(354, bbSQLOperators.SQLEQUALS, , , , "I")
                                        End If
                                    ElseIf nameOnly Then
                                        Dim qHeader = DirectCast(qry.QueryHeader, IBBQueryHeader)
                                        ' Name searches switch off the deceased and inactive
                                        ' constituent header flags; the favourites and saved-query
                                        ' modes leave these flags as they are.
                                        qHeader.DeceasedConstituents = False
                                        qHeader.InactiveConstituents = False

                                        If splitName.Length = 1 Then
                                            Dim filters As REQUEX.CFilterFields = qry.SqlStmt.FilterFields
                                            ' With one word, field 422 or field 424 must begin
                                            ' with it. Both filters use placeholder 1, so a single
                                            ' parameter serves both.
                                            filters.add(422, bbSQLOperators.SQLBEGINSL, , , , "#QUERYPLACEHOLDER1#")
                                            filters.add(424, bbSQLOperators.SQLBEGINSL, REQUEX.ESQLCompare.SQL_COMPARE_OR, , , "#QUERYPLACEHOLDER1#")
                                        ElseIf isLastNameCommaFirstName Then
                                            Dim filters As REQUEX.CFilterFields = qry.SqlStmt.FilterFields
                                            ' In the comma form, field 422 is matched against the
                                            ' part before the comma and field 424 against the part
                                            ' after, joined by AND.
                                            filters.add(422, bbSQLOperators.SQLBEGINSL, , True, , "#QUERYPLACEHOLDER1#")
                                            filters.add(424, bbSQLOperators.SQLBEGINSL, REQUEX.ESQLCompare.SQL_COMPARE_AND, , True, "#QUERYPLACEHOLDER2#")
                                        Else
                                            Dim filters As REQUEX.CFilterFields = qry.SqlStmt.FilterFields
                                            ' With two words and no comma, the four filters first
                                            ' test the first word against 424 and the second
                                            ' against 422, then the reverse pairing. The word
                                            ' order in the search text therefore does not fix
                                            ' which field each word is compared with.
                                            filters.add(424, bbSQLOperators.SQLBEGINSL, , True, , "#QUERYPLACEHOLDER1#")
                                            filters.add(422, bbSQLOperators.SQLBEGINSL, REQUEX.ESQLCompare.SQL_COMPARE_AND, , True, "#QUERYPLACEHOLDER2#")
                                            filters.add(422, bbSQLOperators.SQLBEGINSL, REQUEX.ESQLCompare.SQL_COMPARE_OR, True, , "#QUERYPLACEHOLDER1#")
                                            filters.add(424, bbSQLOperators.SQLBEGINSL, REQUEX.ESQLCompare.SQL_COMPARE_AND, , True, "#QUERYPLACEHOLDER2#")
                                        End If
                                    End If

                                    qry.CheckUserCanViewConstituent = False
                                    strSql = qry.GetSql()
                                End Using

                                If nameOnly Then
                                    ' Turns the textual placeholders into @NAME0 and @NAME1, the
                                    ' names bound below. This happens before caching, so a stored
                                    ' name statement holds parameter names rather than search text
                                    ' and serves every search of the same shape.
                                    strSql = QueryObjects.ReplaceStringPlaceHolders(strSql, "@NAME0", "@NAME1", True)
                                End If

                                ' Query-mode SQL stays out of the cache for the reason given at
                                ' the cache lookup; every other mode stores its statement.
                                If Not hasParameter Then
                                    ' Cache the sql (all but query)
                                    CacheSqlStatement(cacheKey, strSql)
                                End If
                            End If

                            ' now execute the SQL statement
                            Using cn As SqlClient.SqlConnection = REContext.GetDatabaseConnection()
                                Using cmd As SqlClient.SqlCommand = cn.CreateCommand
                                    cmd.CommandType = Data.CommandType.Text
                                    cmd.CommandText = strSql
                                    ' Only name mode binds parameters, since favourite and
                                    ' saved-query SQL needs none. The appended % makes a prefix
                                    ' match, so "Smi" is bound as "Smi%".
                                    If nameOnly Then
                                        ' add a wildcard so that names which begin
                                        ' with the search text are found
                                        cmd.Parameters.AddWithValue("@NAME0", splitName(0) & "%")
                                        ' @NAME1 is bound only when there are two parts, which is
                                        ' exactly when the "ByName2" or comma statement expects
                                        ' it.
                                        If splitName.Length > 1 Then
                                            cmd.Parameters.AddWithValue("@NAME1", splitName(1) & "%")
                                        End If
                                    End If

                                    PopulateListFromSql(cn, cmd, result, limit,
                                        Function(reader As SqlClient.SqlDataReader) As Individual
                                            ' With address permission, columns 6–12 are passed to
                                            ' BuildFullAddressNew, and its single string becomes
                                            ' the row's Address. Otherwise Address stays Nothing.
                                            Dim tempAddrType As String = Nothing
                                            If REContext.Security.CanViewConstituentAddresses Then
                                                Dim tempState As String = ConvertDatabaseValue(Of String)(reader.GetValue(6))
                                                Dim tempCity2 As String = ConvertDatabaseValue(Of String)(reader.GetValue(7))
                                                Dim tempCity As String = ConvertDatabaseValue(Of String)(reader.GetValue(8))
                                                Dim tempZip As String = ConvertDatabaseValue(Of String)(reader.GetValue(9))
                                                Dim tempAddress2 As String = ConvertDatabaseValue(Of String)(reader.GetValue(10))
                                                Dim tempAddress1 As String = ConvertDatabaseValue(Of String)(reader.GetValue(11))
                                                Dim tempCountry As String = ConvertDatabaseValue(Of String)(reader.GetValue(12))
                                                tempAddrType = DirectCast(CommonCode, IBBCommonCode2).BuildFullAddressNew(tempState, tempCity2, tempCity, tempZip, 0, GetTableEntryID(tempCountry, ECodeTableNumbers.TABLE_LOOKUP_COUNTRY), tempAddress1, tempAddress2)
                                            End If

                                            Dim item As New Individual With {.IndividualID = ConvertDatabaseValue(Of Integer?)(reader.GetValue(0)),
                                                                             .Name = ConvertDatabaseValue(Of String)(reader.GetValue(1)),
                                                                             .LastName = ConvertDatabaseValue(Of String)(reader.GetValue(2)),
                                                                             .Address = tempAddrType}
                                            ' Favourite sits at ordinal 13. As in the profile
                                            ' mapping, a NULL gives Nothing, bbYES gives True and
                                            ' any other value gives False.
                                            Dim favorite As Boolean? = ConvertDatabaseValue(Of Integer?)(reader.GetValue(13)) = bbTF.bbYES
                                            With item
                                                .IsFavorite = favorite
                                                If REContext.Security.CanViewRelationships_Individuals Then
                                                    .SpouseName = ConvertDatabaseValue(Of String)(reader.GetValue(3))
                                                End If
                                                If REContext.Security.CanViewRelationships_Organizations Then
                                                    .Position = ConvertDatabaseValue(Of String)(reader.GetValue(4))
                                                    .Business = ConvertDatabaseValue(Of String)(reader.GetValue(5))
                                                End If
                                            End With
                                            Return item
                                        End Function)
                                End Using
                            End Using
                        End If
                    End If
                End If
            End If

            Return result
        End Function

        ''' <summary>
        ''' Row mapper for the public GetIndividualDetails, reading the 13-column layout built
        ''' there. Column 0 must hold a value, because .Value on an empty Integer? throws
        ''' InvalidOperationException.
        ''' </summary>
        Private Function GetIndividualDetails(ByVal reader As SqlClient.SqlDataReader) As IndividualDetails
            Dim individualId As Integer = ConvertDatabaseValue(Of Integer?)(reader.GetValue(0)).Value
            Dim details As New IndividualDetails With {
                .IndividualID = individualId,
                .Name = ConvertDatabaseValue(Of String)(reader.GetValue(1)),
                .Addressee = ConvertDatabaseValue(Of String)(reader.GetValue(2)),
                .Nickname = ConvertDatabaseValue(Of String)(reader.GetValue(3)),
                .Birthday = DirectCast(FieldFormatter, RELibA._CFieldFormater).FormatField(EFormatDescriptors.FORMAT_DESCRIPTOR_BIRTHDATE, ConvertDatabaseValue(Of String)(reader.GetValue(4)), False),
                .Age = ConvertDatabaseValue(Of Integer?)(reader.GetValue(5))}

            ' These permission tests match the ones that chose real columns or fillers, so filler
            ' copies of field 349 at ordinals 6–12 are never read as data.
            If REContext.Security.CanViewRelationships_Organizations Then
                details.Position = ConvertDatabaseValue(Of String)(reader.GetValue(6))
                details.Company = ConvertDatabaseValue(Of String)(reader.GetValue(7))
            End If

            If REContext.Security.CanViewRelationships_Education Then
                details.School = ConvertDatabaseValue(Of String)(reader.GetValue(8))
                details.ClassOf = ConvertDatabaseValue(Of String)(reader.GetValue(9))
            End If

            If REContext.Security.CanViewRelationships_Individuals Then
                Dim spouseId As Integer? = ConvertDatabaseValue(Of Integer?)(reader.GetValue(10))
                ' Spouse is created only when column 10 holds a value, and its ConstituentID is
                ' the row's own ID. For example, row 42 with column 10 = 77 gives Spouse with
                ' ConstituentID 42 and RelationshipID 77.
                If spouseId.HasValue Then
                    details.Spouse = New ConstituentRelationship With {
                        .ConstituentID = individualId,
                        .RelationshipID = spouseId,
                        .Name = ConvertDatabaseValue(Of String)(reader.GetValue(11)),
                        .IsConstituent = ConvertDatabaseValue(Of Boolean)(reader.GetValue(12))}
                End If
            End If

            Return details
        End Function

        ''' <summary>
        ''' Looks up Company and Position for one constituent. constitID goes into the filter as a
        ''' literal, so the SQL differs per ID and is built on every call, never cached. Only the
        ''' first row is read, and with no row spouseDetails keeps its values.
        ''' </summary>
        Private Sub GetSpouseBusinessInformation(ByVal constitID As Integer, ByRef spouseDetails As IndividualDetails)
            Dim strSql As String = String.Empty

            Using qry As New QueryObjects(REContext, bbQueryTypes.bbQTConstituent)
                qry.SqlStmt.SelectFields.add(90368)
                qry.SqlStmt.SelectFields.add(90369)

                Dim filters As REQUEX.CFilterFields = qry.SqlStmt.FilterFields
                filters.add(349, bbSQLOperators.SQLEQUALS, , , , constitID)
                ' The second filter requires field 90370 to equal bbYES, joined by AND to the ID
                ' filter.
                filters.add(90370, bbSQLOperators.SQLEQUALS, REQUEX.ESQLCompare.SQL_COMPARE_AND, , , bbTF.bbYES)

                strSql = qry.GetSql()
            End Using

            ' now execute the SQL statement
            Using cn As SqlClient.SqlConnection = REContext.GetDatabaseConnection()
                Using cmd As SqlClient.SqlCommand = cn.CreateCommand
                    cmd.CommandType = Data.CommandType.Text
                    cmd.CommandText = strSql

                    Using reader As SqlClient.SqlDataReader = cmd.ExecuteReader()
                        If reader.Read() Then
                            spouseDetails.Company = ConvertDatabaseValue(Of String)(reader.GetValue(0))
                            spouseDetails.Position = ConvertDatabaseValue(Of String)(reader.GetValue(1))
                        End If
                    End Using
                End Using
            End Using
        End Sub

        ''' <summary>
        ''' Fills Company and Position of details for the pairing of constitID with
        ''' details.IndividualID. It uses placeholders, so one cached statement under a fixed key
        ''' serves every pair of IDs.
        ''' </summary>
        Private Sub GetIndividualRelationshipBusinessInformation(ByVal constitID As Integer, ByRef details As IndividualDetails)
            Dim cacheKey As String = REContext.GetCacheKey() & "GetIndividualRelationshipBusinessInformation;"
            Dim strSql As String = GetCachedSqlStatement(cacheKey)

            If String.IsNullOrEmpty(strSql) Then
                Using qry As New QueryObjects(REContext, bbQueryTypes.bbQTConstituent)

                    qry.SqlStmt.SelectFields.add(14480)
                    qry.SqlStmt.SelectFields.add(14482)

                    Dim filters As REQUEX.CFilterFields = qry.SqlStmt.FilterFields
                    filters.add(349, bbSQLOperators.SQLEQUALS, , , , QueryObjects.QueryNumberPlaceHolder1)
                    filters.add(14490, bbSQLOperators.SQLEQUALS, REQUEX.ESQLCompare.SQL_COMPARE_AND, , , QueryObjects.QueryNumberPlaceHolder2)
                    ' The third filter requires field 14471 to equal bbYES; it is a constant and
                    ' needs no parameter.
                    filters.add(14471, bbSQLOperators.SQLEQUALS, REQUEX.ESQLCompare.SQL_COMPARE_AND, , , bbTF.bbYES)

                    strSql = qry.GetSql()
                End Using

                ' Placeholder 1 becomes @INDIVIDUALID and placeholder 2 the relationship
                ' parameter; the bindings below follow the same order.
                strSql = QueryObjects.ReplaceIntegerPlaceHolders(strSql, IndividualIdSqlParameter, RelationshipIdSqlParameter)

                CacheSqlStatement(cacheKey, strSql)
            End If

            ' now execute the SQL statement
            Using cn As SqlClient.SqlConnection = REContext.GetDatabaseConnection()
                Using cmd As SqlClient.SqlCommand = cn.CreateCommand
                    cmd.CommandType = Data.CommandType.Text
                    cmd.CommandText = strSql
                    cmd.Parameters.AddWithValue(IndividualIdSqlParameter, constitID)
                    ' The relationship value comes from details.IndividualID, read from column 0
                    ' of the caller's row. For example, constitID 42 with details.IndividualID 9
                    ' runs with @INDIVIDUALID = 42 and the relationship parameter = 9.
                    cmd.Parameters.AddWithValue(RelationshipIdSqlParameter, details.IndividualID)

                    Using reader As SqlClient.SqlDataReader = cmd.ExecuteReader()
                        ' Only the first row counts. An empty result leaves Company and Position
                        ' as they were.
                        If reader.Read() Then
                            details.Company = ConvertDatabaseValue(Of String)(reader.GetValue(0))
                            details.Position = ConvertDatabaseValue(Of String)(reader.GetValue(1))
                        End If
                    End Using
                End Using
            End Using
        End Sub

        ''' <summary>
        ''' Same pattern as GetSpouseBusinessInformation, but for School and ClassOf. It uses a
        ''' literal ID filter, no cache and the first row only, with field 90158 required to equal
        ''' bbYES.
        ''' </summary>
        Private Sub GetSpouseAlumniInformation(ByVal constitID As Integer, ByRef spouseDetails As IndividualDetails)
            Dim strSql As String = String.Empty

            Using qry As New QueryObjects(REContext, bbQueryTypes.bbQTConstituent)
                qry.SqlStmt.SelectFields.add(90160)
                qry.SqlStmt.SelectFields.add(101143)

                Dim filters As REQUEX.CFilterFields = qry.SqlStmt.FilterFields
                filters.add(349, bbSQLOperators.SQLEQUALS, , , , constitID)
                filters.add(90158, bbSQLOperators.SQLEQUALS, REQUEX.ESQLCompare.SQL_COMPARE_AND, , , bbTF.bbYES)

                strSql = qry.GetSql()
            End Using

            ' now execute the SQL statement
            Using cn As SqlClient.SqlConnection = REContext.GetDatabaseConnection()
                Using cmd As SqlClient.SqlCommand = cn.CreateCommand
                    cmd.CommandType = Data.CommandType.Text
                    cmd.CommandText = strSql

                    Using reader As SqlClient.SqlDataReader = cmd.ExecuteReader()
                        If reader.Read() Then
                            spouseDetails.School = ConvertDatabaseValue(Of String)(reader.GetValue(0))
                            spouseDetails.ClassOf = ConvertDatabaseValue(Of String)(reader.GetValue(1))
                        End If
                    End Using
                End Using
            End Using
        End Sub

        ''' <summary>
        ''' Counterpart of GetIndividualRelationshipBusinessInformation for School and ClassOf,
        ''' cached under its own key, with field 14452 required to equal bbYES.
        ''' </summary>
        Private Sub GetIndividualRelationshipAlumniInformation(ByVal constitID As Integer, ByRef details As IndividualDetails)
            Dim cacheKey As String = REContext.GetCacheKey() & "GetIndividualRelationshipAlumniInformation;"
            Dim strSql As String = GetCachedSqlStatement(cacheKey)
            If String.IsNullOrEmpty(strSql) Then
                Using qry As New QueryObjects(REContext, bbQueryTypes.bbQTConstituent)
                    qry.SqlStmt.SelectFields.add(14454)
                    qry.SqlStmt.SelectFields.add(101145)

                    Dim filters As REQUEX.CFilterFields = qry.SqlStmt.FilterFields
                    filters.add(349, bbSQLOperators.SQLEQUALS, , , , QueryObjects.QueryNumberPlaceHolder1)
                    filters.add(14490, bbSQLOperators.SQLEQUALS, REQUEX.ESQLCompare.SQL_COMPARE_AND, , , QueryObjects.QueryNumberPlaceHolder2)
                    filters.add(14452, bbSQLOperators.SQLEQUALS, REQUEX.ESQLCompare.SQL_COMPARE_AND, , , bbTF.bbYES)

                    strSql = qry.GetSql()
                End Using

                ' Same naming order as the business lookup: @INDIVIDUALID carries constitID and
                ' the relationship parameter carries details.IndividualID.
                strSql = QueryObjects.ReplaceIntegerPlaceHolders(strSql, IndividualIdSqlParameter, RelationshipIdSqlParameter)
                CacheSqlStatement(cacheKey, strSql)
            End If

            ' now execute the SQL statement
            Using cn As SqlClient.SqlConnection = REContext.GetDatabaseConnection()
                Using cmd As SqlClient.SqlCommand = cn.CreateCommand
                    cmd.CommandType = Data.CommandType.Text
                    cmd.CommandText = strSql
                    cmd.Parameters.AddWithValue(IndividualIdSqlParameter, constitID)
                    cmd.Parameters.AddWithValue(RelationshipIdSqlParameter, details.IndividualID)

                    Using reader As SqlClient.SqlDataReader = cmd.ExecuteReader()
                        If reader.Read() Then
                            details.School = ConvertDatabaseValue(Of String)(reader.GetValue(0))
                            ' Column 1 fills ClassOf; with no row, both School and ClassOf keep
                            ' whatever the caller's details already held.
                            details.ClassOf = ConvertDatabaseValue(Of String)(reader.GetValue(1))
                        End If
                    End Using
                End Using
            End Using
        End Sub

    End Class

End Namespace
