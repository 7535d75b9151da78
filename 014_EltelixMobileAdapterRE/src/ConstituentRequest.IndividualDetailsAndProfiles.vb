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

 Public Function GetIndividualDetails(ByVal individualId As Integer, ByVal favoritesOnly As Boolean, ByVal limit As Integer) As List(Of IndividualDetails)

  If limit = 0 Or limit > Eltelix.Mobile.Adapter.RE.RequestBase.MaxNumberOfRecords Then limit = Eltelix.Mobile.Adapter.RE.RequestBase.MaxNumberOfRecords

  Dim detailsList As New List(Of IndividualDetails)()

  If REContext IsNot Nothing Then

   If REContext.Security.CanViewConstituents Then

    Dim sql As String = Nothing

    Dim cacheKey As String = REContext.GetCacheKey() & "GetIndividualDetails;"

    Dim queryByIndividualId As Boolean = (Not favoritesOnly AndAlso individualId > 0)

    If favoritesOnly Then cacheKey &= "FavoritesOnly" Else If queryByIndividualId Then cacheKey &= "ByIndividualId"

    sql = GetCachedSqlStatement(cacheKey)

    If (String.IsNullOrEmpty(sql)) Then

     Using query As New QueryObjects(REContext, bbQueryTypes.bbQueryDataForm)

      Dim selectFields As CSelectFields = query.SqlStmt.SelectFields

      With selectFields

       'Fields needed for IndividualDetails
       .add(349, "", "")
       .add(597, "", "")
       .add(690, "", "")
       .add(370, "", "")
       .add(752, "", "")
       .add(880, "", "")

       If REContext.Security.CanViewRelationships_Organizations Then
        .add(90697, "", "")
        .add(90696, "", "")
       Else
        .add(349, "", "")
        .add(349, "", "")
       End If

       If REContext.Security.CanViewRelationships_Education Then
        .add(90604, "", "")
        .add(101141, "", "")
       Else
        .add(349, "", "")
        .add(349, "", "")
       End If

       'Relationships with Individuals (CP_IndividualCP_Individual)
       If REContext.Security.CanViewRelationships_Individuals Then
        .add(89939, "", "")
        .add(89902, "", "")
        .add(131001, "", "")
       Else
        .add(349, "", "")
        .add(349, "", "")
        .add(349, "", "")
       End If

      End With

      ReleaseComObject(selectFields)

      If favoritesOnly Then
       query.SqlStmt.FilterFields.add(130950, bbSQLOperators.bbSQLOpEqual, ESQLCompare.esqlCompareNone, False, False, CInt(bbTF.bbTrue))
      Else
       If queryByIndividualId Then query.SqlStmt.FilterFields.add(349, bbSQLOperators.bbSQLOpEqual, ESQLCompare.esqlCompareNone, False, False, QueryObjects.QueryNumberPlaceHolder1)
      End If

      sql = query.GetSql()

     End Using

     If queryByIndividualId Then sql = QueryObjects.ReplaceIntegerPlaceHolder(sql, ConstituentRequest.IndividualIdSqlParameter)

     CacheSqlStatement(cacheKey, sql)

    End If

    Using dbConnection As SqlConnection = REContext.GetDatabaseConnection()
     Using dbCommand As SqlCommand = dbConnection.CreateCommand()

      dbCommand.CommandType = Data.CommandType.Text
      dbCommand.CommandText = sql
      If queryByIndividualId Then dbCommand.Parameters.AddWithValue(ConstituentRequest.IndividualIdSqlParameter, individualId)

      PopulateListFromSql(dbConnection, dbCommand, detailsList, limit,
       Function(reader As SqlDataReader) GetIndividualDetails(reader))

     End Using
    End Using

   End If

   If individualId > 0 AndAlso detailsList.Count = 0 Then Throw New RecordNotFoundException()

  End If

  Return detailsList

 End Function

#End Region

