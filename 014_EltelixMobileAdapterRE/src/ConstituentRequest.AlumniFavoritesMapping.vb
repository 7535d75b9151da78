' Loads school and class-year data for a spouse or a related individual, checks and removes the
' current user's favorite rows, adds a view join to phone or email SQL, and turns SqlDataReader
' rows into mobile DTOs. The alumni lookups build a query from numeric field IDs with
' QueryObjects, take its SQL text, then run it on a connection from REContext and copy the first
' row into the caller's IndividualDetails. The favorite methods use fixed parameterized SQL keyed
' on REContext.SessionContext.CurrentUserID. Each Map function reads fixed column positions, so
' the caller's SELECT list must match it and the reader must already be on a row. Several mappers
' also check REContext.Security before filling fields.
Imports System.Text.RegularExpressions
Imports Eltelix.Mobile.Adapter.Common
Imports Eltelix.Mobile.DTO
Imports Eltelix.PIA.RE7.BBInterfaces
Imports Eltelix.PIA.RE7.REQUEX

Partial Friend NotInheritable Class ConstituentRequest
    Inherits RequestBase

#Region " Methods "
    ''' <summary>
    ''' Builds the query anew on every call because constitID goes into the filter as a value rather
    ''' than a parameter, so this SQL is never cached. The column order follows the order of the
    ''' SelectFields adds: school is column 0 and class-of is column 1.
    ''' </summary>
    Private Sub GetSpouseAlumniInformation(ByVal constitID As Integer, ByRef spouseDetails As IndividualDetails)
        Dim sql As String = String.Empty

        ' The QueryObjects instance is disposed before any connection opens, and only the
        ' generated SQL text is kept from it.
        Using spouseQuery As QueryObjects = New QueryObjects(REContext, bbQueryTypes.REQUEX_FUND_CONSTIT)
            spouseQuery.SqlStmt.SelectFields.add(2964, "", "") 'SPOUSESCHOOL
            spouseQuery.SqlStmt.SelectFields.add(101143, "", "") 'SPOUSECLASSOF

            spouseQuery.SqlStmt.FilterFields.add(349, bbSQLOperators.bbOpEqual, ESQLCompare.eCompareDatabaseField, False, False, constitID) 'The individual (constituent) record passed in
            spouseQuery.SqlStmt.FilterFields.add(352, bbSQLOperators.bbOpEqual, ESQLCompare.eCompareUserValue, False, False, bbTF.tfTrue) 'The spouse of the individual (constituent) record passed in
            ' A third field must also equal tfTrue, so a row is returned only when both flag
            ' filters and the ID filter match.
            spouseQuery.SqlStmt.FilterFields.add(2963, bbSQLOperators.bbOpEqual, ESQLCompare.eCompareUserValue, False, False, bbTF.tfTrue)

            sql = spouseQuery.GetSql()
        End Using

        Using connection = REContext.GetDatabaseConnection()
            Using command As SqlClient.SqlCommand = connection.CreateCommand
                command.CommandType = CommandType.Text
                command.CommandText = sql
                Using reader As SqlClient.SqlDataReader = command.ExecuteReader()
                    ' Only the first row is used. If no row comes back, School and ClassOf keep
                    ' whatever values spouseDetails already had.
                    If reader.Read() Then
                        spouseDetails.School = ConvertDatabaseValue(Of System.String)(reader.GetValue(0))
                        spouseDetails.ClassOf = ConvertDatabaseValue(Of System.String)(reader.GetValue(1))
                    End If
                End Using
            End Using
        End Using
    End Sub
    ''' <summary>
    ''' Unlike the spouse lookup, this SQL is built once per cache key and reused. Integer
    ''' placeholders keep the cached text free of any constituent ID. Precondition:
    ''' details.IndividualID must already be set, because it is bound as the relationship parameter.
    ''' </summary>
    Private Sub GetIndividualRelationshipAlumniInformation(ByVal constitID As Integer, ByRef details As IndividualDetails)
        'Now get the school and class year info
        Dim cacheKey As String = String.Concat(REContext.GetCacheKey(), "GetIndividualRelationshipAlumniInformation;")
        ' The key starts with REContext.GetCacheKey(), so statements cached under one context's
        ' key are not found under another's. A null or empty result means nothing is cached yet.
        Dim sql As String = GetCachedSqlStatement(cacheKey)

        If String.IsNullOrEmpty(sql) Then
            ' query type "REQUEX_RELATIONSHIPS"
            Dim queryType As Integer = bbQueryTypes.REQUEX_RELATIONSHIPS
            ' These sentinel integers stand in as filter values so the builder can produce SQL.
            ' They are swapped for parameter names right after GetSql.
            Dim individualIdPlaceHolder As Integer = QueryObjects.QueryNumberPlaceHolder1
            Dim relationshipIdPlaceHolder As Integer = QueryObjects.QueryNumberPlaceHolder2

            Using alumniQuery As QueryObjects = New QueryObjects(REContext, queryType)
                alumniQuery.SqlStmt.SelectFields.add(2414, "", "") 'ALUMNISCHOOL
                alumniQuery.SqlStmt.SelectFields.add(2415, "", "") 'ALUMNICLASSOF

                alumniQuery.SqlStmt.FilterFields.add(349, bbSQLOperators.bbOpEqual, ESQLCompare.eCompareDatabaseField, False, False, individualIdPlaceHolder) 'ID_NUM spouse
                alumniQuery.SqlStmt.FilterFields.add(14490, bbSQLOperators.bbOpEqual, ESQLCompare.eCompareUserValue, False, False, relationshipIdPlaceHolder) 'ID_NUM
                alumniQuery.SqlStmt.FilterFields.add(2412, bbSQLOperators.bbOpEqual, ESQLCompare.eCompareUserValue, False, False, bbTF.tfTrue)

                sql = alumniQuery.GetSql()
                ' Replace the placeholders in the query with the proper parameters
                sql = QueryObjects.ReplaceIntegerPlaceHolders(sql, IndividualIdSqlParameter, RelationshipIdSqlParameter)
                CacheSqlStatement(cacheKey, sql)
            End Using
        End If
        Using connection = REContext.GetDatabaseConnection()
            Using command As SqlClient.SqlCommand = connection.CreateCommand
                command.CommandType = CommandType.Text
                command.CommandText = sql
                ' constitID fills the field-349 filter and details.IndividualID fills the
                ' field-14490 filter, in the same order the placeholders were swapped.
                command.Parameters.AddWithValue(IndividualIdSqlParameter, constitID)
                command.Parameters.AddWithValue(RelationshipIdSqlParameter, details.IndividualID)
                Using reader As SqlClient.SqlDataReader = command.ExecuteReader()
                    ' As in the spouse lookup, only the first row is read. With no row, School and
                    ' ClassOf on details are left as they were.
                    If reader.Read() Then
                        details.School = ConvertDatabaseValue(Of System.String)(reader.GetValue(0))
                        details.ClassOf = ConvertDatabaseValue(Of System.String)(reader.GetValue(1))
                    End If
                End Using
            End Using
        End Using
    End Sub
    ''' <summary>
    ''' Counts the rows for the current session user and the given record, and returns True when
    ''' there is at least one. Duplicate rows still give True, and zero rows gives False.
    ''' </summary>
    Private Function FavoriteExists(ByVal constituentID As Integer) As Boolean
        Using connection = REContext.GetDatabaseConnection()
            Using command As SqlClient.SqlCommand = connection.CreateCommand
                command.CommandText = "select count(UserFavoritesID) from dbo.UserFavorites where (UsersID = @USERID) and (RecordID = @RECORDID)"
                command.Parameters.AddWithValue("@USERID", REContext.SessionContext.CurrentUserID)
                command.Parameters.AddWithValue("@RECORDID", constituentID)
                ' Convert.ToInt32 turns the scalar count into an Integer before the comparison.
                Return Convert.ToInt32(command.ExecuteScalar()) > 0
            End Using
        End Using
    End Function
    ''' <summary>
    ''' Deletes every row matching the current user and record, including any duplicates. When no
    ''' row matches, ExecuteNonQuery returns 0, which is ignored, so no error is raised.
    ''' </summary>
    Private Sub DeleteFavorite(ByVal constituentID As Integer)
        Using connection = REContext.GetDatabaseConnection()
            Using command As SqlClient.SqlCommand = connection.CreateCommand
                command.CommandText = "delete UserFavorites where (UsersID = @USERID) and (RecordID = @RECORDID)"
                command.Parameters.AddWithValue("@USERID", REContext.SessionContext.CurrentUserID)
                command.Parameters.AddWithValue("@RECORDID", constituentID)
                command.ExecuteNonQuery()
            End Using
        End Using
    End Sub
    ''' <summary>
    ''' Puts an inner join to dbo.&lt;viewName&gt; in place of the WhereClause text, linking the
    ''' view to the table alias captured by PhoneEmailSqlRegEx on CONSTITADDRESSPHONESID. Example:
    ''' if the regex captures alias T1 and viewName is V, the WhereClause text becomes "inner join
    ''' dbo.V on V.CONSTITADDRESSPHONESID = T1.CONSTITADDRESSPHONESID WHERE".
    ''' </summary>
    Private Function FixupPhoneEmailSql(ByVal sql As String, ByVal viewName As String) As String
        Dim aliasText As String = String.Empty
        Dim modifiedSql As String = String.Empty
        Dim match = PhoneEmailSqlRegEx.Match(sql)
        ' With no regex match, aliasText stays empty and the SQL is returned unchanged.
        If match.Success Then
            aliasText = match.Groups("Alias").Value
        End If

        ' The rewrite runs only when the WhereClause text occurs at most once, ignoring case. With
        ' two or more occurrences the SQL is returned as is, because Replace would change every
        ' occurrence. When WhereClause does not occur, both index checks give -1, so the condition
        ' holds, but Replace finds nothing to change.
        If Not String.IsNullOrEmpty(aliasText) And sql.IndexOf(WhereClause, StringComparison.InvariantCultureIgnoreCase) = sql.LastIndexOf(WhereClause, StringComparison.InvariantCultureIgnoreCase) Then
            modifiedSql = sql.Replace(WhereClause, "inner join dbo." & viewName & " on " & viewName & ".CONSTITADDRESSPHONESID = " & aliasText & ".CONSTITADDRESSPHONESID WHERE")
        Else
            modifiedSql = sql
        End If
        Return modifiedSql
    End Function
