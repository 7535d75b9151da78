' Maps rows from SqlDataReader results into the mobile DTOs for individuals, organizations and
' their profiles and details. Most readers take the current row by fixed column ordinals;
' ReadIndividualProfile instead finds each column by its position in a caller-supplied field list.
' Address columns are joined into one display string by the common-code address builder, and
' spouse, contact and address data are read only when the security context grants the matching
' view right. Several readers then call further lookups keyed by the row's ID, such as emails,
' phones, codes and relationship data. Two enums and a parameter class describe relationship
' queries.
Imports System.Collections.Generic
Imports System.Data.SqlClient
Imports System.Linq
Imports Eltelix.Mobile.DTO
Imports Eltelix.PIA.RE7.BBInterfaces
Imports Eltelix.PIA.RE7.REQUEX
Imports Eltelix.Mobile.Common
Imports Eltelix.PIA.RE7.RELibB
Imports Eltelix.PIA.RE7.RELibA
Imports Eltelix.PIA.RE7.BBREAPI
Imports System.Data

Partial Friend NotInheritable Class ConstituentRequest
    Inherits RequestBase

    ''' <summary>
    ''' Reads one individual from a row with a fixed layout: 0 ID, 1 name, 2 last name, 3 spouse, 4
    ''' position, 5 business, 6 to 12 address parts, and 13 the favorite flag. The reader must
    ''' already be positioned on a row.
    ''' </summary>
    Private Function ReadIndividual(ByVal reader As SqlDataReader) As Individual
        Dim addressLines As String = ConvertDatabaseValue(Of String)(reader.GetValue(6))
        Dim city As String = ConvertDatabaseValue(Of String)(reader.GetValue(7))
        Dim state As String = ConvertDatabaseValue(Of String)(reader.GetValue(8))
        Dim zip As String = ConvertDatabaseValue(Of String)(reader.GetValue(9))
        Dim nzCity As String = ConvertDatabaseValue(Of String)(reader.GetValue(10))
        Dim suburb As String = ConvertDatabaseValue(Of String)(reader.GetValue(11))
        Dim country As String = ConvertDatabaseValue(Of String)(reader.GetValue(12))
        ' The address parts are combined by BuildFullAddressNew. The country text is first turned
        ' into a table entry ID, and suburb is passed before nzCity.
        Dim fullAddress As String = CType(CommonCode, IBBCommonCode2).BuildFullAddressNew(addressLines, city, state, zip, 0, GetTableEntryID(country, CType(5, ECodeTableNumbers)), suburb, nzCity)
        If Not String.IsNullOrEmpty(fullAddress) Then
            ' Each CRLF becomes two spaces, so a multi-line address prints on one line. For
            ' example, "1 Main St" + CRLF + "Springfield" becomes "1 Main St  Springfield". This
            ' step is skipped when the builder returns null or empty.
            fullAddress = fullAddress.Replace(vbCrLf, "  ")
        End If
        Dim result As New Individual With {
            .IndividualID = ConvertDatabaseValue(Of Integer?)(reader.GetValue(0)),
            .Name = ConvertDatabaseValue(Of String)(reader.GetValue(1)),
            .LastName = ConvertDatabaseValue(Of String)(reader.GetValue(2)),
            .Position = ConvertDatabaseValue(Of String)(reader.GetValue(4)),
            .Business = ConvertDatabaseValue(Of String)(reader.GetValue(5)),
            .Address = fullAddress}
        ' IsFavorite is True only when column 13 holds -1. A 1 or a 0 there gives False.
        Dim favorite As Integer? = ConvertDatabaseValue(Of Integer?)(reader.GetValue(13))
        result.IsFavorite = (favorite = -1)
        ' Column 3 is read only with the relationship-view right. Without it, SpouseName stays at
        ' its default.
        If REContext.Security.CanViewRelationships_Individuals Then
            result.SpouseName = ConvertDatabaseValue(Of String)(reader.GetValue(3))
        End If
        Return result
    End Function

    ''' <summary>
    ''' Reads an organization row: 0 and 1 are the primary contact and its type, 2 the ID, 3 the
    ''' name, 4 the favorite flag, 5 to 11 the address parts, and 12 the address type.
    ''' </summary>
    Private Function ReadOrganizationProfile(ByVal reader As SqlDataReader) As OrganizationProfile
        Dim organizationId As Integer? = ConvertDatabaseValue(Of Integer?)(reader.GetValue(2))
        Dim result As New OrganizationProfile With {
            .OrganizationID = organizationId,
            .Name = ConvertDatabaseValue(Of String)(reader.GetValue(3))}
        Dim favorite As Integer? = ConvertDatabaseValue(Of Integer?)(reader.GetValue(4))
        result.IsFavorite = (favorite = -1)
        ' The contact columns are gated by the individuals-relationship right, the same right that
        ' gates the spouse name in ReadIndividual.
        If REContext.Security.CanViewRelationships_Individuals Then
            result.PrimaryContact = ConvertDatabaseValue(Of String)(reader.GetValue(0))
            result.PrimaryContactType = ConvertDatabaseValue(Of String)(reader.GetValue(1))
        End If
        ' PreferredAddress is set only with the address-view right. Without it the property is
        ' left unset, and no address columns are read.
        If REContext.Security.CanViewConstituentAddresses Then
            Dim addressType As String = ConvertDatabaseValue(Of String)(reader.GetValue(12))
            Dim addressLines As String = ConvertDatabaseValue(Of String)(reader.GetValue(5))
            Dim city As String = ConvertDatabaseValue(Of String)(reader.GetValue(6))
            Dim state As String = ConvertDatabaseValue(Of String)(reader.GetValue(7))
            Dim zip As String = ConvertDatabaseValue(Of String)(reader.GetValue(8))
            Dim nzCity As String = ConvertDatabaseValue(Of String)(reader.GetValue(9))
            Dim suburb As String = ConvertDatabaseValue(Of String)(reader.GetValue(10))
            Dim country As String = ConvertDatabaseValue(Of String)(reader.GetValue(11))
            ' The individual parts and the built FullAddress are both kept. Unlike ReadIndividual,
            ' line breaks in FullAddress are not replaced here.
            result.PreferredAddress = New Address() With {
                .Address = addressLines,
                .City = city,
                .State = state,
                .Zip = zip,
                .FullAddress = CType(CommonCode, IBBCommonCode2).BuildFullAddressNew(addressLines, city, state, zip, 0, GetTableEntryID(country, CType(5, ECodeTableNumbers)), suburb, nzCity),
                .Type = addressType}
        End If
        ' Column 2 must hold a value, since organizationId.Value is read here. These flags only
        ' test whether each lookup returns at least one entry.
        result.HasValidEmail = GetConstituentEmailAddresses(organizationId.Value, False, 1).Count > 0
        result.HasValidPhone = GetConstituentPhoneNumbers(organizationId.Value, False, 1, False).Count > 0
        Return result
    End Function

    Private Function ReadOrganizationDetails(ByVal reader As SqlDataReader) As OrganizationDetails
        Return New OrganizationDetails() With {
            .OrganizationID = ConvertDatabaseValue(Of Integer?)(reader.GetValue(0)),
            .Name = ConvertDatabaseValue(Of String)(reader.GetValue(1)),
            .Industry = ConvertDatabaseValue(Of String)(reader.GetValue(2)),
            .MatchesGifts = ConvertDatabaseValue(Of String)(reader.GetValue(3))}
    End Function

    ''' <summary>
    ''' Builds individual profiles from a query whose column order is given by fields. IndexOf turns
    ''' each field into its ordinal, so fields must list the query's columns in the same order. A
    ''' field absent from the list gives -1, and GetValue then throws. profiles holds the profiles
    ''' already built, which lets several rows for the same record merge into one.
    ''' </summary>
    Private Function ReadIndividualProfile(ByVal reader As SqlDataReader, ByVal fields As List(Of ConstituentQueryFields), ByVal profiles As List(Of IndividualProfile)) As IndividualProfile
        ' A null record ID becomes 0. It therefore matches an existing profile whose ID is null or
        ' 0.
        Dim recordId As Integer = ConvertDatabaseValue(Of Integer?)(reader.GetValue(fields.IndexOf(ConstituentQueryFields.RecordID))).GetValueOrDefault(0)
        Dim existingProfile As IndividualProfile = profiles.FirstOrDefault(Function(x) x.IndividualID.GetValueOrDefault(0) = recordId)
        Dim profile As IndividualProfile = If(existingProfile, New IndividualProfile())
        ' Scalar fields and the preferred address are read only from the first row seen for a
        ' record. Later rows for the same ID skip this block.
        If existingProfile Is Nothing Then
            Dim addressLines As String = ConvertDatabaseValue(Of String)(reader.GetValue(fields.IndexOf(ConstituentQueryFields.PreferredAddress_AddressLines)))
            Dim city As String = ConvertDatabaseValue(Of String)(reader.GetValue(fields.IndexOf(ConstituentQueryFields.PreferredAddress_City)))
            Dim state As String = ConvertDatabaseValue(Of String)(reader.GetValue(fields.IndexOf(ConstituentQueryFields.PreferredAddress_State)))
            Dim zip As String = ConvertDatabaseValue(Of String)(reader.GetValue(fields.IndexOf(ConstituentQueryFields.PreferredAddress_Zip)))
            Dim nzCity As String = ConvertDatabaseValue(Of String)(reader.GetValue(fields.IndexOf(ConstituentQueryFields.PreferredAddress_NZCity)))
            Dim nzSuburb As String = ConvertDatabaseValue(Of String)(reader.GetValue(fields.IndexOf(ConstituentQueryFields.PreferredAddress_NZSuburb)))
            Dim country As String = ConvertDatabaseValue(Of String)(reader.GetValue(fields.IndexOf(ConstituentQueryFields.PreferredAddress_Country)))
            Dim county As String = ConvertDatabaseValue(Of String)(reader.GetValue(fields.IndexOf(ConstituentQueryFields.PreferredAddress_County)))
            Dim addressType As String = ConvertDatabaseValue(Of String)(reader.GetValue(fields.IndexOf(ConstituentQueryFields.PreferredAddress_Type)))
            Dim addressLine1 As String = ConvertDatabaseValue(Of String)(reader.GetValue(fields.IndexOf(ConstituentQueryFields.PreferredAddress_AddressLine1)))
            Dim addressLine2 As String = ConvertDatabaseValue(Of String)(reader.GetValue(fields.IndexOf(ConstituentQueryFields.PreferredAddress_AddressLine2)))
            Dim addressLine3 As String = ConvertDatabaseValue(Of String)(reader.GetValue(fields.IndexOf(ConstituentQueryFields.PreferredAddress_AddressLine3)))
            profile.IndividualID = ConvertDatabaseValue(Of Integer?)(reader.GetValue(fields.IndexOf(ConstituentQueryFields.RecordID)))
            profile.FirstName = ConvertDatabaseValue(Of String)(reader.GetValue(fields.IndexOf(ConstituentQueryFields.FirstName)))
            profile.MiddleName = ConvertDatabaseValue(Of String)(reader.GetValue(fields.IndexOf(ConstituentQueryFields.MiddleName)))
            profile.LastName = ConvertDatabaseValue(Of String)(reader.GetValue(fields.IndexOf(ConstituentQueryFields.LastName)))
            profile.PrimarySalutation = ConvertDatabaseValue(Of String)(reader.GetValue(fields.IndexOf(ConstituentQueryFields.Salutation)))
            profile.Nickname = ConvertDatabaseValue(Of String)(reader.GetValue(fields.IndexOf(ConstituentQueryFields.Nickname)))
            profile.PrimaryAddressee = ConvertDatabaseValue(Of String)(reader.GetValue(fields.IndexOf(ConstituentQueryFields.Addressee)))
            profile.Suffix = ConvertDatabaseValue(Of String)(reader.GetValue(fields.IndexOf(ConstituentQueryFields.Suffix1)))
            profile.Suffix2 = ConvertDatabaseValue(Of String)(reader.GetValue(fields.IndexOf(ConstituentQueryFields.Suffix2)))
            profile.Birthday = ConvertDatabaseValue(Of String)(reader.GetValue(fields.IndexOf(ConstituentQueryFields.Birthdate)))
            profile.Age = ConvertDatabaseValue(Of Integer)(reader.GetValue(fields.IndexOf(ConstituentQueryFields.Age)))
            profile.Gender = ConvertDatabaseValue(Of String)(reader.GetValue(fields.IndexOf(ConstituentQueryFields.Gender)))
            profile.MaritalStatus = ConvertDatabaseValue(Of String)(reader.GetValue(fields.IndexOf(ConstituentQueryFields.MaritalStatus)))
            ' Deceased is True only when the column text, lowercased, equals "yes". "Yes" and
            ' "YES" count, while "Y" does not.
            profile.Deceased = (ConvertDatabaseValue(Of String)(reader.GetValue(fields.IndexOf(ConstituentQueryFields.Deceased))).ToLower() = "yes")
            profile.Ethnicity = ConvertDatabaseValue(Of String)(reader.GetValue(fields.IndexOf(ConstituentQueryFields.Ethnicity)))
            profile.Religion = ConvertDatabaseValue(Of String)(reader.GetValue(fields.IndexOf(ConstituentQueryFields.Religion)))
            profile.RequestNoEmails = (ConvertDatabaseValue(Of String)(reader.GetValue(fields.IndexOf(ConstituentQueryFields.RequestsNoEmail))).ToLower() = "yes")
            profile.Business = ConvertDatabaseValue(Of String)(reader.GetValue(fields.IndexOf(ConstituentQueryFields.Business)))
            ' IsOrganization tests only the first letter of the key indicator, ignoring case. Any
            ' value starting with "o" or "O" counts.
            profile.IsOrganization = ConvertDatabaseValue(Of String)(reader.GetValue(fields.IndexOf(ConstituentQueryFields.KeyIndicator))).ToLower().StartsWith("o")
            profile.Annotation = ConvertDatabaseValue(Of String)(reader.GetValue(fields.IndexOf(ConstituentQueryFields.Annotation)))
            profile.PreferredAddress = New Address()
            With profile.PreferredAddress
                .City = city
                .State = state
                .Zip = zip
                .Country = country
                .County = county
                .NZCity = nzCity
                .NZSuburb = nzSuburb
                .AddressLine1 = addressLine1
                .AddressLine2 = addressLine2
                .AddressLine3 = addressLine3
                ' The full address is built from the combined address-lines column, not from
                ' AddressLine1 to AddressLine3.
                .FullAddress = CType(CommonCode, IBBCommonCode2).BuildFullAddressNew(addressLines, city, state, zip, 0, GetTableEntryID(country, CType(5, ECodeTableNumbers)), nzSuburb, nzCity)
                .Type = addressType
            End With
            If REContext.Security.CanViewRelationships_Individuals Then
                profile.SpouseName = ConvertDatabaseValue(Of String)(reader.GetValue(fields.IndexOf(ConstituentQueryFields.SpouseName)))
            End If
            ' Each gift is created only when its amount is above 0. With a zero, null-converted or
            ' negative amount, the gift property is left unset and that gift's other columns are
            ' not read.
            Dim firstGiftAmount As Single = ConvertDatabaseValue(Of Single)(reader.GetValue(fields.IndexOf(ConstituentQueryFields.FirstGift_Amount)))
            Dim lastGiftAmount As Single = ConvertDatabaseValue(Of Single)(reader.GetValue(fields.IndexOf(ConstituentQueryFields.LastGift_Amount)))
            Dim largestGiftAmount As Single = ConvertDatabaseValue(Of Single)(reader.GetValue(fields.IndexOf(ConstituentQueryFields.LargestGift_Amount)))
            If firstGiftAmount > 0 Then
                Dim firstGift As New RecentGift With {
                    .Amount = firstGiftAmount,
                    .Date = ConvertDatabaseValue(Of DateTime)(reader.GetValue(fields.IndexOf(ConstituentQueryFields.FirstGift_Date))),
                    .Campaign = ConvertDatabaseValue(Of String)(reader.GetValue(fields.IndexOf(ConstituentQueryFields.FirstGift_CampaignDescription))),
                    .Fund = ConvertDatabaseValue(Of String)(reader.GetValue(fields.IndexOf(ConstituentQueryFields.FirstGift_FundDescription))),
                    .Appeal = ConvertDatabaseValue(Of String)(reader.GetValue(fields.IndexOf(ConstituentQueryFields.FirstGift_AppealDescription))),
                    .Type = ConvertDatabaseValue(Of String)(reader.GetValue(fields.IndexOf(ConstituentQueryFields.FirstGift_Type)))}
                profile.FirstGift = firstGift
            End If
            If lastGiftAmount > 0 Then
                Dim lastGift As New RecentGift With {
                    .Amount = lastGiftAmount,
                    .Date = ConvertDatabaseValue(Of DateTime)(reader.GetValue(fields.IndexOf(ConstituentQueryFields.LastGift_Date))),
                    .Campaign = ConvertDatabaseValue(Of String)(reader.GetValue(fields.IndexOf(ConstituentQueryFields.LastGift_CampaignDescription))),
                    .Fund = ConvertDatabaseValue(Of String)(reader.GetValue(fields.IndexOf(ConstituentQueryFields.LastGift_FundDescription))),
                    .Appeal = ConvertDatabaseValue(Of String)(reader.GetValue(fields.IndexOf(ConstituentQueryFields.LastGift_AppealDescription))),
                    .Type = ConvertDatabaseValue(Of String)(reader.GetValue(fields.IndexOf(ConstituentQueryFields.LastGift_Type)))}
                profile.LastGift = lastGift
            End If
            If largestGiftAmount > 0 Then
                Dim largestGift As New RecentGift With {
                    .Amount = largestGiftAmount,
                    .Date = ConvertDatabaseValue(Of DateTime)(reader.GetValue(fields.IndexOf(ConstituentQueryFields.LargestGift_Date))),
                    .Campaign = ConvertDatabaseValue(Of String)(reader.GetValue(fields.IndexOf(ConstituentQueryFields.LargestGift_CampaignDescription))),
                    .Fund = ConvertDatabaseValue(Of String)(reader.GetValue(fields.IndexOf(ConstituentQueryFields.LargestGift_FundDescription))),
                    .Appeal = ConvertDatabaseValue(Of String)(reader.GetValue(fields.IndexOf(ConstituentQueryFields.LargestGift_AppealDescription))),
                    .Type = ConvertDatabaseValue(Of String)(reader.GetValue(fields.IndexOf(ConstituentQueryFields.LargestGift_Type)))}
                profile.LargestGift = largestGift
            End If
        End If
        ' These four lookups run for every row, new or repeat. For a repeat record they replace
        ' the lists on the existing profile, so it ends up with the results of the last lookup.
        profile.ConstituencyCodes = GetConstituentCodes(recordId, False, 0)
        profile.Emails = GetConstituentEmailAddresses(recordId, False, 0)
        profile.Phones = GetConstituentPhoneNumbers(recordId, False, 0, True)
        profile.SolicitCodes = GetConstituentSolicitCodes(recordId)
        ' Nothing is returned when the record was already in profiles. The caller adds only
        ' non-Nothing results, so each record appears once.
        If existingProfile IsNot Nothing Then
            Return Nothing
        Else
            Return profile
        End If
    End Function

    ''' <summary>
    ''' Reads columns 0 to 5 of the current row. individualId is passed separately, and the two
    ''' relationship helpers below use it rather than column 0.
    ''' </summary>
    Private Function ReadIndividualDetails(ByVal reader As SqlDataReader, ByVal individualId As Integer) As IndividualDetails
        Dim details As New IndividualDetails With {
            .IndividualID = ConvertDatabaseValue(Of Integer?)(reader.GetValue(0)),
            .Name = ConvertDatabaseValue(Of String)(reader.GetValue(1)),
            .Addressee = ConvertDatabaseValue(Of String)(reader.GetValue(2)),
            .Nickname = ConvertDatabaseValue(Of String)(reader.GetValue(3)),
            .Birthday = CType(FieldFormatter, _CFieldFormater).FormatField(CType(33, EFormatDescriptors), ConvertDatabaseValue(Of String)(reader.GetValue(4)), False),
            .Age = ConvertDatabaseValue(Of Integer?)(reader.GetValue(5))}
        ' Both helpers fill further fields on the same details object, so they must run after it
        ' is created.
        GetIndividualRelationshipBusinessInformation(individualId, details)
        GetIndividualRelationshipAlumniInformation(individualId, details)
        Return details
    End Function

    ''' <summary>
    ''' Categories of relationship query, with explicit integer values so each can be cast to and
    ''' from Integer.
    ''' </summary>
    Private Enum RelationshipCategory As Integer
        Individual = 0
        Organization = 1
        Solicitor = 2
        Education = 3
        Fund = 4
    End Enum

    ''' <summary>
    ''' Keys for optional columns of a relationship query. Each key maps to an integer in
    ''' GetConstituentRelationshipParameters.ExtraFields.
    ''' </summary>
    Private Enum RelationshipExtraField As Integer
        RelationshipId = 0
        IsConstituent = 1
        IsContact = 2
        ContactType = 3
    End Enum

    ''' <summary>
    ''' Pairs a relationship category with its extra-field map, which is passed together into a
    ''' relationship query.
    ''' </summary>
    Private Class GetConstituentRelationshipParameters
        Public Property Category As RelationshipCategory
        Public Property ExtraFields As Dictionary(Of RelationshipExtraField, Integer)

        Sub New(ByVal category As RelationshipCategory)
            Me.Category = category
            ' The map always starts empty, so callers can add entries without checking it for
            ' Nothing.
            Me.ExtraFields = New Dictionary(Of RelationshipExtraField, Integer)
        End Sub
    End Class

End Class
