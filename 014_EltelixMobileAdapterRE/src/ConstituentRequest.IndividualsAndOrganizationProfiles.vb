' Partial ConstituentRequest members that return constituent lists for a mobile client.
' GetIndividuals looks up individuals by favorite flag, by saved query or by typed name, and
' GetOrganizationProfile returns organizations by favorite flag or by ID. Each method checks
' REContext permissions and builds SQL through a QueryObjects wrapper. It then swaps the generated
' placeholders for ADO.NET parameter names and caches the SQL text per context and search mode, so
' later calls skip generation. Rows are read by column ordinal, so the select-field order and the
' padding columns added when a permission is missing must stay aligned with the reader lambdas.
Imports Eltelix.Mobile.Adapter.Common
Imports Eltelix.PIA.RE7.BBInterfaces
Imports Eltelix.PIA.RE7.REQUEX
Imports System.Data.SqlClient

Partial Friend NotInheritable Class ConstituentRequest
    Inherits RequestBase

#Region "Constants"

    'SQL parameters

#End Region

#Region "Public Methods"

    ''' <summary>
    ''' Returns at most limit individuals and picks one mode in priority order: favorites, then
    ''' saved query (queryId &gt; 0), then name search, and otherwise no filter. It returns an empty
    ''' list when REContext is Nothing, when the user cannot view constituents, or when the user
    ''' cannot view the saved query. A negative limit or queryId throws ArgumentException.
    ''' </summary>
    Public Function GetIndividuals(ByVal name As String, ByVal queryId As Integer, ByVal favoritesOnly As Boolean, ByVal limit As Integer) As List(Of DTO.Individual)
        If limit < 0 Then Throw New System.ArgumentException("Invalid Limit argument: " & limit.ToString())
        If queryId < 0 Then Throw New System.ArgumentException("Invalid queryId argument: " & queryId.ToString())
        ' A limit of 0 means the caller sets no cap: limit 0 and any limit above
        ' MaxNumberOfRecords both become MaxNumberOfRecords, while a limit of 5 stays 5.
        If limit = 0 Or limit > MaxNumberOfRecords Then limit = MaxNumberOfRecords

        Dim individuals As New List(Of DTO.Individual)

        If Not Me.REContext Is Nothing AndAlso Me.REContext.Security.CanViewConstituents Then

            ' The key starts with the context's own key and gets a mode suffix below. It only
            ' describes the shape of the SQL, because search values are sent as parameters.
            Dim cacheKey As String = Me.REContext.GetCacheKey() & "GetIndividuals" & ";"
            ' A positive queryId is ignored when favoritesOnly is set, so favorites take priority
            ' over a saved query.
            Dim byQuery As Boolean = Not favoritesOnly AndAlso queryId > 0
            Dim byName As Boolean
            Dim byLastNameCommaFirstName As Boolean
            Dim nameArray As String() = Nothing

            Const nameSeparator As Char = " "c

            'only evaluate name if not favoritesOnly or byQuery
            If Not favoritesOnly AndAlso Not byQuery AndAlso Not String.IsNullOrEmpty(name) Then

                ' Name search is the fallback mode. A null or empty name with no query and no
                ' favorites leaves every flag False, and the statement is built without a filter.
                byName = True

                'if from QuickDial, reverse the name
                If name.StartsWith("('") AndAlso name.EndsWith("')") AndAlso name.Contains("','") Then
                    ' Example: the QuickDial input ('Smith','John') becomes Smith','John after
                    ' both trims and then Smith, John, which the code below treats as LastName,
                    ' FirstName.
                    name = name.Substring(2)
                    name = name.Substring(0, name.Length - 2)
                    name = name.Replace("','", ", ")
                End If

                ' Splits at the first space only, into at most two parts: John Paul Smith gives
                ' John and Paul Smith, and a name with no space stays a single element.
                nameArray = name.Split(New Char() {nameSeparator}, 2)

                ' A trailing comma on the first part marks surname-first order: Smith, John splits
                ' into Smith, and John, then becomes Smith and John. Only one leading space is
                ' trimmed from the second part, so Smith,  John with two spaces still ends as
                ' John.
                If nameArray.Length = 2 AndAlso nameArray(0).EndsWith(",") Then

                    'name was in format LastName, FirstName
                    nameArray(0) = nameArray(0).Substring(0, nameArray(0).Length - 1)

                    'shifting last/first name indicator
                    byLastNameCommaFirstName = True

                    'trim space if present
                    If nameArray(1).StartsWith(" ") Then nameArray(1) = nameArray(1).Substring(1)
                End If
            End If

            ' The suffixes exclude each other and follow the same priority as the filters below,
            ' so each distinct SQL shape gets its own cache entry.
            If favoritesOnly Then
                cacheKey &= "FavoritesOnly"
            ElseIf byQuery Then
                cacheKey &= "ByQuery"
            ElseIf byLastNameCommaFirstName Then
                cacheKey &= "ByLastNameCommaFirstName"
            ElseIf byName Then
                'If we are filtering by name, append the name array size, 
                'to be able to build query for 1 name (could be org 
                'or lastname) or 2 names (first name and lastname)
                cacheKey &= "ByName" & nameArray.Length.ToString()
            End If

            Dim sql As String = String.Empty
            Dim canViewQuery As Boolean = True

            ' Saved-query SQL is never read from or written to the cache because the key carries
            ' no queryId. The user's right to view that query is checked instead, and a denied
            ' query leaves the list empty.
            If byQuery Then
                canViewQuery = Me.REContext.Security.CanViewQuery(queryId)
            Else
                sql = Me.GetCachedSqlStatement(cacheKey)
            End If

            If canViewQuery Then

                ' An empty string here means either a cache miss or a saved-query request, so SQL
                ' is generated only in those two cases.
                If sql = String.Empty Then
                    Using queryObjects As New QueryObjects(Me.REContext, bbQueryTypes.SingleConstituents)

                        If byQuery Then
                            'The GetSql() method automatically adds columns used in the filter
                            'to the SelectFields collection and also adds HavSQL and HavFields
                            'strings to the SQL. The results of this factory method should be
                            'indistinguishable to a standard individual lookup query, since 
                            'neither Name, nor Organization Name can be selected as fields.
                            'However, We need to clear the Sqlstmt.SelectFields collection
                            'until this happens
                            queryObjects.LoadById(queryId)
                            ' Clearing after LoadById drops the query's own output columns, so the
                            ' fixed list below starts at ordinal 0 as the reader lambda expects.
                            queryObjects.SqlStmt.SelectFields.Clear()
                        End If

                        ' These fourteen adds map to ordinals 0 to 13 in the reader lambda;
                        ' adding, removing or reordering one shifts every later ordinal.
                        Dim selectFields As CSelectFields = queryObjects.SqlStmt.SelectFields
                        With selectFields
                            'Always select fields
                            .add(bbConstituentFields.bbCstFldConstituentID, "", "")
                            .add(bbConstituentFields.bbCstFldName, "", "")
                            .add(bbNameFields.bbNameFldLastName, "", "")
                            If Me.REContext.Security.CanViewRelationships_Individuals Then
                                .add(bbConstituentFields.bbCstFldPrimaryIndividualName, "", "")
                            Else
                                ' Without individual-relationship rights, a duplicate ID column
                                ' fills ordinal 3 so the later ordinals do not move. The lambda
                                ' does not read that column in this case.
                                .add(bbConstituentFields.bbCstFldConstituentID, "", "")
                            End If
                            .add(bbConstituentFields.bbCstFldPrimaryIndividualTitle, "", "")
                            .add(bbConstituentFields.bbCstFldPrimaryBusinessName, "", "")
                            .add(bbAddressFields.bbAddFldAddrLine1, "", "")
                            .add(bbAddressFields.bbAddFldAddrLine3, "", "")
                            .add(bbAddressFields.bbAddFldAddrLine4, "", "")
                            .add(bbAddressFields.bbAddFldAddrLine5, "", "")
                            .add(bbAddressFields.bbAddFldAddrTypeID, "", "")
                            .add(bbReferenceFields.bbRefFldInputCode, "", "")
                            .add(bbReferenceFields.bbRefFldAddrType, "", "")
                            .add(bbConstituentFields.bbCstFldFavoriteInd, "", "")
                        End With
                        ' Releases this local reference to the collection once all fields are
                        ' added. The filters below reach the statement again through
                        ' queryObjects.SqlStmt.
                        Me.ReleaseComObject(selectFields)

                        If favoritesOnly Then
                            'filter for IsFavorite = True
                            queryObjects.SqlStmt.FilterFields.add(bbReferenceFields.bbRefFldUserDefined9, bbSQLOperators.Equals, ESQLCompare.sqlNoParens, False, False, -1)

                        ElseIf byQuery Then

                            ' A saved query of another type is narrowed to constituent type code
                            ' I. A SingleConstituents query gets no extra filter here.
                            If queryObjects.QueryHeader.QueryType <> bbQueryTypes.SingleConstituents Then
                                'filter for primary individual
                                queryObjects.SqlStmt.FilterFields.add(bbConstituentFields.bbCstFldConstituentTypeCode, bbSQLOperators.Equals, ESQLCompare.sqlNoParens, False, False, "I")
                            End If

                        ElseIf byName Then
                            'filter for Primary Individual or Organization (if no record type, then query returns zero rows)

                            With queryObjects.QueryHeader
                                'don't query for deceased or inactive
                                .DeceasedConstituents = False
                                .InactiveConstituents = False
                            End With

                            If nameArray.Length = 1 Then
                                'filter on Last Name or First Name with one name search result
                                queryObjects.SqlStmt.FilterFields.add(bbNameFields.bbNameFldLastName, bbSQLOperators.Likes, ESQLCompare.sqlNoParens, False, False, "#QUERYPLACEHOLDER1#")
                                ' Both conditions use placeholder 1, so a single typed word such
                                ' as Smi is matched against either name column.
                                queryObjects.SqlStmt.FilterFields.add(bbNameFields.bbNameFldFirstName, bbSQLOperators.Likes, ESQLCompare.sqlCloseParen, False, False, "#QUERYPLACEHOLDER1#")

                            ElseIf byLastNameCommaFirstName Then
                                'filter on Last Name with two names search result
                                queryObjects.SqlStmt.FilterFields.add(bbNameFields.bbNameFldLastName, bbSQLOperators.Likes, ESQLCompare.sqlNoParens, True, False, "#QUERYPLACEHOLDER1#")
                                ' In the comma form the surname goes to placeholder 1 and the
                                ' first name to placeholder 2. These later become @NAME0 and
                                ' @NAME1.
                                queryObjects.SqlStmt.FilterFields.add(bbNameFields.bbNameFldFirstName, bbSQLOperators.Likes, ESQLCompare.sqlOpenParen, False, True, "#QUERYPLACEHOLDER2#")
                            Else
                                ' For input in First Last order, the four filters pair the two
                                ' placeholders with first and last name in both orders, so John
                                ' Smith also matches a record stored with those names swapped.
                                queryObjects.SqlStmt.FilterFields.add(bbNameFields.bbNameFldFirstName, bbSQLOperators.Likes, ESQLCompare.sqlNoParens, True, False, "#QUERYPLACEHOLDER1#")
                                queryObjects.SqlStmt.FilterFields.add(bbNameFields.bbNameFldLastName, bbSQLOperators.Likes, ESQLCompare.sqlOpenParen, False, True, "#QUERYPLACEHOLDER2#")
                                queryObjects.SqlStmt.FilterFields.add(bbNameFields.bbNameFldLastName, bbSQLOperators.Likes, ESQLCompare.sqlCloseParen, True, False, "#QUERYPLACEHOLDER1#")
                                queryObjects.SqlStmt.FilterFields.add(bbNameFields.bbNameFldFirstName, bbSQLOperators.Likes, ESQLCompare.sqlOpenParen, False, True, "#QUERYPLACEHOLDER2#")
                            End If
                        End If

                        queryObjects.CheckUserCanViewConstituent = False

                        ' the Sql method of plRECs messes with the order of the parameters due
                        ' to the way it handles the sorting on the statement. In addition, a 
                        ' parameter can come up in the list but not in the generated sql through 
                        ' the use of the ByName parameters (#QUERYPLACEHOLDER1.. etc). That means 
                        ' we need to ensure that we handle the ordering ourselves, and that it is 
                        ' set in the statement. This is easier here than externally based on the 
                        ' SetSql method not being available statically.

                        sql = queryObjects.GetSql()
                    End Using

                    ' The parameter names given here must be the same as the ones added to the
                    ' command below. Renaming only one side leaves a parameter unbound.
                    If byName Then
                        'Takion query creates a custom SQL statement that is different than the generated SQL. 
                        'Place holders were chosen to help with SQL injection threats during query generation from Takion
                        'Replace places holders with the expected parameters used by this adapter request.
                        sql = QueryObjects.ReplaceStringPlaceHolders(sql, "@NAME0", "@NAME1", True)
                    End If

                    ' The cached SQL already holds the replaced parameter names, so later calls
                    ' with the same key reuse it and only bind new values.
                    If Not byQuery Then Me.CacheSqlStatement(cacheKey, sql)
                End If

                'Get Individuals from the database
                Using connection As SqlConnection = Me.REContext.GetDatabaseConnection()
                    ' A new connection and command are opened on every call, even when the SQL
                    ' came from the cache.
                    Using command As SqlCommand = connection.CreateCommand()

                        command.CommandType = CommandType.Text
                        command.CommandText = sql

                        If byName Then
                            ' Values are bound with a trailing % for prefix matching. Smi becomes
                            ' Smi%, which with the LIKE filters finds both Smith and Smiley.
                            command.Parameters.AddWithValue("@NAME0", nameArray(0) & "%")

                            ' @NAME1 is bound only for two-part names, because the single-name SQL
                            ' refers only to placeholder 1.
                            If nameArray.Length > 1 Then
                                command.Parameters.AddWithValue("@NAME1", nameArray(1) & "%")
                            End If
                        End If

                        'Populate the individuals list with the data returned from sql
                        Me.PopulateListFromSql(Of DTO.Individual)(connection, command, individuals, limit,
                            Function(reader As SqlDataReader) As DTO.Individual
                                'SELECT 
                                '     ConstituentID
                                '   , Name
                                '   , Last
                                '   , PrimaryIndividualName
                                '   , PrimaryIndividualTitle
                                '   , PrimaryBusinessName
                                '   , AddrLine1
                                '   , AddrLine3
                                '   , AddrLine4
                                '   , AddrLine5
                                '   , AddrTypeID
                                '   , InputCode
                                '   , AddrType
                                '   , dbo.fn_IsFavorite(ConstituentID)

                                ' combine our various address fields
                                Dim addressLine1 As String = ConvertDatabaseValue(Of String)(reader.GetValue(6))
                                ' Ordinals 6 to 12 are the address columns in the order they were
                                ' added to the select fields.
                                Dim addressLine3 As String = ConvertDatabaseValue(Of String)(reader.GetValue(7))
                                Dim addressLine4 As String = ConvertDatabaseValue(Of String)(reader.GetValue(8))
                                Dim addressLine5 As String = ConvertDatabaseValue(Of String)(reader.GetValue(9))
                                Dim addressTypeId As String = ConvertDatabaseValue(Of String)(reader.GetValue(10))
                                Dim addressInputCode As String = ConvertDatabaseValue(Of String)(reader.GetValue(11))
                                Dim addressTypeCode As String = ConvertDatabaseValue(Of String)(reader.GetValue(12))

                                ' Without address rights the address is Nothing. In VB, Nothing
                                ' compares equal to String.Empty, so the replacement below is
                                ' skipped. The type code is mapped to a table entry ID before the
                                ' full address is built.
                                Dim address As String = If(Me.REContext.Security.CanViewConstituentAddresses, CommonCode.BuildFullAddressNew(addressLine1, addressLine3, addressLine4, addressLine5, 0, GetTableEntryID(addressTypeCode, ECodeTableNumbers.CstAddrType),
                                                                            addressInputCode, addressTypeId), Nothing)
                                ' Each CRLF becomes two spaces; for example, 12 Main St, CRLF,
                                ' Springfield turns into 12 Main St  Springfield.
                                If address <> String.Empty Then
                                    'Expected by mobile client.
                                    address = address.Replace(vbCrLf, "  ")
                                End If

                                Dim returnConstituent As New DTO.Individual() _
                    With { .IndividualID = ConvertDatabaseValue(Of System.Nullable(Of Int32))(reader.GetValue(0)),
                            .Name = ConvertDatabaseValue(Of String)(reader.GetValue(1)),
                            .LastName = ConvertDatabaseValue(Of String)(reader.GetValue(2)),
                            .Address = address
                         }

                                ' fn_IsFavorite reports a favorite as -1, so only that exact value
                                ' marks the record as a favorite.
                                returnConstituent.IsFavorite = ConvertDatabaseValue(Of Nullable(Of Int32))(reader.GetValue(13)) = -1

                                ' Ordinal 3 holds the primary individual name only when this right
                                ' is granted; otherwise it holds the padding ID column. This check
                                ' therefore mirrors the choice made when selecting fields.
                                If Me.REContext.Security.CanViewRelationships_Individuals Then
                                    returnConstituent.SpouseName = ConvertDatabaseValue(Of String)(reader.GetValue(3))
                                End If
                                ' Title and business name are always selected, but they are copied
                                ' only when the user has organization-relationship rights.
                                If Me.REContext.Security.CanViewRelationships_Organizations Then
                                    returnConstituent.Position = ConvertDatabaseValue(Of String)(reader.GetValue(4))
                                    returnConstituent.Business = ConvertDatabaseValue(Of String)(reader.GetValue(5))
                                End If

                                Return returnConstituent
                            End Function)
                    End Using
                End Using
            End If
        End If

        ' Failed permissions or no matching rows also end here with an empty list; this method
        ' never throws for zero results.
        Return individuals
    End Function

    ''' <summary>
    ''' Returns the user's favorite organizations, the organization with organizationId when it is
    ''' above 0, or all organizations. A positive ID that yields no rows throws
    ''' RecordNotFoundException. Argument checks and limit handling match GetIndividuals.
    ''' </summary>
    Public Function GetOrganizationProfile(ByVal organizationId As Int32, ByVal favoritesOnly As Boolean, ByVal limit As Integer) As List(Of DTO.OrganizationProfile)
        If limit < 0 Then Throw New System.ArgumentException("Invalid limit argument: " & limit.ToString())
        If organizationId < 0 Then Throw New System.ArgumentException("Invalid organizationId argument: " & organizationId.ToString())
        If limit = 0 Or limit > MaxNumberOfRecords Then limit = MaxNumberOfRecords

        Dim organizations As New List(Of DTO.OrganizationProfile)

        If Not Me.REContext Is Nothing Then
            If Me.REContext.Security.CanViewConstituents Then

                Dim cacheKey As String = Me.REContext.GetCacheKey() & "GetOrganizationProfile" & ";"
                ' As in GetIndividuals, favoritesOnly takes priority over a positive ID. ID 0
                ' without favorites leaves the statement unfiltered.
                Dim byOrgId As Boolean = Not favoritesOnly AndAlso organizationId > 0

                If favoritesOnly Then
                    cacheKey &= "FavoritesOnly"
                ElseIf byOrgId Then
                    cacheKey &= "ByOrganizationId"
                End If

                ' Unlike a saved query, the ID search can be cached, because the ID is bound as a
                ' parameter rather than written into the SQL.
                Dim sql As String = Me.GetCachedSqlStatement(cacheKey)

                If sql = String.Empty Then
                    Using queryObjects As New QueryObjects(Me.REContext, bbQueryTypes.Organizations)

                        Dim selectFields As CSelectFields = queryObjects.SqlStmt.SelectFields
                        With selectFields
                            'Always select fields
                            If Me.REContext.Security.CanViewRelationships_Individuals = False Then
                                .add(bbConstituentFields.bbCstFldConstituentID, "", "")
                                .add(bbConstituentFields.bbCstFldConstituentID, "", "")
                            End If

                            .add(bbConstituentFields.bbCstFldConstituentID, "", "")
                            .add(bbConstituentFields.bbCstFldName, "", "")
                            .add(bbConstituentFields.bbCstFldFavoriteInd, "", "")

                            ' The address columns occupy ordinals 5 to 12. Without address rights,
                            ' eight ID columns fill the same positions so the column count stays
                            ' fixed.
                            If Me.REContext.Security.CanViewConstituentAddresses Then
                                .add(bbAddressFields.bbAddFldAddrLine1, "", "")
                                .add(bbAddressFields.bbAddFldAddrLine3, "", "")
                                .add(bbAddressFields.bbAddFldAddrLine4, "", "")
                                .add(bbAddressFields.bbAddFldAddrLine5, "", "")
                                .add(bbAddressFields.bbAddFldAddrTypeID, "", "")
                                .add(bbReferenceFields.bbRefFldInputCode, "", "")
                                .add(bbReferenceFields.bbRefFldAddrType, "", "")
                                .add(bbAddressFields.bbAddFldStateCode, "", "")

                            Else
                                .add(bbConstituentFields.bbCstFldConstituentID, "", "")
                                .add(bbConstituentFields.bbCstFldConstituentID, "", "")
                                .add(bbConstituentFields.bbCstFldConstituentID, "", "")
                                .add(bbConstituentFields.bbCstFldConstituentID, "", "")
                                .add(bbConstituentFields.bbCstFldConstituentID, "", "")
                                .add(bbConstituentFields.bbCstFldConstituentID, "", "")
                                .add(bbConstituentFields.bbCstFldConstituentID, "", "")
                                .add(bbConstituentFields.bbCstFldConstituentID, "", "")

                            End If
                        End With
                        Me.ReleaseComObject(selectFields)

                        If favoritesOnly Then
                            'filter for IsFavorite = True
                            queryObjects.SqlStmt.FilterFields.add(bbReferenceFields.bbRefFldUserDefined9, bbSQLOperators.Equals, ESQLCompare.sqlNoParens, False, False, -1)

                        ElseIf byOrgId Then
                            'filter for id
                            queryObjects.SqlStmt.FilterFields.add(bbConstituentFields.bbCstFldConstituentID, bbSQLOperators.Equals, ESQLCompare.sqlNoParens, False, False, QueryObjects.QueryNumberPlaceHolder1)
                        End If

                        sql = queryObjects.GetSql()
                    End Using

                    ' The integer placeholder is swapped for OrganizationIdSqlParameter, the same
                    ' name that is bound to organizationId on the command below.
                    If byOrgId Then
                        'TakION builds this sql with the int value instead of a requestbase parameter.
                        'Replace temp integer place holder with the correct parameter to be used in this case
                        sql = QueryObjects.ReplaceIntegerPlaceHolder(sql, OrganizationIdSqlParameter)
                    End If

                    ' Inserts two scalar subqueries right after SELECT, which yields contact name
                    ' and contact type at ordinals 0 and 1. This runs before caching, so the
                    ' cached text already includes them.
                    If Me.REContext.Security.CanViewRelationships_Individuals Then
                        sql = sql.Replace("SELECT", "SELECT (" & GetOrganizationContactSql(ConstituentQueryFields.IndividualRelationship_Name) & "), (" & GetOrganizationContactSql(ConstituentQueryFields.IndividualRelationship_ContactType) & "), ")
                    End If
                    Me.CacheSqlStatement(cacheKey, sql)
                End If

                'Get Organizations from the database
                Using connection As SqlConnection = Me.REContext.GetDatabaseConnection()
                    Using command As SqlCommand = connection.CreateCommand()

                        command.CommandType = CommandType.Text
                        command.CommandText = sql

                        If byOrgId Then
                            ' Only the ID mode binds a parameter; the favorites SQL and the
                            ' unfiltered SQL take none.
                            command.Parameters.AddWithValue(OrganizationIdSqlParameter, organizationId)
                        End If

                        'Populate the organizations list with the data returned from sql
                        Me.PopulateListFromSql(Of DTO.OrganizationProfile)(connection, command, organizations, limit,
                            Function(reader As SqlDataReader) As DTO.OrganizationProfile

                                ' Ordinal 2 is the constituent ID in both column layouts because
                                ' of the padding added above.
                                Dim constituentId As System.Nullable(Of Int32) = ConvertDatabaseValue(Of System.Nullable(Of Int32))(reader.GetValue(2))

                                Dim returnOrganization As New DTO.OrganizationProfile() _
                                    With {.OrganizationID = constituentId,
                                          .Name = ConvertDatabaseValue(Of String)(reader.GetValue(3))
                                        }

                                ' As in GetIndividuals, -1 marks a favorite.
                                returnOrganization.IsFavorite = ConvertDatabaseValue(Of System.Nullable(Of Int32))(reader.GetValue(4)) = -1

                                'Check if the user has a relationship with the constituent and can see individuals.
                                If Me.REContext.Security.CanViewRelationships_Individuals Then
                                    ' Ordinals 0 and 1 are the prepended contact subqueries and
                                    ' are read only when they were added, under the same right.
                                    returnOrganization.PrimaryContact = ConvertDatabaseValue(Of String)(reader.GetValue(0))
                                    returnOrganization.PrimaryContactType = ConvertDatabaseValue(Of String)(reader.GetValue(1))
                                End If

                                If Me.REContext.Security.CanViewConstituentAddresses Then
                                    ' Type and addressTypeCode both come from ordinal 11, the
                                    ' address-type reference column.
                                    Dim addressType As String = ConvertDatabaseValue(Of String)(reader.GetValue(11))
                                    Dim addressLine1 As String = ConvertDatabaseValue(Of String)(reader.GetValue(5))
                                    Dim addressLine3 As String = ConvertDatabaseValue(Of String)(reader.GetValue(6))
                                    Dim addressLine4 As String = ConvertDatabaseValue(Of String)(reader.GetValue(7))
                                    Dim addressLine5 As String = ConvertDatabaseValue(Of String)(reader.GetValue(8))
                                    Dim addressTypeId As String = ConvertDatabaseValue(Of String)(reader.GetValue(9))
                                    Dim addressInputCode As String = ConvertDatabaseValue(Of String)(reader.GetValue(10))
                                    Dim addressTypeCode As String = ConvertDatabaseValue(Of String)(reader.GetValue(11))

                                    returnOrganization.PreferredAddress = New DTO.Address _
                                        With {.Address = addressLine1,
                                              .City = addressLine3,
                                              .State = addressLine4,
                                              .Zip = addressLine5,
                                              .FullAddress = CommonCode.BuildFullAddressNew(addressLine1, addressLine3, addressLine4, addressLine5, 0, GetTableEntryID(addressTypeCode, _
                                                                                   ECodeTableNumbers.CstAddrType), addressInputCode, addressTypeId),
                                               .Type = addressType}
                                End If

                                ' Each row triggers two more lookups with a limit of 1, which
                                ' serve only as existence checks. constituentId.Value needs a
                                ' non-null ID at ordinal 2.
                                returnOrganization.HasValidEmail = Me.GetConstituentEmailAddresses(constituentId.Value, False, 1).Count > 0
                                returnOrganization.HasValidPhone = Me.GetConstituentPhoneNumbers(constituentId.Value, False, 1, False).Count > 0

                                Return returnOrganization
                            End Function)
                    End Using
                End Using

            End If

            ' This check sits outside the CanViewConstituents block, so a positive ID also throws
            ' when that right is missing. With favoritesOnly and ID 42, the favorites query
            ' ignores the ID, so this throws only when the user has no favorites at all.
            If organizationId > 0 AndAlso organizations.Count() = 0 Then
                'No values are returned to the mobile client if the user no longer has permissions to the record.
                Throw New RecordNotFoundException()
            End If
        End If

        Return organizations
    End Function

#End Region

End Class
