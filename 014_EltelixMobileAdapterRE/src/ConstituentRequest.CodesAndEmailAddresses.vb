' Reads constituency codes and preferred email addresses from the database into mobile DTO lists.
' Each method can read one constituent, the user's favorite constituents, or every constituent the
' filters admit. Each public method checks its arguments, builds a cache key for its mode and, on
' a cache miss, assembles the query through QueryObjects, turns the id filter into a named SQL
' parameter and caches the finished SQL text. The cached text then runs on a fresh connection,
' binding the id only in by-id mode. PopulateListFromSql maps each row through a lambda whose
' column indexes follow the order of the select fields. Both methods return an empty list when
' there is no REContext.
Imports bbxa = Eltelix.PIA.RE7.BBInterfaces
Imports Eltelix.PIA.RE7
Imports System.Data.SqlClient
Imports Eltelix.Mobile.DTO

Partial Friend NotInheritable Class ConstituentRequest
    Inherits RequestBase

    ''' <summary>
    ''' Returns the constituency codes in effect today. favoritesOnly wins over the id, and an id of
    ''' 0 with favoritesOnly False reads codes for all constituents the filters admit. For example,
    ''' (42, False, 10) reads up to 10 codes of constituent 42, while (42, True, 10) ignores 42 and
    ''' reads the favorites' codes.
    ''' </summary>
    Public Function GetConstituentCodes(ByVal constituentId As Integer, ByVal favoritesOnly As Boolean, ByVal limit As Integer) As List(Of ConstituentCode)
        Dim codes As New List(Of ConstituentCode)

        ' Zero is accepted and means no specific constituent; only negative ids are rejected.
        If constituentId < 0 Then
            Throw New ArgumentException("Invalid ConstituentID argument: " & Convert.ToString(constituentId))
        End If

        ' A negative limit throws. Both 0 and any value above MaxNumberOfRecords become
        ' MaxNumberOfRecords; with a maximum of 100, a limit of 250 reads at most 100 rows, and a
        ' limit of 0 also reads at most 100.
        If limit < 0 Then
            Throw New ArgumentException("Invalid Limit argument: " & limit.ToString())
        ElseIf limit = 0 Or limit > MaxNumberOfRecords Then
            limit = MaxNumberOfRecords
        End If

        If Me.REContext IsNot Nothing Then
            ' One SQL text is cached per mode and day; the all-donors mode adds no mode suffix. The id is
            ' bound as a parameter and the limit is applied while reading, so neither may be part
            ' of the key.
            Dim cacheKey As String = Me.REContext.GetCacheKey() & "GetConstituentCodes;"
            ' By-id mode needs a positive id and is switched off by favoritesOnly. So at most one
            ' suffix is added, and the id filter and the favorite filter never appear in the same
            ' query.
            Dim byId As Boolean = ((Not favoritesOnly) AndAlso (constituentId > 0))

            If favoritesOnly Then
                cacheKey &= "FavoritesOnly"
            ElseIf byId Then
                cacheKey &= "ByConstituentId"
            End If

            ' The filters below hold today's date, so the key ends with the day.
            cacheKey &= ";" & DateTime.Now.ToString("yyyyMMdd", Globalization.CultureInfo.InvariantCulture)

            ' On a hit, the whole query build below is skipped; an empty or missing entry counts
            ' as a miss.
            Dim sql As String = GetCachedSqlStatement(cacheKey)
            If String.IsNullOrEmpty(sql) = True Then
                ' The query object is disposed at the end of this Using, after GetSql has produced
                ' the text.
                Using qo As New QueryObjects(Me.REContext, bbxa.bbQueryTypes.bbQTRecord)
                    ' The order of these four select fields fixes the reader columns 0 to 3 used
                    ' by the mapping lambda further down.
                    qo.SqlStmt.SelectFields.add(SearchFields.Constituent_Info_Constituent_ID)
                    qo.SqlStmt.SelectFields.add(ConstituentQueryFields.ConstituencyDescription)
                    qo.SqlStmt.SelectFields.add(ConstituentQueryFields.ConstituencyFromDate)
                    qo.SqlStmt.SelectFields.add(ConstituentQueryFields.ConstituencyToDate)

                    ' Taken once, so every date comparison in the query uses the same day.
                    Dim today As Date = Date.Now.Date

                    Dim filters As REQUEX.CFilterFields = qo.SqlStmt.FilterFields
                    With filters
                        ' The filters form four groups, each opened by a TotalConstituencies > 0
                        ' entry, and the later three are joined with bbCmpGroupOr. Each group
                        ' repeats the favorite, id and access filters so that every branch keeps
                        ' them, and the groups differ only in their date test. This first group
                        ' takes codes with neither a from date nor a to date.
                        .add(ConstituentQueryFields.TotalConstituencies, bbxa.bbSQLOperators.OP_GREATER_THAN, REQUEX.ESQLCompare.bbCmpNormal, True, False, 0)

                        If favoritesOnly Then
                            'favorites only
                            .add(Context.flConstFavorite, bbxa.bbSQLOperators.OP_EQUAL, REQUEX.ESQLCompare.bbCmpNormal, False, False, -1)
                        End If

                        If byId Then
                            'a specific constituent
                            .add(SearchFields.Constituent_Info_Constituent_ID, bbxa.bbSQLOperators.OP_EQUAL, REQUEX.ESQLCompare.bbCmpCaseSensitive, False, False, QueryObjects.QueryNumberPlaceHolder1)
                        End If

                        If Me.REContext.Security.HasFeatureAccessRestrictions Then
                            .add(ConstituentQueryFields.UserCanViewConstituent, bbxa.bbSQLOperators.OP_EQUAL, REQUEX.ESQLCompare.bbCmpNormal, False, False, -1)
                        End If

                        .add(ConstituentQueryFields.ConstituencyFromDate, bbxa.bbSQLOperators.OP_IS_BLANK, REQUEX.ESQLCompare.bbCmpCaseSensitive, False, False)
                        .add(ConstituentQueryFields.ConstituencyToDate, bbxa.bbSQLOperators.OP_IS_BLANK, REQUEX.ESQLCompare.bbCmpCaseSensitive, False, True)

                        ' Second group: a from date but no to date, with the from date on or
                        ' before today, so the code has started and has not ended.
                        .add(ConstituentQueryFields.TotalConstituencies, bbxa.bbSQLOperators.OP_GREATER_THAN, REQUEX.ESQLCompare.bbCmpGroupOr, True, False, 0)

                        If favoritesOnly Then
                            'favorites only
                            .add(Context.flConstFavorite, bbxa.bbSQLOperators.OP_EQUAL, REQUEX.ESQLCompare.bbCmpNormal, False, False, -1)
                        End If

                        If byId Then
                            'a specific constituent
                            .add(SearchFields.Constituent_Info_Constituent_ID, bbxa.bbSQLOperators.OP_EQUAL, REQUEX.ESQLCompare.bbCmpCaseSensitive, False, False, QueryObjects.QueryNumberPlaceHolder1)
                        End If

                        If Me.REContext.Security.HasFeatureAccessRestrictions Then
                            .add(ConstituentQueryFields.UserCanViewConstituent, bbxa.bbSQLOperators.OP_EQUAL, REQUEX.ESQLCompare.bbCmpNormal, False, False, -1)
                        End If

                        .add(ConstituentQueryFields.ConstituencyFromDate, bbxa.bbSQLOperators.OP_IS_NOT_BLANK, REQUEX.ESQLCompare.bbCmpCaseSensitive, False, False)
                        .add(ConstituentQueryFields.ConstituencyToDate, bbxa.bbSQLOperators.OP_IS_BLANK, REQUEX.ESQLCompare.bbCmpCaseSensitive, False, False)
                        .add(ConstituentQueryFields.ConstituencyFromDate, bbxa.bbSQLOperators.OP_LESS_THAN_OR_EQUAL, REQUEX.ESQLCompare.bbCmpCaseSensitive, False, True, today)

                        ' Third group: a to date but no from date, with the to date today or
                        ' later.
                        .add(ConstituentQueryFields.TotalConstituencies, bbxa.bbSQLOperators.OP_GREATER_THAN, REQUEX.ESQLCompare.bbCmpGroupOr, True, False, 0)

                        If favoritesOnly Then
                            'favorites only
                            .add(Context.flConstFavorite, bbxa.bbSQLOperators.OP_EQUAL, REQUEX.ESQLCompare.bbCmpNormal, False, False, -1)
                        End If

                        If byId Then
                            'a specific constituent
                            .add(SearchFields.Constituent_Info_Constituent_ID, bbxa.bbSQLOperators.OP_EQUAL, REQUEX.ESQLCompare.bbCmpCaseSensitive, False, False, QueryObjects.QueryNumberPlaceHolder1)
                        End If

                        If Me.REContext.Security.HasFeatureAccessRestrictions Then
                            .add(ConstituentQueryFields.UserCanViewConstituent, bbxa.bbSQLOperators.OP_EQUAL, REQUEX.ESQLCompare.bbCmpNormal, False, False, -1)
                        End If

                        .add(ConstituentQueryFields.ConstituencyToDate, bbxa.bbSQLOperators.OP_IS_NOT_BLANK, REQUEX.ESQLCompare.bbCmpCaseSensitive, False, False)
                        .add(ConstituentQueryFields.ConstituencyFromDate, bbxa.bbSQLOperators.OP_IS_BLANK, REQUEX.ESQLCompare.bbCmpCaseSensitive, False, False)
                        .add(ConstituentQueryFields.ConstituencyToDate, bbxa.bbSQLOperators.OP_GREATER_THAN_OR_EQUAL, REQUEX.ESQLCompare.bbCmpCaseSensitive, False, True, today)

                        ' Fourth group: both dates set and today between them, inclusive. A code
                        ' running from day 1 to day 10 matches on day 1, on day 10 and on every
                        ' day between.
                        .add(ConstituentQueryFields.TotalConstituencies, bbxa.bbSQLOperators.OP_GREATER_THAN, REQUEX.ESQLCompare.bbCmpGroupOr, True, False, 0)

                        If favoritesOnly Then
                            'favorites only
                            .add(Context.flConstFavorite, bbxa.bbSQLOperators.OP_EQUAL, REQUEX.ESQLCompare.bbCmpNormal, False, False, -1)
                        End If

                        If byId Then
                            'a specific constituent
                            .add(SearchFields.Constituent_Info_Constituent_ID, bbxa.bbSQLOperators.OP_EQUAL, REQUEX.ESQLCompare.bbCmpCaseSensitive, False, False, QueryObjects.QueryNumberPlaceHolder1)
                        End If

                        If Me.REContext.Security.HasFeatureAccessRestrictions Then
                            .add(ConstituentQueryFields.UserCanViewConstituent, bbxa.bbSQLOperators.OP_EQUAL, REQUEX.ESQLCompare.bbCmpNormal, False, False, -1)
                        End If

                        .add(ConstituentQueryFields.ConstituencyFromDate, bbxa.bbSQLOperators.OP_IS_NOT_BLANK, REQUEX.ESQLCompare.bbCmpCaseSensitive, False, False)
                        .add(ConstituentQueryFields.ConstituencyToDate, bbxa.bbSQLOperators.OP_IS_NOT_BLANK, REQUEX.ESQLCompare.bbCmpCaseSensitive, False, False)
                        .add(ConstituentQueryFields.ConstituencyFromDate, bbxa.bbSQLOperators.OP_LESS_THAN_OR_EQUAL, REQUEX.ESQLCompare.bbCmpCaseSensitive, False, False, today)
                        .add(ConstituentQueryFields.ConstituencyToDate, bbxa.bbSQLOperators.OP_GREATER_THAN_OR_EQUAL, REQUEX.ESQLCompare.bbCmpCaseSensitive, False, True, today)
                    End With

                    ' When the user has access restrictions, visibility is already handled by the
                    ' UserCanViewConstituent entry in each group, so the query object's own check
                    ' is turned off.
                    qo.CheckUserCanViewConstituent = False

                    ' Frees the COM reference held in filters once all entries are added and
                    ' before the SQL is generated.
                    ReleaseComObject(filters)

                    sql = qo.GetSql()
                End Using

                ' The placeholder becomes the parameter name, so the cached text holds no id and
                ' serves any constituent. Only this mode gets an ORDER BY on the code sequence.
                ' The other modes return rows in no set order, and the limit cuts them off
                ' wherever reading stops.
                If byId Then
                    sql = QueryObjects.ReplaceIntegerPlaceHolder(sql, ConstituentIdSqlParameter)
                    sql &= " ORDER BY RECORDS_CONSTITUENT_CODES.SEQUENCE"
                End If

                CacheSqlStatement(cacheKey, sql)
            End If

            ' The Using blocks dispose the connection and the command even if reading throws.
            Dim c As SqlConnection = Me.REContext.GetDatabaseConnection()
            Using c
                Dim cmd As SqlCommand = c.CreateCommand()
                Using cmd
                    cmd.CommandType = System.Data.CommandType.Text
                    cmd.CommandText = sql

                    ' The id is bound only in by-id mode, since only that SQL text contains the
                    ' parameter name.
                    If byId Then
                        cmd.Parameters.AddWithValue(ConstituentIdSqlParameter, constituentId)
                    End If

                    ' PopulateListFromSql fills codes through the lambda, one ConstituentCode per
                    ' row, reading at most limit rows. The from and to dates are read with
                    ' GetValue rather than a typed getter, so ConvertDatabaseValue handles a blank
                    ' date.
                    Me.PopulateListFromSql(c, cmd, codes, limit, Function(reader)
                                                                     Dim newCode As New ConstituentCode()
                                                                     newCode.ConstituentID = Me.ConvertDatabaseValue(Of Integer?)(reader.GetInt32(0))
                                                                     newCode.Description = Me.ConvertDatabaseValue(Of String)(reader.GetString(1))
                                                                     newCode.FromDate = Me.ConvertDatabaseValue(Of Date)(reader.GetValue(2))
                                                                     newCode.ToDate = Me.ConvertDatabaseValue(Of Date)(reader.GetValue(3))

                                                                     Return newCode
                                                                 End Function)
                End Using

            End Using
        End If

        ' Empty when there is no REContext or when no row passes the filters.
        Return codes
    End Function

    ''' <summary>
    ''' Returns each constituent's preferred, non-blank email address with its type. It uses the
    ''' same three modes, limit rules and caching as GetConstituentCodes. Without the email viewing
    ''' permission it returns an empty list instead of throwing.
    ''' </summary>
    Public Function GetConstituentEmailAddresses(ByVal constituentId As Integer, ByVal favoritesOnly As Boolean, ByVal limit As Integer) As List(Of ConstituentEmailAddress)
        If constituentId < 0 Then
            Throw New ArgumentException("Invalid ConstituentID argument: " & Convert.ToString(constituentId))
        End If

        If limit < 0 Then
            Throw New ArgumentException("Invalid Limit argument: " & limit.ToString())
        ElseIf limit = 0 Or limit > MaxNumberOfRecords Then
            limit = MaxNumberOfRecords
        End If

        Dim addresses As New List(Of ConstituentEmailAddress)

        If Me.REContext IsNot Nothing AndAlso Me.REContext.Security.CanViewConstituentEmailAddresses Then
            ' Unlike the codes key, this key has no day part, because no filter here depends on
            ' today's date.
            Dim cacheKey As String = Me.REContext.GetCacheKey() & "GetConstituentEmailAddresses;"
            Dim byId As Boolean = (Not favoritesOnly) AndAlso (constituentId > 0)
            If favoritesOnly Then
                cacheKey &= "FavoritesOnly"
            ElseIf byId Then
                cacheKey &= "ByConstituentId"
            End If

            Dim sql As String = GetCachedSqlStatement(cacheKey)
            If String.IsNullOrEmpty(sql) = True Then
                Using qo As New QueryObjects(Me.REContext, bbxa.bbQueryTypes.bbQTRecord)
                    Dim selectFields As REQUEX.CSelectFields = qo.SqlStmt.SelectFields
                    With selectFields
                        .add(SearchFields.Constituent_Info_Constituent_ID)
                        .add(SearchFields.Constituent_Info_Email_Type)
                        .add(SearchFields.Constituent_Info_Email)
                    End With
                    ReleaseComObject(selectFields)

                    ' Only addresses that are filled in and flagged as preferred are returned. The
                    ' favorite and id filters follow the same mode rules as in the codes query.
                    With qo.SqlStmt.FilterFields
                        .add(SearchFields.Constituent_Info_Email, bbxa.bbSQLOperators.OP_IS_NOT_BLANK, REQUEX.ESQLCompare.bbCmpNormal, False, False)
                        .add(Context.flEmPrefer, bbxa.bbSQLOperators.OP_EQUAL, REQUEX.ESQLCompare.bbCmpNormal, False, False, bbxa.bbTF.tfTrue)

                        If favoritesOnly Then
                            'favorites only
                            .add(Context.flConstFavorite, bbxa.bbSQLOperators.OP_EQUAL, REQUEX.ESQLCompare.bbCmpNormal, False, False, -1)
                        End If

                        If byId Then
                            'a specific constituent
                            .add(SearchFields.Constituent_Info_Constituent_ID, bbxa.bbSQLOperators.OP_EQUAL, REQUEX.ESQLCompare.bbCmpCaseSensitive, False, False, QueryObjects.QueryNumberPlaceHolder1)
                        End If
                    End With

                    sql = qo.GetSql()
                End Using

                ' The id placeholder is replaced before the table rewrite below, and both happen
                ' before caching, so a cache hit returns SQL that needs no further change. No
                ' ORDER BY is added in any mode here.
                If byId Then
                    sql = QueryObjects.ReplaceIntegerPlaceHolder(sql, ConstituentIdSqlParameter)
                End If

                'bbin58769: Search returns different Email addresses (Personal versus Business)
                'temporary hack to return the records_emails.address versus the constit_preferred_emails.address
                sql = Me.FixupPhoneEmailSql(sql, "CONSTIT_PREFERRED_EMAILS")

                CacheSqlStatement(cacheKey, sql)
            End If

            Dim c As SqlConnection = Me.REContext.GetDatabaseConnection()
            Using c
                Dim cmd As SqlCommand = c.CreateCommand()
                Using cmd
                    cmd.CommandType = CommandType.Text
                    cmd.CommandText = sql

                    If byId Then
                        cmd.Parameters.AddWithValue(ConstituentIdSqlParameter, constituentId)
                    End If

                    ' Columns 0 to 2 follow the select order: constituent id, email type, address.
                    ' At most limit rows are read.
                    Me.PopulateListFromSql(c, cmd, addresses, limit, Function(reader)
                                                                         Dim tAddress As New ConstituentEmailAddress()
                                                                         tAddress.ConstituentID = Me.ConvertDatabaseValue(Of Integer?)(reader.GetInt32(0))
                                                                         tAddress.Type = Me.ConvertDatabaseValue(Of String)(reader.GetString(1))
                                                                         tAddress.Email = Me.ConvertDatabaseValue(Of String)(reader.GetString(2))
                                                                         Return tAddress
                                                                     End Function)
                End Using

            End Using
        End If

        ' Empty when REContext is missing, when the user lacks the email permission, or when
        ' nothing matches.
        Return addresses
    End Function
End Class
