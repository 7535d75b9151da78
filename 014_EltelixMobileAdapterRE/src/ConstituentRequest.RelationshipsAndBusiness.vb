Imports System.Data.SqlClient

Imports Eltelix.Mobile.Adapter.Common
Imports Eltelix.Mobile.Adapter.RE.REContext
Imports Eltelix.Mobile.Adapter.RE.RequestBase
Imports Eltelix.Mobile.Common
Imports Eltelix.Mobile.DTO
Imports Eltelix.PIA.RE7.BBInterfaces
Imports Eltelix.PIA.RE7.REQUEX

Partial Friend NotInheritable Class ConstituentRequest
  Inherits RequestBase

  Private Sub GetConstituentSolicitorRelationships(ByVal constituentId As Integer, ByVal favoritesOnly As Boolean, ByVal limit As Integer, ByVal conn As SqlConnection, ByVal list As List(Of ConstituentRelationship))
    ' Without the view right no query runs and the caller's list is left unchanged.
    If Not REContext.Security.CanViewRelationships_AssignedSolicitors Then
      Exit Sub
    End If

    ' The key suffix must match the shape of the SQL. There are three variants: plain,
    ' FavoritesOnly and ByConstituentId. Any new filter that changes the generated text needs
    ' its own suffix, or an older cached statement without that filter would be reused.
    Dim cacheKey As String = REContext.GetCacheKey() + "GetConstituentSolicitorRelationships;"
    ' Favorites mode ignores the ID. A constituentId of zero or less means no ID filter, so
    ' every relationship row the user can see is returned.
    Dim filterById As Boolean = (Not favoritesOnly) AndAlso (constituentId > 0)

    If favoritesOnly Then
      cacheKey += "FavoritesOnly"
    Else
      If filterById Then
        cacheKey += "ByConstituentId"
      End If
    End If

    ' Get the SQL statement from the cache
    Dim sql As String = GetCachedSqlStatement(cacheKey)

    ' If it's not in the cache we need to create it
    If String.IsNullOrEmpty(sql) Then
      ' empty statement . . . just execute a simple switch on query type
      Using requex As New QueryObjects(REContext, bbQueryTypes.Relationships)
        ' Include fields needed to get relationship data
        With requex.SqlStmt
          Dim selectFields As CSelectFields = .SelectFields
          With selectFields
            .add(BBFieldIDs.KeyID, vbNullString, vbNullString)
            .add(RelBaseFields.aint_constituent_Id, vbNullString, vbNullString)
            .add(RelBaseFields.aint_key_name_id, vbNullString, vbNullString)
            .add(SolicitorRelFields.abyt_indiv_ind, vbNullString, vbNullString)
          End With
          ' Only the local reference to the COM collection is released here. selectFields must
          ' not be used after this line.
          ReleaseComObject(selectFields)

          ' Exclude gifts
          .FilterFields.add(SolicitorRelFields.abyt_indiv_ind, bbSQLOperators.bbsoBlank, ESQLCompare.bbsqlcExactMatch, False, False)

          If favoritesOnly Then
            ' apply where clause to restrict results to Favorites items only
            .FilterFields.add(RelBaseFields.FaveFlag, bbSQLOperators.bbsoEqualTo, ESQLCompare.bbsqlcExactMatch, False, False, bbTF.bbtrue)
          End If

          If filterById Then
            ' This integer is not the real ID. The generated text goes through
            ' ReplaceIntegerPlaceHolder with @CONSTITUENTID before caching, so one cached
            ' statement serves every constituent and the ID is bound at execution.
            .FilterFields.add(RelBaseFields.ConstituentID, bbSQLOperators.bbsoEqualTo, ESQLCompare.bbsqlcExactMatch, False, False, QueryObjects.QueryNumberPlaceHolder1)
          End If

          ' Construct the actual SQL statement text
          sql = requex.GetSql()
        End With
      End Using

      If filterById Then
        sql = QueryObjects.ReplaceIntegerPlaceHolder(sql, ConstituentIdSqlParameter)
      End If

      ' Since the SQL statement is an expensive operation, we
      ' can cache it for later use
      CacheSqlStatement(cacheKey, sql)
    End If

    ' 2) Execute SQL and populate output list
    Using sqlCmd As SqlCommand = conn.CreateCommand()
      sqlCmd.CommandType = CommandType.Text
      sqlCmd.CommandText = sql

      If filterById Then
        ' The parameter is added under the same condition that put the placeholder into the
        ' cached SQL. The two must stay in step, or the command has an unbound name or an unused
        ' parameter.
        sqlCmd.Parameters.AddWithValue(ConstituentIdSqlParameter, constituentId)
      End If

      Dim parameters As GetConstituentRelationshipParameters = New GetConstituentRelationshipParameters(RelationshipCategory.Solicitor)
      ' The value is the reader ordinal that GetConstituentRelationship reads RelationshipID
      ' from. Here it is 3, the fourth field selected above (abyt_indiv_ind). Adding or
      ' reordering select fields shifts which column this picks up.
      parameters.ExtraFields.Add(RelationshipExtraField.RelationshipId, 3)

      ' Rows are added to the caller's list, so results from the other relationship queries
      ' filled into the same list are kept.
      Me.PopulateListFromSql(conn, sqlCmd, list, limit, parameters, AddressOf GetConstituentRelationship)
    End Using
  End Sub

  Private Sub GetConstituentEducationRelationships(ByVal constituentId As Integer, ByVal favoritesOnly As Boolean, ByVal limit As Integer, ByVal conn As SqlConnection, ByVal list As List(Of ConstituentRelationship))
    ' Without the education view right no query runs and the list is left unchanged.
    If Not REContext.Security.CanViewRelationships_Education Then
      Exit Sub
    End If

    Dim cacheKey As String = REContext.GetCacheKey() + "GetConstituentEducationRelationships;"
    Dim filterById As Boolean = (Not favoritesOnly) AndAlso (constituentId > 0)

    If favoritesOnly Then
      cacheKey += "FavoritesOnly"
    Else
      If filterById Then
        cacheKey += "ByConstituentId"
      End If
    End If

    ' Get the SQL statement from the cache
    Dim sql As String = GetCachedSqlStatement(cacheKey)

    ' If it's not in the cache we need to create it
    If String.IsNullOrEmpty(sql) Then
      ' empty statement . . . just execute a simple switch on query type
      Using requex As New QueryObjects(REContext, bbQueryTypes.Relationships)
        ' Include fields needed to get relationship data
        With requex.SqlStmt
          .SelectFields.add(BBFieldIDs.KeyID, vbNullString, vbNullString)
          .SelectFields.add(EducationRelFields.EducationSchoolLongValue, vbNullString, vbNullString)
          .SelectFields.add(EducationRelFields.Graduation_Year, vbNullString, vbNullString)

          ' Exclude gifts
          .FilterFields.add(EducationRelFields.IsGift, bbSQLOperators.bbsoNotEqualTo, ESQLCompare.bbsqlcExactMatch, False, False, 0)

          If favoritesOnly Then
            ' apply where clause to restrict results to Favorites items only
            .FilterFields.add(RelBaseFields.FaveFlag, bbSQLOperators.bbsoEqualTo, ESQLCompare.bbsqlcExactMatch, False, False, bbTF.bbtrue)
          End If

          If filterById Then
            .FilterFields.add(RelBaseFields.ConstituentID, bbSQLOperators.bbsoEqualTo, ESQLCompare.bbsqlcExactMatch, False, False, QueryObjects.QueryNumberPlaceHolder1)
          End If

          ' Construct the actual SQL statement text
          sql = requex.GetSql()
        End With
      End Using

      If filterById Then
        sql = QueryObjects.ReplaceIntegerPlaceHolder(sql, ConstituentIdSqlParameter)
      End If

      ' Since the SQL statement is an expensive operation, we
      ' can cache it for later use
      CacheSqlStatement(cacheKey, sql)
    End If

    ' 2) Execute SQL and populate output list
    Using sqlCmd As SqlCommand = conn.CreateCommand()
      sqlCmd.CommandType = CommandType.Text
      sqlCmd.CommandText = sql

      If filterById Then
        sqlCmd.Parameters.AddWithValue(ConstituentIdSqlParameter, constituentId)
      End If

      Dim parameters As GetConstituentRelationshipParameters = New GetConstituentRelationshipParameters(RelationshipCategory.Education)

      ' Rows are added to the caller's list alongside those of the other relationship
      ' categories.
      Me.PopulateListFromSql(conn, sqlCmd, list, limit, parameters, AddressOf GetConstituentRelationship)
    End Using
  End Sub

  Private Sub GetConstituentFundRelationships(ByVal constituentId As Integer, ByVal favoritesOnly As Boolean, ByVal limit As Integer, ByVal conn As SqlConnection, ByVal list As List(Of ConstituentRelationship))
    ' Without the funds view right no query runs and the list is left unchanged.
    If Not REContext.Security.CanViewRelationships_Funds Then
      Exit Sub
    End If

    Dim cacheKey As String = REContext.GetCacheKey() + "GetConstituentFundRelationships;"
    Dim filterById As Boolean = (Not favoritesOnly) AndAlso (constituentId > 0)

    If favoritesOnly Then
      cacheKey += "FavoritesOnly"
    Else
      If filterById Then
        cacheKey += "ByConstituentId"
      End If
    End If

    ' Get the SQL statement from the cache
    Dim sql As String = GetCachedSqlStatement(cacheKey)

    ' If it's not in the cache we need to create it
    If String.IsNullOrEmpty(sql) Then
      ' empty statement . . . just execute a simple switch on query type
      Using requex As New QueryObjects(REContext, bbQueryTypes.Relationships)
        ' Include fields needed to get relationship data
        With requex.SqlStmt
          .SelectFields.add(BBFieldIDs.KeyID, vbNullString, vbNullString)
          .SelectFields.add(FundsRelFields.Description, vbNullString, vbNullString)
          .SelectFields.add(FundsRelFields.Credit_Given, vbNullString, vbNullString)

          ' Exclude gifts
          .FilterFields.add(FundsRelFields.IsGift, bbSQLOperators.bbsoNotEqualTo, ESQLCompare.bbsqlcExactMatch, False, False, 0)

          If favoritesOnly Then
            ' apply where clause to restrict results to Favorites items only
            .FilterFields.add(RelBaseFields.FaveFlag, bbSQLOperators.bbsoEqualTo, ESQLCompare.bbsqlcExactMatch, False, False, bbTF.bbtrue)
          End If

          If filterById Then
            .FilterFields.add(RelBaseFields.ConstituentID, bbSQLOperators.bbsoEqualTo, ESQLCompare.bbsqlcExactMatch, False, False, QueryObjects.QueryNumberPlaceHolder1)
          End If

          ' Construct the actual SQL statement text
          sql = requex.GetSql()
        End With
      End Using

      If filterById Then
        sql = QueryObjects.ReplaceIntegerPlaceHolder(sql, ConstituentIdSqlParameter)
      End If

      ' Since the SQL statement is an expensive operation, we
      ' can cache it for later use
      CacheSqlStatement(cacheKey, sql)
    End If

    ' 2) Execute SQL and populate output list
    Using sqlCmd As SqlCommand = conn.CreateCommand()
      sqlCmd.CommandType = CommandType.Text
      sqlCmd.CommandText = sql

      If filterById Then
        sqlCmd.Parameters.AddWithValue(ConstituentIdSqlParameter, constituentId)
      End If

      Dim parameters As GetConstituentRelationshipParameters = New GetConstituentRelationshipParameters(RelationshipCategory.Fund)

      ' Rows are added to the caller's list alongside those of the other relationship
      ' categories.
      Me.PopulateListFromSql(conn, sqlCmd, list, limit, parameters, AddressOf GetConstituentRelationship)
    End Using
  End Sub

  ''' <summary>
  ''' The first three ordinals are always ConstituentID, Name and Relationship. Every query passed
  ''' here must select its three leading fields in that meaning and order. Any extra fields are
  ''' read only through the ordinals in ExtraFields.
  ''' </summary>
  Private Function GetConstituentRelationship(ByVal reader As SqlDataReader, ByVal parameters As Object) As ConstituentRelationship
    ' Any other object type passed as parameters throws InvalidCastException.
    Dim relParams As GetConstituentRelationshipParameters = CType(parameters, GetConstituentRelationshipParameters)
    Dim relationship As ConstituentRelationship = New ConstituentRelationship()
    relationship.Category = relParams.Category.ToString()
    relationship.ConstituentID = ConvertDatabaseValue(Of Integer?)(reader.GetValue(0))
    relationship.Name = ConvertDatabaseValue(Of String)(reader.GetValue(1))
    relationship.Relationship = ConvertDatabaseValue(Of String)(reader.GetValue(2))

    If relParams.ExtraFields IsNot Nothing AndAlso relParams.ExtraFields.Count > 0 Then
      If relParams.ExtraFields.ContainsKey(RelationshipExtraField.RelationshipId) Then
        relationship.RelationshipID = ConvertDatabaseValue(Of Integer?)(reader.GetValue(relParams.ExtraFields.Item(RelationshipExtraField.RelationshipId)))
      End If

      If relParams.ExtraFields.ContainsKey(RelationshipExtraField.IsConstituent) Then
        relationship.IsConstituent = ConvertDatabaseValue(Of Boolean)(reader.GetValue(relParams.ExtraFields.Item(RelationshipExtraField.IsConstituent)))
      End If

      If relParams.ExtraFields.ContainsKey(RelationshipExtraField.IsContact) Then
        relationship.IsContact = ConvertDatabaseValue(Of Boolean)(reader.GetValue(relParams.ExtraFields.Item(RelationshipExtraField.IsContact)))
      End If

      If relParams.ExtraFields.ContainsKey(RelationshipExtraField.ContactType) Then
        relationship.ContactType = ConvertDatabaseValue(Of String)(reader.GetValue(relParams.ExtraFields.Item(RelationshipExtraField.ContactType)))
      End If
    End If

    'WS 0000004489, SOLICITOR AND FUND RELATIONSHIPS NEED TO BE INCLUDED IN ADDITIONAL VIEW FINDER FIELDS FOR IMAGE UPLOAD.
    'RelationshipId can be null in some fund relationships, for image upload, fund relationship images will be uploaded against userId=0. Also with solicitor relationship in image upload we need the 
    '@RELATIONSHIPID parameter so we need to set it to zero instead of null.
    If relationship.RelationshipID Is Nothing Then
      relationship.RelationshipID = New Integer?(0)
    End If

    Return relationship
  End Function

  Private Function GetIndividualDetails(ByVal reader As SqlDataReader) As IndividualDetails
    ' Column 0 must hold a value. Calling Value on an empty Integer? throws
    ' InvalidOperationException.
    Dim constituentId As Integer = ConvertDatabaseValue(Of Integer?)(reader.GetValue(0)).Value
    ' Major version 793 and above formats the birthday as ISO, older ones as MDY, whatever the
    ' variable name says.
    Dim ddFmtMDY As EFormatDescriptors = If(ReVersion.Major >= 793, EFormatDescriptors.bbwfFmtDateISO, EFormatDescriptors.bbwfFmtDateMDY)
    Dim individualDetails As IndividualDetails = New IndividualDetails
    individualDetails.IndividualID = constituentId
    individualDetails.Name = ConvertDatabaseValue(Of String)(reader.GetValue(1))
    individualDetails.Addressee = ConvertDatabaseValue(Of String)(reader.GetValue(2))
    individualDetails.Nickname = ConvertDatabaseValue(Of String)(reader.GetValue(3))
    individualDetails.Birthday = FieldFormatter.FormatField(ddFmtMDY, ConvertDatabaseValue(Of String)(reader.GetValue(4)), False)
    individualDetails.Age = ConvertDatabaseValue(Of Integer?)(reader.GetValue(5))

    ' Columns 6 to 12 are always present in the row but are only copied when the matching view
    ' right is held. Otherwise those properties keep their defaults.
    If REContext.Security.CanViewRelationships_Organizations Then
      individualDetails.Position = ConvertDatabaseValue(Of String)(reader.GetValue(6))
      individualDetails.Company = ConvertDatabaseValue(Of String)(reader.GetValue(7))
    End If

    If REContext.Security.CanViewRelationships_Education Then
      individualDetails.School = ConvertDatabaseValue(Of String)(reader.GetValue(8))
      individualDetails.ClassOf = ConvertDatabaseValue(Of String)(reader.GetValue(9))
    End If

    If REContext.Security.CanViewRelationships_Individuals Then
      Dim relativeId As Integer? = ConvertDatabaseValue(Of Integer?)(reader.GetValue(10))

      ' A spouse is attached only when a relative ID is present. Its ConstituentID is the
      ' individual's own ID and its RelationshipID is the relative's ID.
      If relativeId.HasValue Then
        Dim spouse As ConstituentRelationship = New ConstituentRelationship
        spouse.ConstituentID = constituentId
        spouse.RelationshipID = relativeId
        spouse.Name = ConvertDatabaseValue(Of String)(reader.GetValue(11))
        spouse.IsConstituent = ConvertDatabaseValue(Of Boolean)(reader.GetValue(12))
        individualDetails.Spouse = spouse
      End If
    End If

    Return individualDetails
  End Function

  ''' <summary>
  ''' The object passed in is updated in place. If no row is found, Company and Position keep
  ''' whatever values they already had.
  ''' </summary>
  Private Sub GetSpouseBusinessInformation(ByVal constitID As Integer, ByRef spouseDetails As IndividualDetails)
    Dim spouseSQL As String = String.Empty

    ' Here the ID is written straight into the filter instead of a placeholder. The SQL text
    ' therefore differs per constituent, and it is rebuilt on every call rather than cached.
    Using requex As New QueryObjects(REContext, bbQueryTypes.TempIndividualRelationships)
      ' field(s) to be returned . . .
      With requex.SqlStmt
        .SelectFields.add(SpouseRelFields.OrganizationName, vbNullString, vbNullString)
        .SelectFields.add(SpouseRelFields.OrganizationPosition, vbNullString, vbNullString)

        ' create WHERE clause(s) . . .
        .FilterFields.add(BBFieldIDs.KeyID, bbSQLOperators.bbsoEqualTo, ESQLCompare.bbsqlcExactMatch, False, False, constitID)
        ' The result is limited to relatives who are constituents, which is why only the first
        ' row is read below.
        .FilterFields.add(SpouseRelFields.Relative_Is_Constituent, bbSQLOperators.bbsoEqualTo, ESQLCompare.bbsqlcFilledNoCase, False, False, bbTF.bbtrue)

        ' construct the actual SQL statement text
        spouseSQL = requex.GetSql
      End With
    End Using

    ' get the spouse organization information
    Using cnx As SqlConnection = REContext.GetDatabaseConnection
      Using cmd As SqlCommand = cnx.CreateCommand
        cmd.CommandType = CommandType.Text
        cmd.CommandText = spouseSQL
        Using rdr As SqlDataReader = cmd.ExecuteReader
          ' allow 1 row executing the sql
          ' as filter clause contains the relative is constituent field
          If rdr.Read Then
            spouseDetails.Company = ConvertDatabaseValue(Of String)(rdr.GetValue(0))
            spouseDetails.Position = ConvertDatabaseValue(Of String)(rdr.GetValue(1))
          End If
        End Using
      End Using
    End Using
  End Sub

  Private Sub GetIndividualRelationshipBusinessInformation(ByVal constitID As Integer, ByRef details As IndividualDetails)
    Using cnx As SqlConnection = REContext.GetDatabaseConnection()
      ' The key indicator decides which fields and filters are used. It is looked up first and
      ' becomes part of the cache key, so each indicator gets its own cached statement.
      Dim keyIndicator As bbKeyIndicator = GetKeyIndicatorForConstitutent(constitID, cnx)
      Dim cacheKey As String = REContext.GetCacheKey() + "GetIndividualRelationshipBusinessInformation;" + keyIndicator.ToString()
      Dim sql As String = GetCachedSqlStatement(cacheKey)

      If String.IsNullOrEmpty(sql) Then
        Using requex As New QueryObjects(REContext, bbQueryTypes.Relationships)
          ' field(s) to be returned . . .
          With requex.SqlStmt
            ' For the Relationships indicator the company and position come from the household
            ' relationship, limited to relatives who are constituents. Otherwise they come from
            ' the key name's own fields.
            If keyIndicator = bbKeyIndicator.Relationships Then
              .SelectFields.add(HouseholdRelFields.OrganizationName, vbNullString, vbNullString)
              .SelectFields.add(HouseholdRelFields.OrganizationPosition, vbNullString, vbNullString)
              .FilterFields.add(HouseholdRelFields.Relative_Is_Constituent, bbSQLOperators.bbsoEqualTo, ESQLCompare.bbsqlcFilledNoCase, False, False, bbTF.bbtrue)
            Else
              .SelectFields.add(BBFieldIDs.KeyNameCompany, vbNullString, vbNullString)
              .SelectFields.add(BBFieldIDs.KeyNamePosition, vbNullString, vbNullString)
            End If

            ' create WHERE clause(s) . . .
            .FilterFields.add(BBFieldIDs.KeyID, bbSQLOperators.bbsoEqualTo, ESQLCompare.bbsqlcFilledNoCase, False, False, QueryObjects.QueryNumberPlaceHolder1)
            ' This is the second placeholder. It is paired with @RELATIONSHIPID when the
            ' placeholders are replaced below.
            .FilterFields.add(HouseholdRelFields.Relationship_Record_ID, bbSQLOperators.bbsoEqualTo, ESQLCompare.bbsqlcFilledNoCase, False, False, QueryObjects.QueryNumberPlaceHolder2)

            ' construct the actual SQL statement text
            sql = requex.GetSql()
          End With
        End Using

        ' The parameter names are passed in the order their placeholder filters were added: the
        ' key ID first, the relationship record second. Keep both orders aligned.
        sql = QueryObjects.ReplaceIntegerPlaceHolders(sql, IndividualIdSqlParameter, RelationshipIdSqlParameter)
        CacheSqlStatement(cacheKey, sql)
      End If

      ' get the individual relationship business information
      Using cmd As SqlCommand = cnx.CreateCommand
        cmd.CommandType = CommandType.Text
        cmd.CommandText = sql
        cmd.Parameters.AddWithValue(IndividualIdSqlParameter, constitID)
        ' The relationship record ID is taken from details.IndividualID, while constitID
        ' supplies the key ID.
        cmd.Parameters.AddWithValue(RelationshipIdSqlParameter, details.IndividualID)
        Using rdr As SqlDataReader = cmd.ExecuteReader
          ' allow 1 row executing the sql
          ' as filter clauses contain the relationship id . . .
          If rdr.Read Then
            details.Company = ConvertDatabaseValue(Of String)(rdr.GetValue(0))
            details.Position = ConvertDatabaseValue(Of String)(rdr.GetValue(1))
          End If
        End Using
      End Using
    End Using
  End Sub

End Class