#End Region

#Region " Map public DTO objects to .NET DataReader "
    ''' <summary>
    ''' Returns an empty string for a DBNull in column 0. Otherwise it reads the column with
    ''' GetString, which requires a string-typed column.
    ''' </summary>
    Private Function MapToString(ByVal reader As SqlClient.SqlDataReader) As String
        If IsDBNull(reader.GetValue(0)) Then
            Return String.Empty
        Else
            Return ConvertDatabaseValue(Of String)(reader.GetString(0))
        End If
    End Function
    ''' <summary>
    ''' Expected columns: 0 ID, 1 name, 2 key name, 3 relation name, 4 position, 5 business, 6–12
    ''' address parts, 13 favorite flag, 14 key indicator text.
    ''' </summary>
    Private Function MapToConstituent(ByVal reader As SqlClient.SqlDataReader) As Constituent
        Dim street1 As String = ConvertDatabaseValue(Of System.String)(reader.GetValue(6))
        Dim city As String = ConvertDatabaseValue(Of System.String)(reader.GetValue(7))
        Dim state As String = ConvertDatabaseValue(Of System.String)(reader.GetValue(8))
        Dim addressZip As String = ConvertDatabaseValue(Of System.String)(reader.GetValue(9))
        Dim street2 As String = ConvertDatabaseValue(Of System.String)(reader.GetValue(10))
        Dim street3 As String = ConvertDatabaseValue(Of System.String)(reader.GetValue(11))
        Dim country As String = ConvertDatabaseValue(Of System.String)(reader.GetValue(12))


        ' The country text is turned into a country code-table entry ID before the address is
        ' built. Street3 is passed before street2, the same as in MapFromIndividualProfile.
        Dim address As String = CommonCode.BuildFullAddressNew(street1, city, state, addressZip, 0, GetTableEntryID(country, ECodeTableNumbers.TABLE_ADDRESS_COUNTRIES), street3, street2)
        ' Line breaks in the built address become two spaces, so Address is stored as a single
        ' line.
        If Not String.IsNullOrEmpty(address) Then address = address.Replace(vbCrLf, "  ")

        ' IsFavorite is true only when column 13 holds the tfTrue value. A null flag cannot give
        ' true.
        Dim constituent As New Constituent With {
                .Name = ConvertDatabaseValue(Of String)(reader.GetValue(1)),
                .KeyName = ConvertDatabaseValue(Of String)(reader.GetValue(2)),
                .Position = ConvertDatabaseValue(Of String)(reader.GetValue(4)),
                .Business = ConvertDatabaseValue(Of String)(reader.GetValue(5)),
                .Address = address,
                .IsFavorite = ConvertDatabaseValue(Of System.Nullable(Of Integer))(reader.GetValue(13)) = bbTF.tfTrue
        }

        With constituent
            'Depending on whether this constituent is an individual or organization it will return a different value for this field. A 1 means the constituent is an individual. A 0 means the constituent is an organization.
            Dim constitID = ConvertDatabaseValue(Of Integer)(reader.GetValue(0))
            If GetKeyIndicator(ConvertDatabaseValue(Of String)(reader.GetValue(14))) = bbKeyIndicator.bbKeyIndIndividual Then
                'it's an individual
                .IndividualID = constitID
            Else
                'it's an organization
                .OrganizationID = constitID
                'In some organizations the key name differs from the donor name (keyname = org name; name = the business which is often the same as keyname)
                'In this case we need to use the name and not the keyname
                .KeyName = .Name
            End If

            'RE adapter only
            If REContext.Security.CanViewRelationships_Individuals Then
                ' Column 3 is read only when the user may view individual relationships. Otherwise
                ' RelationName keeps its default.
                .RelationName = ConvertDatabaseValue(Of String)(reader.GetValue(3))
            End If

        End With
        Return constituent
    End Function
    ''' <summary>
    ''' Column 0 holds the raw description and column 1 holds its field descriptor, which decides
    ''' how the description is formatted. Columns 2–5 fill the other properties.
    ''' </summary>
    Private Function MapToConstituentAttribute(ByVal reader As SqlClient.SqlDataReader) As ConstituentAttribute
        Dim description As String = ConvertDatabaseValue(Of String)(reader.GetValue(0))
        Dim objDescriptor As Nullable(Of Integer) = ConvertDatabaseValue(Of Nullable(Of Integer))(reader.GetValue(1))
        ' An empty description or a null descriptor skips formatting, so the raw value is used.
        ' Descriptors not listed in the Select Case also keep the raw text.
        If Not String.IsNullOrEmpty(description) AndAlso objDescriptor.HasValue Then
            Select Case objDescriptor
                Case bbFieldDescriptor.bbDateField
                    description = FieldFormatter.FormatDate(description, EFormatDescriptors.eFormatFoundationOnly)
                Case bbFieldDescriptor.bbCodeTableField
                    'Some codes have a description stored in the database (for backward compatibility) but we don't support it in
                    'most of our applications so we need to ensure we always grab the code table entry's current description.
                    'We'll go grab it from the codetable entry using the FieldFormatter
                    'Convert the codes code table entry ID to a entryId value
                    description = FieldFormatter.FormatField(EFormatDescriptors.eFormatFoundationOnly, description, False)
                ' Yes/no fields go through the eFormatYesNo formatter instead of
                ' eFormatFoundationOnly.
                Case bbFieldDescriptor.bbYNField
                    description = FieldFormatter.FormatField(EFormatDescriptors.eFormatYesNo, description, False)
            End Select
        End If

        Return New ConstituentAttribute With {
             .ConstituentID = ConvertDatabaseValue(Of Nullable(Of Integer))(reader.GetValue(2)),
             .Category = ConvertDatabaseValue(Of String)(reader.GetValue(3)),
             .Comments = ConvertDatabaseValue(Of String)(reader.GetValue(4)),
             .Date = ConvertDatabaseValue(Of DateTime)(reader.GetValue(5)),
            .Description = description
            }
    End Function
    ''' <summary>
    ''' Columns 0 and 1 are read with GetInt32 and GetString, which throw on DBNull, so those
    ''' columns must be non-null. The dates in columns 2 and 3 go through GetValue and may be null.
    ''' </summary>
    Private Function MapToConstituentCode(ByVal reader As SqlClient.SqlDataReader) As ConstituentCode
        Return New ConstituentCode With {
            .ConstituentID = ConvertDatabaseValue(Of Nullable(Of Integer))(reader.GetInt32(0)),
            .Description = ConvertDatabaseValue(Of String)(reader.GetString(1)),
            .FromDate = ConvertDatabaseValue(Of DateTime)(reader.GetValue(2)),
            .ToDate = ConvertDatabaseValue(Of DateTime)(reader.GetValue(3))
        }
    End Function
    ''' <summary>
    ''' All three columns use typed getters, which throw on DBNull, so the query must return
    ''' non-null ID, type and email.
    ''' </summary>
    Private Function MapToConstituentEmailAddress(ByVal reader As SqlClient.SqlDataReader) As ConstituentEmailAddress
        Return New ConstituentEmailAddress With {
            .ConstituentID = ConvertDatabaseValue(Of Nullable(Of Integer))(reader.GetInt32(0)),
            .Type = ConvertDatabaseValue(Of String)(reader.GetString(1)),
            .Email = ConvertDatabaseValue(Of String)(reader.GetString(2))
        }
    End Function
    ''' <summary>
    ''' This layout differs from MapFromNote: here Name is in column 8 and ConstituentID
    ''' through Type are in columns 0 to 7.
    ''' </summary>
    Private Function MapToNote(ByVal reader As SqlClient.SqlDataReader) As Note
        ' Unlike MapFromNote, this mapper does not set MyNote, so it keeps its default.
        Return New Note With {
            .Name = ConvertDatabaseValue(Of String)(reader.GetValue(8)),
            .ConstituentID = ConvertDatabaseValue(Of Nullable(Of Integer))(reader.GetValue(0)),
            .ImportID = ConvertDatabaseValue(Of String)(reader.GetValue(1)),
            .Author = ConvertDatabaseValue(Of String)(reader.GetValue(2)),
            .Date = ConvertDatabaseValue(Of DateTime)(reader.GetValue(3)),
            .Description = ConvertDatabaseValue(Of String)(reader.GetValue(4)),
            .Note = ConvertDatabaseValue(Of String)(reader.GetValue(5)),
            .Title = ConvertDatabaseValue(Of String)(reader.GetValue(6)),
            .Type = ConvertDatabaseValue(Of String)(reader.GetValue(7))
        }
    End Function
    ''' <summary>
    ''' As with the email mapper, the typed getters require non-null values in columns 0–2.
    ''' </summary>
    Private Function MapToConstituentPhoneNumber(ByVal reader As SqlClient.SqlDataReader) As ConstituentPhoneNumber
        Return New ConstituentPhoneNumber With {
            .ConstituentID = ConvertDatabaseValue(Of Nullable(Of Integer))(reader.GetInt32(0)),
            .Type = ConvertDatabaseValue(Of String)(reader.GetString(1)),
            .Phone = ConvertDatabaseValue(Of String)(reader.GetString(2))
        }
    End Function
    ''' <summary>
    ''' Column 1 is skipped: Name comes from column 2 and Type from column 3.
    ''' </summary>
    Private Function MapToSolicitor(ByVal reader As SqlClient.SqlDataReader) As Solicitor
        Return New Solicitor With {
            .ConstituentID = ConvertDatabaseValue(Of Nullable(Of Integer))(reader.GetValue(0)),
            .Name = ConvertDatabaseValue(Of String)(reader.GetValue(2)),
            .Type = ConvertDatabaseValue(Of String)(reader.GetValue(3))
        }
    End Function