#Region "GetIndividualProfile"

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

        .add(349, "", "")
        .add(424, "", "")
        .add(423, "", "")
        .add(422, "", "")
        .add(886, "", "")
        .add(887, "", "")

        'Relationships with Individuals
        If REContext.Security.CanViewRelationships_Individuals Then
         .add(89902, "", "")
        Else
         .add(349, "", "")
        End If

        'Relationships with Organizations
        If REContext.Security.CanViewRelationships_Organizations Then
         .add(90697, "", "")
         .add(90696, "", "")
        Else
         .add(349, "", "")
         .add(349, "", "")
        End If

        'Favorite
        .add(130950, "", "")

        'Addresses

        'The first address is the preferred address.
        'The second address is the alternate address.
        If REContext.Security.CanViewConstituentAddresses Then

         'Preferred Address
         .add(482, "", "")
         .add(486, "", "")
         .add(791, "", "")
         .add(484, "", "")
         .add(96638, "", "")
         .add(13535, "", "")
         .add(13529, "", "")
         .add(698, "", "")

         .add(90712, "", "")
         .add(90714, "", "")
         .add(90725, "", "")
         .add(90730, "", "")
         .add(98882, "", "")
         .add(90726, "", "")
         .add(90716, "", "")
         .add(90711, "", "")

        Else
         .add(349, "", "")
         .add(349, "", "")
         .add(349, "", "")
         .add(349, "", "")
         .add(349, "", "")
         .add(349, "", "")
         .add(349, "", "")
         .add(349, "", "")
         .add(349, "", "")
         .add(349, "", "")
         .add(349, "", "")
         .add(349, "", "")
         .add(349, "", "")
         .add(349, "", "")
         .add(349, "", "")
         .add(349, "", "")
        End If

        .add(597, "", "")
       End With

       ReleaseComObject(selectFields)

       If favoritesOnly Then
        query.SqlStmt.FilterFields.add(130950, bbSQLOperators.bbSQLOpEqual, ESQLCompare.esqlCompareNone, False, False, CInt(bbTF.bbTrue))
       Else
        If queryByIndividualId Then query.SqlStmt.FilterFields.add(349, bbSQLOperators.bbSQLOpEqual, ESQLCompare.esqlCompareNone, False, False, QueryObjects.QueryNumberPlaceHolder1)
       End If

       sql = query.GetSql()

      End Using

      If queryByIndividualId Then sql = QueryObjects.ReplaceIntegerPlaceHolder(sql, ConstituentRequest.IndividualIdSqlParameter)

      CacheSqlStatement(cacheKey, sql)

     End If

     Using dbCommand As SqlCommand = dbConnection.CreateCommand()

      dbCommand.CommandType = Data.CommandType.Text
      dbCommand.CommandText = sql
      If queryByIndividualId Then dbCommand.Parameters.AddWithValue(ConstituentRequest.IndividualIdSqlParameter, individualId)

      PopulateListFromSql(dbConnection, dbCommand, individualProfiles, limit,
       Function(reader As SqlDataReader)

        Dim profileId As Integer? = ConvertDatabaseValue(Of Integer?)(reader.GetValue(0))
        Dim profile As IndividualProfile = New IndividualProfile() With {.IndividualID = profileId,
           .FirstName = ConvertDatabaseValue(Of String)(reader.GetValue(1)),
           .MiddleInitial = ConvertDatabaseValue(Of String)(reader.GetValue(2)),
           .LastName = ConvertDatabaseValue(Of String)(reader.GetValue(3)),
           .Suffix = ConvertDatabaseValue(Of String)(reader.GetValue(4)) & ConvertDatabaseValue(Of String)(reader.GetValue(5))}

        profile.IsFavorite = ConvertDatabaseValue(Of Integer?)(reader.GetValue(9)) = bbTF.bbTrue
        profile.Name = ConvertDatabaseValue(Of String)(reader.GetValue(26))

        With profile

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

         .HasValidEmail = GetConstituentEmailAddresses(profileId.Value, False, 1).Count > 0
         .HasValidPhone = GetConstituentPhoneNumbers(profileId.Value, False, 1, False).Count > 0

        End With

        Return profile

       End Function)

     End Using
    End Using

   End If

   If individualId > 0 AndAlso individualProfiles.Count = 0 Then Throw New RecordNotFoundException()

  End If

  Return individualProfiles

 End Function

#End Region

#Region "GetIndividualRelationshipDetails"

 Public Function GetIndividualRelationshipDetails(ByVal individualId As Integer, ByVal relationshipId As Integer, ByVal favoritesOnly As Boolean, ByVal limit As Integer) As System.Collections.Generic.List(Of DTO.IndividualDetails)

  If limit = 0 OrElse limit > Eltelix.Mobile.Adapter.RE.RequestBase.MaxNumberOfRecords Then limit = Eltelix.Mobile.Adapter.RE.RequestBase.MaxNumberOfRecords

  Dim detailsList As New System.Collections.Generic.List(Of IndividualDetails)()
  If REContext IsNot Nothing Then

   Dim sql As String = Nothing

   Dim cacheKey As String = REContext.GetCacheKey() & "GetIndividualRelationshipDetails;"

   Dim queryByIndividualId As Boolean = (Not favoritesOnly AndAlso individualId > 0 AndAlso relationshipId > 0)

   If favoritesOnly Then cacheKey &= "FavoritesOnly" Else If queryByIndividualId Then cacheKey &= "ByIndividualId"

   sql = GetCachedSqlStatement(cacheKey)

   If (String.IsNullOrEmpty(sql)) Then

    Using query As New QueryObjects(REContext, bbQueryTypes.bbQueryCPIndividualCP_Ind)

     Dim selectFields As CSelectFields = query.SqlStmt.SelectFields

     With selectFields

      .add(14490, "", "")
      .add(4068, "", "")
      .add(4102, "", "")
      .add(4075, "", "")
      .add(4079, "", "")
      .add(4078, "", "")

     End With

     ReleaseComObject(selectFields)

     If favoritesOnly Then
      query.SqlStmt.FilterFields.add(130950, bbSQLOperators.bbSQLOpEqual, ESQLCompare.esqlCompareNone, False, False, bbTF.bbTrue)
     Else
      If queryByIndividualId Then
       query.SqlStmt.FilterFields.add(349, bbSQLOperators.bbSQLOpEqual, ESQLCompare.esqlCompareNone, False, False, QueryObjects.QueryNumberPlaceHolder1)
       query.SqlStmt.FilterFields.add(14490, bbSQLOperators.bbSQLOpEqual, ESQLCompare.esqlCompareNone, False, False, QueryObjects.QueryNumberPlaceHolder2)

      End If
     End If

     sql = query.GetSql()

    End Using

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

     PopulateListFromSql(dbConnection, dbCommand, detailsList, limit,
      Function(reader As SqlDataReader) ReadIndividualDetails(reader, individualId))

    End Using
   End Using

  End If

  Return detailsList

 End Function

#End Region

End Class
