' Reads an individual constituent's addresses and phone/email entries from the RE database and
' returns them as DTO objects. Each public method builds its SQL once through a QueryObjects
' builder: it adds select fields and filter fields and sets a server preference. It then swaps the
' builder's placeholders for named SQL parameters and stores the text under a cache key made from
' the context's cache key, the method name and the optional filters in use, so later calls skip
' the builder and only bind new values. Queries run on a connection from REContext, and rows are
' mapped to DTOs by column position; the list methods fill their results through
' PopulateListFromSql with a record limit. Every method first checks that a context exists and
' that its security allows viewing, and otherwise returns an empty list or object.
Imports System.Data.SqlClient
Imports System.Text.RegularExpressions
Imports Eltelix.PIA.RE7.BBInterfaces
Imports Eltelix.PIA.RE7.REQUEX
Imports Eltelix.WebServices.Adapter.Common
Imports Eltelix.WebServices.Adapter.RE.RS
Imports Eltelix.WebServices.DTO

Namespace RP
    Partial Friend NotInheritable Class IndividualRequest
        Inherits ConstituentRequest

#Region	"Constants"

        ' SQL parameter names
        Friend Const AddressTypeSqlParameter As String = "@ADDRESS_TYPE"
        ''' <summary>
        ''' Bound to the address import ID in GetIndividualAddress; the same name must be used both
        ''' when replacing the placeholder and when adding the parameter value, or the command runs
        ''' with an unbound name.
        ''' </summary>
        Friend Const AddressImportIdSqlParameter As String = "@ADDRESS_IMPORTID"
        ''' <summary>
        ''' Parameter for the optional phone/email type filter in GetIndividualContactInfo; it
        ''' receives a value only when type is positive.
        ''' </summary>
        Friend Const PhoneTypeIdSqlParameter As String = "@PHONE_TYPE"

#End Region

#Region	"Constituent detail methods"

        ''' <summary>
        ''' Gets addresses for the specified individual ID
        ''' </summary>
        ''' <returns>A List of objects of the <see cref="DTO.RE.RP.AddressDetails"/> class</returns>
        Public Function GetIndividualAddresses(ByVal individualId As Integer, ByVal addressType As Integer, ByVal limit As Integer) As List(Of DTO.RE.RP.AddressDetails)
            ' Ensure limit is reasonable
            If ((limit = 0) OrElse (limit > MaxNumberOfRecords)) Then
                ' A limit of 0 is treated as "no limit given" and raised to MaxNumberOfRecords,
                ' and anything above the cap is lowered to it; a negative limit fails both tests
                ' and is passed on unchanged.
                limit = MaxNumberOfRecords
            End If

            ' Created before the security check, so a missing context or a caller without view
            ' rights gets an empty list rather than Nothing.
            Dim list As List(Of DTO.RE.RP.AddressDetails) = New List(Of DTO.RE.RP.AddressDetails)

            ' Check for valid RE context
            If (Me.REContext IsNot Nothing) AndAlso (Me.REContext.Security.CanViewConstituents) Then
                ' The key starts with the context's cache key, has a suffix for each optional
                ' filter and ends with the current date. The SQL with an address-type filter is
                ' then cached apart from the SQL without it, so the suffix condition must stay the
                ' same as the filter and parameter conditions below.
                Dim queryTime As DateTime = DateTime.Now
                Dim sqlStatementCacheKey As String = (Me.REContext.GetCacheKey + "GetIndividualAddresses;")
                sqlStatementCacheKey += "ByIndividualId"
                If (addressType > 0) Then sqlStatementCacheKey += "ByAddressType"
                ' The invariant-culture yyyyMMdd suffix gives one key per calendar day, so a
                ' statement built with queryTime in its date filters is reused only on the day it
                ' was built.
                sqlStatementCacheKey += ";" + queryTime.ToString("yyyyMMdd", Globalization.CultureInfo.InvariantCulture)

                ' Get the SQL statement from ASP.NET cache
                Dim sqlStr As String = GetCachedSqlStatement(sqlStatementCacheKey)

                ' An empty or absent cache entry means the statement is built here; on a hit the
                ' whole builder block is skipped and only parameter values change.
                If (String.IsNullOrEmpty(sqlStr)) Then

                    ' Obtain SQL statement
                    Using qo As QueryObjects = New QueryObjects(Me.REContext, bbQueryTypes.bbQTName)

                        ' SELECT fields
                        Dim selectFields As CSelectFields = qo.SqlStmt.SelectFields
                        ' The order of these adds fixes the column order, and the mapping lambda
                        ' below reads columns 0 to 5 by position, so reordering or inserting a
                        ' field shifts Address, City, State, Zip, Type and ImportId.
                        With selectFields
                            .add(13587)
                            .add(13589)
                            .add(13595)
                            .add(13597)
                            .add(13586)
                            .add(95153)
                        End With
                        ' The select-field collection is released as soon as it is filled; the
                        ' Using block disposes the builder itself at its end.
                        ReleaseComObject(selectFields)

                        ' WHERE filter
                        qo.SqlStmt.FilterFields.add(349, bbSQLOperators.bbOpEQUALS, ESQLCompare.escNONE, False, False, QueryObjects.QueryNumberPlaceHolder1)
                        ' Each of these two pairs joins an IS NULL test with an OR comparison
                        ' against queryTime, so a row passes when field 13579 is null or not after
                        ' queryTime and field 13580 is null or not before it.
                        qo.SqlStmt.FilterFields.add(13579, bbSQLOperators.bbOpISNULL, ESQLCompare.escAND, True, False)
                        qo.SqlStmt.FilterFields.add(13579, bbSQLOperators.bbOpLESSTHANEQUAL, ESQLCompare.escOR, False, True, queryTime)
                        qo.SqlStmt.FilterFields.add(13580, bbSQLOperators.bbOpISNULL, ESQLCompare.escAND, True, False)
                        qo.SqlStmt.FilterFields.add(13580, bbSQLOperators.bbOpGREATERTHANEQUAL, ESQLCompare.escOR, False, True, queryTime)

                        ' The type filter uses placeholder 2 and exists only for a positive
                        ' addressType; the cache-key suffix, the choice of replacement call and
                        ' the parameter binding all use this same test and must stay in step.
                        If (addressType > 0) Then qo.SqlStmt.FilterFields.add(13586, bbSQLOperators.bbOpEQUALS, ESQLCompare.escAND, False, False, QueryObjects.QueryNumberPlaceHolder2)

                        ' Server-side options
                        qo.QueryServer.SetPreference(bbPreference.bbPrefWANT_XTRA_FIELDS, 0)

                        ' Store the SQL statement
                        sqlStr = qo.GetSql
                    End Using

                    ' Replace placeholder character with parameter
                    If (addressType <= 0) Then
                        ' With no type filter only placeholder 1 is in the SQL, so only the
                        ' individual ID parameter is substituted.
                        sqlStr = QueryObjects.ReplaceIntegerPlaceHolder(sqlStr, IndividualIdSqlParameter)
                    Else
                        ' Both placeholders are substituted in order: placeholder 1 to
                        ' IndividualIdSqlParameter and placeholder 2 to AddressTypeSqlParameter.
                        sqlStr = QueryObjects.ReplaceIntegerPlaceHolders(sqlStr, IndividualIdSqlParameter, AddressTypeSqlParameter)
                    End If

                    ' The cached text holds parameter names, not values, so one cached statement
                    ' serves any individual ID and address type.
                    CacheSqlStatement(sqlStatementCacheKey, sqlStr)
                End If

                ' Create and open database connection
                Using con As SqlConnection = Me.REContext.GetDatabaseConnection

                    ' Create SQL command
                    Using cmd As SqlCommand = con.CreateCommand()
                        cmd.CommandType = Data.CommandType.Text
                        ' The lambda passed to PopulateListFromSql builds one AddressDetails per
                        ' row from columns 0 to 5, passing each value through
                        ' ConvertDatabaseValue.
                        cmd.CommandText = sqlStr
                        ' Set SQL parameters for command
                        cmd.Parameters.AddWithValue(IndividualIdSqlParameter, individualId)
                        ' Bound under the same test as the filter; for example addressType = 0
                        ' binds only the ID and runs the statement cached without the type suffix.
                        If (addressType > 0) Then cmd.Parameters.AddWithValue(AddressTypeSqlParameter, addressType)

                        ' Execute query and populate list of addresses
                        PopulateListFromSql(con, cmd, list, limit, Function(reader As SqlDataReader) New DTO.RE.RP.AddressDetails() With {.Address = ConvertDatabaseValue(Of String)(reader.GetValue(0)),
                                                                                                                                    .City = ConvertDatabaseValue(Of String)(reader.GetValue(1)),
                                                                                                                                    .State = ConvertDatabaseValue(Of String)(reader.GetValue(2)),
                                                                                                                                    .Zip = ConvertDatabaseValue(Of String)(reader.GetValue(3)),
                                                                                                                                    .Type = ConvertDatabaseValue(Of String)(reader.GetValue(4)),
                                                                                                                                    .ImportId = ConvertDatabaseValue(Of String)(reader.GetValue(5))})
                    End Using
                End Using
            End If

            ' Holds whatever PopulateListFromSql added in place, or nothing when the context check
            ' failed.
            Return list
        End Function

        ''' <summary>
        ''' Get an address based on id
        ''' </summary>
        ''' <returns>An object of the <see cref="DTO.RE.RP.AddressDetails"/> class</returns>
        Public Function GetIndividualAddress(ByVal addressImportId As String) As DTO.RE.RP.AddressDetails
            ' Returned empty when the context is missing or lacks view rights; when the check
            ' passes but no row matches, the method throws RecordNotFoundException instead.
            Dim address As DTO.RE.RP.AddressDetails = New DTO.RE.RP.AddressDetails()

            ' Check for valid RE context
            If (Me.REContext IsNot Nothing) AndAlso (Me.REContext.Security.CanViewConstituents) Then

                ' This key has a single variant and no date part; the statement built below has
                ' one fixed filter and no queryTime value.
                Dim sqlStatementCacheKey As String = (Me.REContext.GetCacheKey + "GetIndividualAddress;")
                sqlStatementCacheKey += "ByAddressImportId"

                ' Get the SQL statement from ASP.NET cache
                Dim sqlStr As String = GetCachedSqlStatement(sqlStatementCacheKey)

                If (String.IsNullOrEmpty(sqlStr)) Then

                    ' Obtain SQL statement
                    Using qo As QueryObjects = New QueryObjects(Me.REContext, bbQueryTypes.bbQTName)

                        ' SELECT fields
                        Dim selectFields As CSelectFields = qo.SqlStmt.SelectFields
                        ' Columns 0 to 12 are read by position below, so these thirteen adds must
                        ' keep this order; the first six match GetIndividualAddresses field for
                        ' field.
                        With selectFields
                            .add(13587)
                            .add(13589)
                            .add(13595)
                            .add(13597)
                            .add(13586)
                            .add(95153)
                            .add(13579)
                            .add(13580)
                            .add(13574)
                            .add(13598)
                            .add(13576)
                            .add(13591)
                            .add(95151)
                        End With
                        ReleaseComObject(selectFields)

                        ' WHERE filter
                        With qo.SqlStmt.FilterFields
                            ' The filter compares against a string placeholder token, which
                            ' ReplaceStringPlaceHolder below swaps for
                            ' AddressImportIdSqlParameter.
                            .add(95153, bbSQLOperators.bbOpEQUALS, ESQLCompare.escAND, False, False, "#QUERYPLACEHOLDER1#")
                        End With

                        ' Server-side options
                        qo.QueryServer.SetPreference(bbPreference.bbPrefWANT_XTRA_FIELDS, 0)

                        ' Store the SQL statement
                        sqlStr = qo.GetSql
                    End Using

                    ' Replace placeholder character with parameter
                    sqlStr = QueryObjects.ReplaceStringPlaceHolder(sqlStr, AddressImportIdSqlParameter, False)
                    ' Cached after substitution, so each later call only binds a new import ID.
                    CacheSqlStatement(sqlStatementCacheKey, sqlStr)
                End If

                ' Create and open database connection
                Using con As SqlConnection = Me.REContext.GetDatabaseConnection

                    ' Create SQL command
                    Using cmd As SqlCommand = con.CreateCommand()
                        cmd.CommandType = Data.CommandType.Text
                        ' The import ID is bound as a parameter value and never inserted into the
                        ' SQL text.
                        cmd.CommandText = sqlStr
                        ' Set SQL parameters for command
                        cmd.Parameters.AddWithValue(AddressImportIdSqlParameter, addressImportId)

                        ' Execute query
                        Using reader As SqlDataReader = cmd.ExecuteReader
                            ' Only the first row is read, and any further matching rows are
                            ' ignored; with no rows RecordNotFoundException leaves the Using
                            ' blocks, which dispose the reader, command and connection.
                            If (reader.HasRows) Then
                                reader.Read()
                                address.Address = ConvertDatabaseValue(Of String)(reader.GetValue(0))
                                address.City = ConvertDatabaseValue(Of String)(reader.GetValue(1))
                                address.State = ConvertDatabaseValue(Of String)(reader.GetValue(2))
                                address.Zip = ConvertDatabaseValue(Of String)(reader.GetValue(3))
                                address.Type = ConvertDatabaseValue(Of String)(reader.GetValue(4))
                                address.ImportId = ConvertDatabaseValue(Of String)(reader.GetValue(5))
                                address.DateFrom = ConvertDatabaseValue(Of DateTime)(reader.GetValue(6))
                                address.DateTo = ConvertDatabaseValue(Of DateTime)(reader.GetValue(7))
                                ' SeasonalFrom and SeasonalTo are converted as Int16, so columns 8
                                ' and 9 must hold values that fit that type.
                                address.SeasonalFrom = ConvertDatabaseValue(Of Int16)(reader.GetValue(8))
                                address.SeasonalTo = ConvertDatabaseValue(Of Int16)(reader.GetValue(9))
                                address.Seasonal = ConvertDatabaseValue(Of Boolean)(reader.GetValue(10))
                                address.Country = ConvertDatabaseValue(Of String)(reader.GetValue(11))
                                address.DateAdded = ConvertDatabaseValue(Of DateTime)(reader.GetValue(12))
                            Else
                                Throw New RecordNotFoundException()
                            End If 'reader.HasRows
                        End Using
                    End Using
                End Using
            End If

            ' Reached only when the security check failed or a row was found.
            Return address
        End Function

        ''' <summary>
        ''' Get individual contact info
        ''' </summary>
        ''' <returns>A list of objects of the <see cref="DTO.RE.RP.ContactInfo" /> class</returns>
        Public Function GetIndividualContactInfo(ByVal individualId As Integer, ByVal type As Integer, ByVal limit As Integer) As List(Of DTO.RE.RP.ContactInfo)
            ' An ID of zero passes; only negatives are rejected, and this happens before any
            ' context or security check, so bad arguments throw even for callers without phone
            ' rights.
            If (individualId < 0) Then
                Throw New ArgumentException("Invalid IndividualId argument: " + Convert.ToString(individualId))
            End If

            ' A negative limit is rejected here, while 0 or any value above the cap becomes
            ' MaxNumberOfRecords; for example limit = 0 gives MaxNumberOfRecords.
            If (limit < 0) Then
                Throw New ArgumentException("Invalid Limit argument: " + limit.ToString())
            ElseIf (limit = 0) Or (limit > MaxNumberOfRecords) Then
                limit = MaxNumberOfRecords
            End If

            ' Stays empty when the context is missing or cannot view constituent phones.
            Dim list As List(Of DTO.RE.RP.ContactInfo) = New List(Of DTO.RE.RP.ContactInfo)

            ' Check for valid RE context
            If (Me.REContext IsNot Nothing) AndAlso (Me.REContext.Security.CanViewConstituentPhones) Then
                ' The RE application version picks the field set: below 794 the older fields
                ' 13572/13571 are used and no business query runs; at 794 or above the newer
                ' fields, a naming filter and a second business-phone query are used.
                Dim ignorePhoneEmailTypes As Boolean = Me.REContext.SessionContext.VersionInfo(bbAppIds.bbAppRE) < 794
                Dim sqlStatementCacheKey As String = (Me.REContext.GetCacheKey + "GetIndividualContactInfo;")
                sqlStatementCacheKey += "ByIndividualId"
                If (type > 0) Then sqlStatementCacheKey += "ByType"

                Dim sqlStr As String = GetCachedSqlStatement(sqlStatementCacheKey)
                ' Left empty when the older fields are in use; that empty value is what later
                ' skips the second query.
                Dim sqlStrBusiness As String = String.Empty
                Dim selectFields As CSelectFields
                Dim filterFields As CFilterFields

                ' On a cache hit the builder is skipped and both branches below are bypassed.
                If (String.IsNullOrEmpty(sqlStr)) Then

                    ' Obtain SQL statement
                    Using qo As QueryObjects = New QueryObjects(Me.REContext, bbQueryTypes.bbQTName)

                        ' SELECT fields
                        selectFields = qo.SqlStmt.SelectFields
                        ' Both branches add type and then number; the mapping lambda reads
                        ' PhonesId, the ID that AddPhonesIdSql adds, from column 0, so these two
                        ' land in columns 1 and 2.
                        With selectFields
                            If (ignorePhoneEmailTypes) Then
                                .add(13572) ' Phone/email type
                                .add(13571) ' Phone/email number

                            Else
                                .add(131222) ' Phone/email type
                                .add(131221) ' Number
                            End If
                        End With
                        ' Released before the filter collection is taken, so each collection is
                        ' held only while it is being filled.
                        ReleaseComObject(selectFields)

                        ' WHERE filter
                        filterFields = qo.SqlStmt.FilterFields
                        With filterFields
                            ' The same version test as in the select list, so the filters always
                            ' name the same fields that were selected.
                            If (ignorePhoneEmailTypes) Then
                                ' Individual horizontal table
                                .add(13571, bbSQLOperators.bbOpISNOTNULL, ESQLCompare.escNONE, False, False)

                                ' Optional next filter
                                If (type > 0) Then .add(13572, bbSQLOperators.bbOpEQUALS, ESQLCompare.escAND, False, False, QueryObjects.QueryNumberPlaceHolder2)

                            Else
                                ' Horizontal table
                                .add(131221, bbSQLOperators.bbOpISNOTNULL, ESQLCompare.escNONE, False, False)

                                ' Optional next filter
                                If (type > 0) Then .add(131222, bbSQLOperators.bbOpEQUALS, ESQLCompare.escAND, False, False, QueryObjects.QueryNumberPlaceHolder2)

                                ' Naming filter
                                .add(131224, bbSQLOperators.bbOpEQUALS, ESQLCompare.escAND, False, False, bbTF.bbFalse)
                            End If

                            ' Parent
                            .add(349, bbSQLOperators.bbOpEQUALS, ESQLCompare.escAND, False, False, QueryObjects.QueryNumberPlaceHolder1)
                        End With
                        ' Released before GetSql, as with the select fields.
                        ReleaseComObject(filterFields)

                        ' Store the SQL statement
                        sqlStr = qo.GetSql
                    End Using

                    ' Replace placeholder character with parameter
                    sqlStr = QueryObjects.ReplaceIntegerPlaceHolders(sqlStr, ConstituentIdSqlParameter, PhoneTypeIdSqlParameter)

                    ' Add phone id to the select clause
                    If ignorePhoneEmailTypes Then
                        ' The regular expression must match the SQL produced by the chosen field
                        ' set: PhoneEmailLinkSqlRegEx with the older fields, PhoneEmailSqlRegEx
                        ' with the newer.
                        sqlStr = AddPhonesIdSql(sqlStr, PhoneEmailLinkSqlRegEx)
                    Else
                        sqlStr = AddPhonesIdSql(sqlStr, PhoneEmailSqlRegEx)
                    End If

                    ' Stored with the phone ID column already added, so cache hits need no further
                    ' rewriting.
                    CacheSqlStatement(sqlStatementCacheKey, sqlStr)

                End If

                ' With the newer fields, business phones are read by a second statement over
                ' fields 131379/131378, cached under its own key containing "Business" so it never
                ' overwrites the individual statement.
                If (Not ignorePhoneEmailTypes) Then
                    ' Valid business phones are returned in addition to any phones valid for the individual
                    ' Need a separate sql for business phones
                    Dim sqlStatementCacheKeyBusiness As String = (Me.REContext.GetCacheKey + "GetIndividualContactInfo;")
                    sqlStatementCacheKeyBusiness += "Business"
                    sqlStatementCacheKeyBusiness += "ByIndividualId"
                    ' The type suffix follows the same type > 0 test as the business filter below.
                    If type > 0 Then sqlStatementCacheKeyBusiness += "ByType"
                    sqlStrBusiness = GetCachedSqlStatement(sqlStatementCacheKeyBusiness)
                    If (String.IsNullOrEmpty(sqlStrBusiness)) Then
                        ' Obtain SQL statement
                        Using qo As QueryObjects = New QueryObjects(Me.REContext, bbQueryTypes.bbQTName)

                            ' SELECT fields
                            Dim businessSelectFields As CSelectFields = qo.SqlStmt.SelectFields
                            ' Added in the same order as the individual query, so one mapping
                            ' shape reads both result sets.
                            With businessSelectFields
                                .add(131379) ' Phone/email type
                                .add(131378) ' Number
                            End With
                            ReleaseComObject(businessSelectFields)

                            ' WHERE filter
                            Dim businessFilterFields As CFilterFields = qo.SqlStmt.FilterFields
                            ' Mirrors the individual statement: number not null, optional type on
                            ' placeholder 2, naming flag false, and parent on placeholder 1.
                            With businessFilterFields
                                ' Horizontal table
                                .add(131378, bbSQLOperators.bbOpISNOTNULL, ESQLCompare.escNONE, False, False)

                                ' Optional next filter
                                If (type > 0) Then .add(131379, bbSQLOperators.bbOpEQUALS, ESQLCompare.escAND, False, False, QueryObjects.QueryNumberPlaceHolder2)

                                ' Naming filter
                                .add(131381, bbSQLOperators.bbOpEQUALS, ESQLCompare.escAND, False, False, bbTF.bbFalse)

                                ' Parent
                                .add(349, bbSQLOperators.bbOpEQUALS, ESQLCompare.escAND, False, False, QueryObjects.QueryNumberPlaceHolder1)
                            End With
                            ' Released before GetSql, as in the individual query.
                            ReleaseComObject(businessFilterFields)

                            ' Store the SQL statement
                            sqlStrBusiness = qo.GetSql
                        End Using

                        ' Replace placeholder character with parameter
                        sqlStrBusiness = QueryObjects.ReplaceIntegerPlaceHolders(sqlStrBusiness, ConstituentIdSqlParameter, PhoneTypeIdSqlParameter)
                        ' Add phone id to the select clause
                        sqlStrBusiness = AddPhonesIdSql(sqlStrBusiness, BusinessPhoneEmailSqlRegEx)

                        ' Cached after the placeholders are replaced and the phone ID column is
                        ' added.
                        CacheSqlStatement(sqlStatementCacheKeyBusiness, sqlStrBusiness)
                    End If
                End If

                ' Create and open database connection
                Using con As SqlConnection = Me.REContext.GetDatabaseConnection

                    ' Create SQL command
                    Using cmd As SqlCommand = con.CreateCommand()
                        ' Both commands run on the same connection, one after the other; the first
                        ' command is disposed before the second is created.
                        cmd.CommandType = Data.CommandType.Text
                        cmd.CommandText = sqlStr
                        ' Set SQL parameters for command
                        cmd.Parameters.AddWithValue(ConstituentIdSqlParameter, individualId)
                        ' Bound under the same type > 0 test that added the type filter and the
                        ' cache-key suffix.
                        If (type > 0) Then cmd.Parameters.AddWithValue(PhoneTypeIdSqlParameter, type)

                        ' Execute query and populate list of contact info
                        PopulateListFromSql(con, cmd, list, limit, Function(reader As SqlDataReader) New DTO.RE.RP.ContactInfo() With {.PhonesId = ConvertDatabaseValue(Of Integer)(reader.GetInt32(0)),
                                                                                                                                .Type = ConvertDatabaseValue(Of String)(reader.GetString(1)),
                                                                                                                                .Details = ConvertDatabaseValue(Of String)(reader.GetString(2))})
                    End Using

                    ' Business rows are appended to the same list after the individual rows, and
                    ' the same limit is passed again; how the limit counts across both calls is
                    ' decided by PopulateListFromSql.
                    If String.IsNullOrEmpty(sqlStrBusiness) = False Then
                        ' Create SQL command
                        Using cmd As SqlCommand = con.CreateCommand()
                            cmd.CommandType = Data.CommandType.Text
                            cmd.CommandText = sqlStrBusiness
                            ' Set SQL parameters for command
                            cmd.Parameters.AddWithValue(ConstituentIdSqlParameter, individualId)
                            ' The same two values are bound as for the individual query, under the
                            ' same test.
                            If (type > 0) Then cmd.Parameters.AddWithValue(PhoneTypeIdSqlParameter, type)

                            ' Execute query and populate list of contact info
                            PopulateListFromSql(con, cmd, list, limit, Function(reader As SqlDataReader) New DTO.RE.RP.ContactInfo() With {.PhonesId = ConvertDatabaseValue(Of Integer)(reader.GetInt32(0)),
                                                                                                                                    .Type = ConvertDatabaseValue(Of String)(reader.GetString(1)),
                                                                                                                                    .Details = ConvertDatabaseValue(Of String)(reader.GetString(2))})
                        End Using
                    End If
                End Using

            End If

            ' Individual rows come first, then any business rows; the list is empty if the
            ' security check failed.
            Return list
        End Function

#End Region	' Constituent detail methods

#Region	"Regular expressions"

#End Region	' Regular expressions

    End Class	' IndividualRequest
End Namespace
