Imports System.Collections.Generic
Imports System.Data
Imports System.Data.SqlClient
Imports Eltelix.Mobile.Adapter.Common
Imports Eltelix.Mobile.DTO
Imports Eltelix.PIA.RE7.BBInterfaces
Imports Eltelix.PIA.RE7.BBREAPI
Imports Eltelix.PIA.RE7.REQUEX
Imports Eltelix.PIA.RE7.SuperData7_2

Partial Friend NotInheritable Class ConstituentRequest
 Inherits RequestBase

#Region "GetIndividualDetails"

 ''' <summary>
 ''' A limit of 0 means MaxNumberOfRecords, and larger limits are capped to it. Favourites take
 ''' priority over the id. With no favourites and an id of 0 or less, no filter is added and every
 ''' individual the query returns is read, up to the limit.
 ''' </summary>
 Public Function GetIndividualDetails(ByVal individualId As Integer, ByVal favoritesOnly As Boolean, ByVal limit As Integer) As List(Of IndividualDetails)

  If limit = 0 Or limit > Eltelix.Mobile.Adapter.RE.RequestBase.MaxNumberOfRecords Then limit = Eltelix.Mobile.Adapter.RE.RequestBase.MaxNumberOfRecords

  Dim detailsList As New List(Of IndividualDetails)()

  If REContext IsNot Nothing Then

   If REContext.Security.CanViewConstituents Then

    Dim sql As String = Nothing

    Dim cacheKey As String = REContext.GetCacheKey() & "GetIndividualDetails;"

    ' The id filter is used only when favourites are off, so favoritesOnly with a positive id
    ' returns favourites and ignores the id.
    Dim queryByIndividualId As Boolean = (Not favoritesOnly AndAlso individualId > 0)

    ' With neither favourites nor an id, the key stays "GetIndividualDetails;", which names the
    ' unfiltered statement. The two filtered shapes get their own suffixes, so the three shapes
    ' never share cached SQL.
    If favoritesOnly Then cacheKey &= "FavoritesOnly" Else If queryByIndividualId Then cacheKey &= "ByIndividualId"

    ' The selected fields depend on the security flags read while the SQL is built. Reusing cached
    ' SQL is therefore correct only where REContext.GetCacheKey separates contexts whose
    ' permissions differ.
    sql = GetCachedSqlStatement(cacheKey)

    If (String.IsNullOrEmpty(sql)) Then

     Using query As New QueryObjects(REContext, bbQueryTypes.bbQueryDataForm)

      ' Column ordinals are fixed by the order of these Add calls. 0 to 5 are id, name, addressee,
      ' nickname, birthdate and age. 6 and 7 are position and business, 8 and 9 are school and
      ' class, and 10 to 12 are the spouse fields, 13 columns in all.
      Dim selectFields As CSelectFields = query.SqlStmt.SelectFields

      With selectFields

       'Fields needed for IndividualDetails
       .add(ConstituentQueryFields.RecordID, "", "")
       .add(ConstituentQueryFields.Name, "", "")
       .add(ConstituentQueryFields.Addressee, "", "")
       .add(ConstituentQueryFields.Nickname, "", "")
       .add(ConstituentQueryFields.[Birthdate], "", "")
       .add(ConstituentQueryFields.Age, "", "")

       ' Without this permission, RecordID is added twice so columns 6 and 7 still exist and the
       ' later ordinals do not shift.
       If REContext.Security.CanViewRelationships_Organizations Then
        .add(ConstituentQueryFields.Position, "", "")
        .add(ConstituentQueryFields.Business, "", "")
       Else
        .add(ConstituentQueryFields.RecordID, "", "")
        .add(ConstituentQueryFields.RecordID, "", "")
       End If

       ' The two RecordID fillers keep columns 8 and 9 in place when education relationships may
       ' not be viewed.
       If REContext.Security.CanViewRelationships_Education Then
        .add(ConstituentQueryFields.PrimarySchoolName, "", "")
        .add(ConstituentQueryFields.PrimaryClassOf, "", "")
       Else
        .add(ConstituentQueryFields.RecordID, "", "")
        .add(ConstituentQueryFields.RecordID, "", "")
       End If

       'Relationships with Individuals (CP_IndividualCP_Individual)
       If REContext.Security.CanViewRelationships_Individuals Then
        ' Three fields or three fillers, so the column count stays 13 under every combination of
        ' permissions.
        .add(ConstituentQueryFields.SpouseId, "", "")
        .add(ConstituentQueryFields.SpouseName, "", "")
        .add(ConstituentQueryFields.SpouseIsAConstituent, "", "")
       Else
        .add(ConstituentQueryFields.RecordID, "", "")
        .add(ConstituentQueryFields.RecordID, "", "")
        .add(ConstituentQueryFields.RecordID, "", "")
       End If

      End With

      ' The COM reference to the field collection is released once the fields are added, and the
      ' filters below reach SqlStmt again through query.
      ReleaseComObject(selectFields)

      If favoritesOnly Then
       ' The favourite flag is compared with bbTF.bbTrue converted to an integer.
       query.SqlStmt.FilterFields.add(ConstituentQueryFields.IsFavorite, bbSQLOperators.bbSQLOpEqual, ESQLCompare.esqlCompareNone, False, False, CInt(bbTF.bbTrue))
      Else
       ' The number placeholder stands in for the id so the generated SQL does not embed any
       ' particular value and can be cached.
       If queryByIndividualId Then query.SqlStmt.FilterFields.add(ConstituentQueryFields.RecordID, bbSQLOperators.bbSQLOpEqual, ESQLCompare.esqlCompareNone, False, False, QueryObjects.QueryNumberPlaceHolder1)
      End If

      ' GetSql must run inside the Using block, before the query object is disposed.
      sql = query.GetSql()

     End Using

     ' The placeholder becomes the parameter name before caching, so the cached SQL already
     ' matches the parameter added to the command.
     If queryByIndividualId Then sql = QueryObjects.ReplaceIntegerPlaceHolder(sql, ConstituentRequest.IndividualIdSqlParameter)

     CacheSqlStatement(cacheKey, sql)

    End If

    Using dbConnection As SqlConnection = REContext.GetDatabaseConnection()
     Using dbCommand As SqlCommand = dbConnection.CreateCommand()

      dbCommand.CommandType = Data.CommandType.Text
      dbCommand.CommandText = sql
      ' The parameter is added only for the id shape, because the other two statements have no
      ' placeholder.
      If queryByIndividualId Then dbCommand.Parameters.AddWithValue(ConstituentRequest.IndividualIdSqlParameter, individualId)

      ' Rows are mapped by the GetIndividualDetails overload that takes a reader. Any change to
      ' the field order above must be matched there.
      PopulateListFromSql(dbConnection, dbCommand, detailsList, limit,
       Function(reader As SqlDataReader) GetIndividualDetails(reader))

     End Using
    End Using

   End If

   ' This check sits outside the permission test. A positive id therefore raises
   ' RecordNotFoundException when no row comes back, when constituents may not be viewed, and when
   ' favoritesOnly finds no favourites.
   If individualId > 0 AndAlso detailsList.Count = 0 Then Throw New RecordNotFoundException()

  End If

  Return detailsList

 End Function

#End Region

#Region "GetIndividualProfile"

 ''' <summary>
 ''' Unlike GetIndividualDetails, negative limits and ids are rejected before any work. The caching
 ''' and favourite-over-id rules are the same.
 ''' </summary>
 Public Function GetIndividualProfile(ByVal individualId As Integer, ByVal favoritesOnly As Boolean, ByVal limit As Integer) As List(Of IndividualProfile)

  If limit < 0 Then
   Throw New ArgumentException("Invalid Limit argument: " & limit.ToString())
  End If

  If individualId < 0 Then
   Throw New ArgumentException("Invalid individualId argument: " & individualId.ToString())
  End If

  If limit = 0 Or limit > Eltelix.Mobile.Adapter.RE.RequestBase.MaxNumberOfRecords Then limit = Eltelix.Mobile.Adapter.RE.RequestBase.MaxNumberOfRecords

  Dim individualProfiles As New List(Of IndividualProfile)()

  If REContext IsNot Nothing Then

   If REContext.Security.CanViewConstituents Then

    ' The connection is opened before the cache lookup and is then shared with the command and
    ' PopulateListFromSql below.
    Using dbConnection As SqlConnection = REContext.GetDatabaseConnection()

     Dim sql As String = Nothing

     Dim cacheKey As String = REContext.GetCacheKey() & "GetIndividualProfile;"

     Dim queryByIndividualId As Boolean = (Not favoritesOnly AndAlso individualId > 0)

     If favoritesOnly Then cacheKey &= "FavoritesOnly" Else If queryByIndividualId Then cacheKey &= "ByIndividualId"

     sql = GetCachedSqlStatement(cacheKey)

     If (String.IsNullOrEmpty(sql)) Then

      Using query As New QueryObjects(REContext, bbQueryTypes.bbQueryDataForm)

       Dim selectFields As CSelectFields = query.SqlStmt.SelectFields

       With selectFields

        ' Ordinals are 0 id, 1 to 3 first, middle and last name, 4 and 5 the two suffixes, 6
        ' spouse, 7 and 8 position and business, 9 favourite, 10 to 17 preferred address, 18 to 25
        ' business address and 26 name, 27 columns in all.
        .add(ConstituentQueryFields.RecordID, "", "")
        .add(ConstituentQueryFields.FirstName, "", "")
        .add(ConstituentQueryFields.MiddleName, "", "")
        .add(ConstituentQueryFields.LastName, "", "")
        .add(ConstituentQueryFields.Suffix1, "", "")
        .add(ConstituentQueryFields.Suffix2, "", "")

        'Relationships with Individuals
        If REContext.Security.CanViewRelationships_Individuals Then
         .add(ConstituentQueryFields.SpouseName, "", "")
        Else
         ' A single RecordID filler keeps column 6 in place when individual relationships may not
         ' be viewed.
         .add(ConstituentQueryFields.RecordID, "", "")
        End If

        'Relationships with Organizations
        If REContext.Security.CanViewRelationships_Organizations Then
         .add(ConstituentQueryFields.Position, "", "")
         .add(ConstituentQueryFields.Business, "", "")
        Else
         ' Two fillers keep columns 7 and 8, so IsFavorite always lands at 9.
         .add(ConstituentQueryFields.RecordID, "", "")
         .add(ConstituentQueryFields.RecordID, "", "")
        End If

        'Favorite
        .add(ConstituentQueryFields.IsFavorite, "", "")

        'Addresses

        'The first address is the preferred address.
        'The second address is the alternate address.
        If REContext.Security.CanViewConstituentAddresses Then

         'Preferred Address
         .add(ConstituentQueryFields.PreferredAddress_AddressLines, "", "")
         .add(ConstituentQueryFields.PreferredAddress_City, "", "")
         .add(ConstituentQueryFields.PreferredAddress_State, "", "")
         .add(ConstituentQueryFields.PreferredAddress_Zip, "", "")
         .add(ConstituentQueryFields.PreferredAddress_NZCity, "", "")
         .add(ConstituentQueryFields.PreferredAddress_NZSuburb, "", "")
         .add(ConstituentQueryFields.PreferredAddress_Country, "", "")
         ' The address type is added last in each group of eight, so it is read at 17 for the
         ' preferred group and 25 for the business group.
         .add(ConstituentQueryFields.PreferredAddress_Type, "", "")

         .add(ConstituentQueryFields.BusinessAddress_AddressLines, "", "")
         .add(ConstituentQueryFields.BusinessAddress_City, "", "")
         .add(ConstituentQueryFields.BusinessAddress_State, "", "")
         .add(ConstituentQueryFields.BusinessAddress_Zip, "", "")
         .add(ConstituentQueryFields.BusinessAddress_NZCity, "", "")
         .add(ConstituentQueryFields.BusinessAddress_NZSuburb, "", "")
         .add(ConstituentQueryFields.BusinessAddress_Country, "", "")
         .add(ConstituentQueryFields.BusinessAddress_Type, "", "")

        Else
         ' Sixteen fillers replace both address groups, keeping Name at ordinal 26 whatever the
         ' address permission.
         .add(ConstituentQueryFields.RecordID, "", "")
         .add(ConstituentQueryFields.RecordID, "", "")
         .add(ConstituentQueryFields.RecordID, "", "")
         .add(ConstituentQueryFields.RecordID, "", "")
         .add(ConstituentQueryFields.RecordID, "", "")
         .add(ConstituentQueryFields.RecordID, "", "")
         .add(ConstituentQueryFields.RecordID, "", "")
         .add(ConstituentQueryFields.RecordID, "", "")
         .add(ConstituentQueryFields.RecordID, "", "")
         .add(ConstituentQueryFields.RecordID, "", "")
         .add(ConstituentQueryFields.RecordID, "", "")
         .add(ConstituentQueryFields.RecordID, "", "")
         .add(ConstituentQueryFields.RecordID, "", "")
         .add(ConstituentQueryFields.RecordID, "", "")
         .add(ConstituentQueryFields.RecordID, "", "")
         .add(ConstituentQueryFields.RecordID, "", "")
        End If

        ' Name is added last, and the reader depends on it being column 26.
        .add(ConstituentQueryFields.Name, "", "")
       End With

       ReleaseComObject(selectFields)

       If favoritesOnly Then
        ' The favourite filter is the same as in GetIndividualDetails.
        query.SqlStmt.FilterFields.add(ConstituentQueryFields.IsFavorite, bbSQLOperators.bbSQLOpEqual, ESQLCompare.esqlCompareNone, False, False, CInt(bbTF.bbTrue))
       Else
        If queryByIndividualId Then query.SqlStmt.FilterFields.add(ConstituentQueryFields.RecordID, bbSQLOperators.bbSQLOpEqual, ESQLCompare.esqlCompareNone, False, False, QueryObjects.QueryNumberPlaceHolder1)
       End If

       sql = query.GetSql()

      End Using

      ' The id placeholder is swapped for the parameter name before caching, as in
      ' GetIndividualDetails.
      If queryByIndividualId Then sql = QueryObjects.ReplaceIntegerPlaceHolder(sql, ConstituentRequest.IndividualIdSqlParameter)

      CacheSqlStatement(cacheKey, sql)

     End If

     ' The command uses the connection opened before the SQL was built.
     Using dbCommand As SqlCommand = dbConnection.CreateCommand()

      dbCommand.CommandType = Data.CommandType.Text
      dbCommand.CommandText = sql
      If queryByIndividualId Then dbCommand.Parameters.AddWithValue(ConstituentRequest.IndividualIdSqlParameter, individualId)

      PopulateListFromSql(dbConnection, dbCommand, individualProfiles, limit,
       Function(reader As SqlDataReader)

        ' The id is read as nullable, but the lookups further down take its Value, so a null id
        ' there raises an exception.
        Dim profileId As Integer? = ConvertDatabaseValue(Of Integer?)(reader.GetValue(0))
        ' Suffix joins columns 4 and 5 with no separator between them.
        Dim profile As IndividualProfile = New IndividualProfile() With {.IndividualID = profileId,
           .FirstName = ConvertDatabaseValue(Of String)(reader.GetValue(1)),
           .MiddleInitial = ConvertDatabaseValue(Of String)(reader.GetValue(2)),
           .LastName = ConvertDatabaseValue(Of String)(reader.GetValue(3)),
           .Suffix = ConvertDatabaseValue(Of String)(reader.GetValue(4)) & ConvertDatabaseValue(Of String)(reader.GetValue(5))}

        ' A null favourite column makes this comparison Nothing rather than True.
        profile.IsFavorite = ConvertDatabaseValue(Of Integer?)(reader.GetValue(9)) = bbTF.bbTrue
        profile.Name = ConvertDatabaseValue(Of String)(reader.GetValue(26))

        With profile

         ' Columns 6 to 8 are read only under the same permissions that chose real fields over
         ' fillers, so filler ids are never read as names.
         If REContext.Security.CanViewRelationships_Individuals Then
          'Spouse/other
          .SpouseName = ConvertDatabaseValue(Of String)(reader.GetValue(6))
         End If

         If REContext.Security.CanViewRelationships_Organizations Then
          'Relationships with Organizations
          .Position = ConvertDatabaseValue(Of String)(reader.GetValue(7))
          .Business = ConvertDatabaseValue(Of String)(reader.GetValue(8))

         End If

         'Addresses

         'The first address is the preferred address.
         'The second address is the alternate address.
         If REContext.Security.CanViewConstituentAddresses Then

          ' Columns 10 to 16 go to BuildFullAddressNew in the same positional pattern
          ' GetConstituents uses for its columns 6 to 12. Column 17 is the type.
          Dim addressType As String = ConvertDatabaseValue(Of String)(reader.GetValue(17))
          Dim street As String = ConvertDatabaseValue(Of String)(reader.GetValue(10))
          Dim city As String = ConvertDatabaseValue(Of String)(reader.GetValue(11))
          Dim state As String = ConvertDatabaseValue(Of String)(reader.GetValue(12))
          Dim postal As String = ConvertDatabaseValue(Of String)(reader.GetValue(13))
          Dim validation As String = ConvertDatabaseValue(Of String)(reader.GetValue(14))
          Dim country As String = ConvertDatabaseValue(Of String)(reader.GetValue(15))
          Dim countryTableNumber As String = ConvertDatabaseValue(Of String)(reader.GetValue(16))

          .PreferredAddress = New Address()
          .PreferredAddress.Address = street
          .PreferredAddress.City = city
          .PreferredAddress.State = state
          .PreferredAddress.Zip = postal
          .PreferredAddress.FullAddress = CType(CommonCode, IBBCommonCode2).BuildFullAddressNew(street, city, state, postal, 0, GetTableEntryID(countryTableNumber, ECodeTableNumbers.bbCodeTableCountry), country, validation)
          .PreferredAddress.Type = addressType

          ' The business address columns 18 to 25 fill AlternateAddress, using the same offsets as
          ' the preferred group.
          addressType = ConvertDatabaseValue(Of String)(reader.GetValue(25))
          street = ConvertDatabaseValue(Of String)(reader.GetValue(18))
          city = ConvertDatabaseValue(Of String)(reader.GetValue(19))
          state = ConvertDatabaseValue(Of String)(reader.GetValue(20))
          postal = ConvertDatabaseValue(Of String)(reader.GetValue(21))
          validation = ConvertDatabaseValue(Of String)(reader.GetValue(22))
          country = ConvertDatabaseValue(Of String)(reader.GetValue(23))
          countryTableNumber = ConvertDatabaseValue(Of String)(reader.GetValue(24))

          .AlternateAddress = New Address()
          .AlternateAddress.Address = street
          .AlternateAddress.City = city
          .AlternateAddress.State = state
          .AlternateAddress.Zip = postal
          .AlternateAddress.FullAddress = CType(CommonCode, IBBCommonCode2).BuildFullAddressNew(street, city, state, postal, 0, GetTableEntryID(countryTableNumber, ECodeTableNumbers.bbCodeTableCountry), country, validation)
          .AlternateAddress.Type = addressType

         End If

         ' Each row starts two further lookups, each limited to one record, so only the existence
         ' of an email address or a phone number is tested.
         .HasValidEmail = GetConstituentEmailAddresses(profileId.Value, False, 1).Count > 0
         .HasValidPhone = GetConstituentPhoneNumbers(profileId.Value, False, 1, False).Count > 0

        End With

        Return profile

       End Function)

     End Using
    End Using

   End If

   ' As in GetIndividualDetails, a positive id with no rows raises RecordNotFoundException,
   ' including when the permission check failed.
   If individualId > 0 AndAlso individualProfiles.Count = 0 Then Throw New RecordNotFoundException()

  End If

  Return individualProfiles

 End Function

#End Region

#Region "GetIndividualRelationshipDetails"

 ''' <summary>
 ''' This method needs permission to view individual relationships as well as constituents, and it
 ''' returns an empty list instead of throwing when nothing matches.
 ''' </summary>
 Public Function GetIndividualRelationshipDetails(ByVal individualId As Integer, ByVal relationshipId As Integer, ByVal favoritesOnly As Boolean, ByVal limit As Integer) As System.Collections.Generic.List(Of DTO.IndividualDetails)

  If limit = 0 OrElse limit > Eltelix.Mobile.Adapter.RE.RequestBase.MaxNumberOfRecords Then limit = Eltelix.Mobile.Adapter.RE.RequestBase.MaxNumberOfRecords

  Dim detailsList As New System.Collections.Generic.List(Of IndividualDetails)()
  If REContext IsNot Nothing AndAlso REContext.Security.CanViewConstituents AndAlso REContext.Security.CanViewRelationships_Individuals Then

   Dim sql As String = Nothing

   Dim cacheKey As String = REContext.GetCacheKey() & "GetIndividualRelationshipDetails;"

   ' The filter needs both ids to be positive. If either one is 0, no filter is added and all
   ' relationship rows are returned up to the limit.
   Dim queryByIndividualId As Boolean = (Not favoritesOnly AndAlso individualId > 0 AndAlso relationshipId > 0)

   ' One "ByIndividualId" key covers the two-parameter statement, because both ids are always
   ' bound as parameters.
   If favoritesOnly Then cacheKey &= "FavoritesOnly" Else If queryByIndividualId Then cacheKey &= "ByIndividualId"

   sql = GetCachedSqlStatement(cacheKey)

   If (String.IsNullOrEmpty(sql)) Then

    ' This query type reads individual-to-individual relationship rows instead of the data form.
    Using query As New QueryObjects(REContext, bbQueryTypes.bbQueryCPIndividualCP_Ind)

     Dim selectFields As CSelectFields = query.SqlStmt.SelectFields

     With selectFields

      ' Six columns, 0 to 5, with no permission-dependent fields, so no fillers are needed.
      .add(ConstituentQueryFields.IndividualRelationship_Id, "", "")
      .add(ConstituentQueryFields.IndividualRelationship_Name, "", "")
      .add(ConstituentQueryFields.IndividualRelationship_Addressee, "", "")
      .add(ConstituentQueryFields.IndividualRelationship_Nickname, "", "")
      .add(ConstituentQueryFields.IndividualRelationship_Birthday, "", "")
      .add(ConstituentQueryFields.IndividualRelationship_Age, "", "")

     End With

     ReleaseComObject(selectFields)

     If favoritesOnly Then
      query.SqlStmt.FilterFields.add(ConstituentQueryFields.IsFavorite, bbSQLOperators.bbSQLOpEqual, ESQLCompare.esqlCompareNone, False, False, bbTF.bbTrue)
     Else
      If queryByIndividualId Then
       ' Placeholder 1 takes the individual id and placeholder 2 the relationship id. The
       ' replacement below maps them to the two parameter names in that order.
       query.SqlStmt.FilterFields.add(ConstituentQueryFields.RecordID, bbSQLOperators.bbSQLOpEqual, ESQLCompare.esqlCompareNone, False, False, QueryObjects.QueryNumberPlaceHolder1)
       query.SqlStmt.FilterFields.add(ConstituentQueryFields.IndividualRelationship_Id, bbSQLOperators.bbSQLOpEqual, ESQLCompare.esqlCompareNone, False, False, QueryObjects.QueryNumberPlaceHolder2)

      End If
     End If

     sql = query.GetSql()

    End Using

    ' Both placeholders are replaced before caching, so the cached text carries the parameter
    ' names added to the command.
    If queryByIndividualId Then sql = QueryObjects.ReplaceIntegerPlaceHolders(sql, ConstituentRequest.IndividualIdSqlParameter, ConstituentRequest.RelationshipIdSqlParameter)

    CacheSqlStatement(cacheKey, sql)

   End If


   Using dbConnection As SqlConnection = REContext.GetDatabaseConnection()
    Using dbCommand As SqlCommand = dbConnection.CreateCommand()

     dbCommand.CommandType = Data.CommandType.Text
     dbCommand.CommandText = sql
     If queryByIndividualId Then
      dbCommand.Parameters.AddWithValue(ConstituentRequest.IndividualIdSqlParameter, individualId)
      dbCommand.Parameters.AddWithValue(ConstituentRequest.RelationshipIdSqlParameter, relationshipId)
     End If

     ' ReadIndividualDetails also receives the requested individualId alongside each row.
     PopulateListFromSql(dbConnection, dbCommand, detailsList, limit,
      Function(reader As SqlDataReader) ReadIndividualDetails(reader, individualId))

    End Using
   End Using

  End If

  Return detailsList

 End Function

#End Region

End Class