#End Region

#Region " Map .NET DataReader to public DTO objects "
    ''' <summary>
    ''' Here Name is in column 1 and the other fields move one place to the right compared with
    ''' MapToNote.
    ''' </summary>
    Private Function MapFromNote(ByVal reader As SqlClient.SqlDataReader) As Note
        Dim result As New Note With {
            .ConstituentID = ConvertDatabaseValue(Of Nullable(Of Integer))(reader.GetValue(0)),
            .Name = ConvertDatabaseValue(Of String)(reader.GetValue(1)),
            .ImportID = ConvertDatabaseValue(Of String)(reader.GetValue(2)),
            .Author = ConvertDatabaseValue(Of String)(reader.GetValue(3)),
            .Date = ConvertDatabaseValue(Of DateTime)(reader.GetValue(4)),
            .Description = ConvertDatabaseValue(Of System.String)(reader.GetValue(5)),
            .Note = ConvertDatabaseValue(Of System.String)(reader.GetValue(6)),
            .Title = ConvertDatabaseValue(Of System.String)(reader.GetValue(7)),
            .Type = ConvertDatabaseValue(Of System.String)(reader.GetValue(8))
        }
        ' MyNote is true when the author matches the logged-in user name, ignoring case through
        ' ToLower on both sides. For example, Author "ADMIN" and user "admin" give True. A null
        ' author gives False without calling ToLower.
        result.MyNote = New Nullable(Of Boolean)(result.Author IsNot Nothing AndAlso result.Author.ToLower().Equals(_credentials.User.ToLower))
        Return result
    End Function
    Private Function MapFromIndividualDetails(reader As SqlClient.SqlDataReader) As Eltelix.Mobile.DTO.IndividualDetails
        ' Delegates to GetIndividualDetails, which handles the column layout for this reader.
        Return GetIndividualDetails(reader)
    End Function
    ''' <summary>
    ''' Expected columns: 0 ID, 1–3 first, middle and last name, 4 and 5 joined into Suffix, 6
    ''' spouse, 7–8 position and business, 9 favorite flag, 10–17 preferred address, 18–25 alternate
    ''' address, 26 name. Each call also runs two extra lookups for email and phone.
    ''' </summary>
    Private Function MapFromIndividualProfile(reader As SqlClient.SqlDataReader) As Eltelix.Mobile.DTO.IndividualProfile
        Dim indivId As Nullable(Of Integer) = ConvertDatabaseValue(Of Nullable(Of Integer))(reader.GetValue(0))
        ' Suffix joins columns 4 and 5 with &, which treats Nothing as an empty string. For
        ' example, "Jr" and Nothing give "Jr".
        Dim result As IndividualProfile = New IndividualProfile With {
            .IndividualID = indivId,
            .FirstName = ConvertDatabaseValue(Of String)(reader.GetValue(1)),
            .MiddleInitial = ConvertDatabaseValue(Of String)(reader.GetValue(2)),
            .LastName = ConvertDatabaseValue(Of String)(reader.GetValue(3)),
            .Suffix = ConvertDatabaseValue(Of String)(reader.GetValue(4)) & ConvertDatabaseValue(Of String)(reader.GetValue(5)),
            .IsFavorite = (ConvertDatabaseValue(Of Nullable(Of Integer))(reader.GetValue(9)) = bbTF.tfTrue),
            .Name = ConvertDatabaseValue(Of String)(reader.GetValue(26))
        }

        ' Each block below reads its columns only when the matching security right is granted.
        ' Otherwise those properties keep their defaults.
        If REContext.Security.CanViewRelationships_Individuals Then
            result.SpouseName = ConvertDatabaseValue(Of String)(reader.GetValue(6))
        End If
        If REContext.Security.CanViewRelationships_Organizations Then
            result.Position = ConvertDatabaseValue(Of String)(reader.GetValue(7))
            result.Business = ConvertDatabaseValue(Of String)(reader.GetValue(8))
        End If
        ' Without address rights, PreferredAddress and AlternateAddress are never created, so
        ' callers must allow for them being unset.
        If REContext.Security.CanViewConstituentAddresses Then
            Dim addrCategory As String = ConvertDatabaseValue(Of String)(reader.GetValue(17))
            Dim street1 As String = ConvertDatabaseValue(Of String)(reader.GetValue(10))
            Dim city As String = ConvertDatabaseValue(Of String)(reader.GetValue(11))
            Dim state As String = ConvertDatabaseValue(Of String)(reader.GetValue(12))
            Dim addressZip As String = ConvertDatabaseValue(Of String)(reader.GetValue(13))
            Dim street2 As String = ConvertDatabaseValue(Of String)(reader.GetValue(14))
            Dim street3 As String = ConvertDatabaseValue(Of String)(reader.GetValue(15))
            Dim country As String = ConvertDatabaseValue(Of String)(reader.GetValue(16))

            result.PreferredAddress = New Address
            result.PreferredAddress.Address = street1
            result.PreferredAddress.City = city
            result.PreferredAddress.State = state
            result.PreferredAddress.Zip = addressZip
            ' As in MapToConstituent, the country text is turned into a code-table entry ID, and 0
            ' is passed as the fifth argument.
            result.PreferredAddress.FullAddress = CommonCode.BuildFullAddressNew(street1, city, state, addressZip, 0, GetTableEntryID(country, ECodeTableNumbers.TABLE_ADDRESS_COUNTRIES), street3, street2)
            result.PreferredAddress.Type = addrCategory


            ' The same local variables are reused for the alternate address. Each column sits 8
            ' places after its preferred-address column: street1 moves from 10 to 18, and the
            ' category from 17 to 25.
            addrCategory = ConvertDatabaseValue(Of String)(reader.GetValue(25))
            street1 = ConvertDatabaseValue(Of String)(reader.GetValue(18))
            city = ConvertDatabaseValue(Of String)(reader.GetValue(19))
            state = ConvertDatabaseValue(Of String)(reader.GetValue(20))
            addressZip = ConvertDatabaseValue(Of String)(reader.GetValue(21))
            street2 = ConvertDatabaseValue(Of String)(reader.GetValue(22))
            street3 = ConvertDatabaseValue(Of String)(reader.GetValue(23))
            country = ConvertDatabaseValue(Of String)(reader.GetValue(24))
            result.AlternateAddress = New Address
            result.AlternateAddress.Address = street1
            result.AlternateAddress.City = city
            result.AlternateAddress.State = state
            result.AlternateAddress.Zip = addressZip
            result.AlternateAddress.FullAddress = CommonCode.BuildFullAddressNew(street1, city, state, addressZip, 0, GetTableEntryID(country, ECodeTableNumbers.TABLE_ADDRESS_COUNTRIES), street3, street2)
            result.AlternateAddress.Type = addrCategory
        End If

        ' indivId.Value throws if column 0 was null. Each flag is true when its lookup returns at
        ' least one entry.
        result.HasValidEmail = GetConstituentEmailAddresses(indivId.Value, False, 1).Count > 0
        result.HasValidPhone = GetConstituentPhoneNumbers(indivId.Value, False, 1, False).Count > 0

        Return result
    End Function
#End Region

End Class
