Imports System.Data.SqlClient
Imports Eltelix.PIA.RE7.BBInterfaces
Imports Eltelix.PIA.RE7.BBREAPI
Imports Eltelix.PIA.RE7.REQUEX
Imports Eltelix.WebServices.DTO.RE
Imports Eltelix.WebServices.DTO.RE.RP

Namespace RP

  Partial Friend NotInheritable Class IndividualRequest

    ''' <summary>
    ''' Reads one individual's sync information (bio, preferred address, preferred business, gifts
    ''' and phones as asked) and writes the wealth data into RE: rating values as ratings, financial
    ''' and attribute values as constituent attributes, link values and the constituent URL as links,
    ''' contributions as notepads keyed by their ID. An ID that is not an individual constituent
    ''' comes back with no RE7RecordID and nothing is written.
    ''' </summary>
    Public Function SyncConstituent(ByVal constituentId As Integer,
                                    ByVal syncBio As Boolean,
                                    ByVal syncPreferredAddress As Boolean,
                                    ByVal syncPreferredBusiness As Boolean,
                                    ByVal syncGifts As Boolean,
                                    ByVal syncPhones As Boolean,
                                    ByVal ratingValues As List(Of ProspectValue),
                                    ByVal financialValues As List(Of ProspectValue),
                                    ByVal attributeValues As List(Of ProspectValue),
                                    ByVal linkValues As List(Of LinkValue),
                                    ByVal contributions As List(Of WealthContribution),
                                    ByVal constituentURL As String,
                                    ByVal giftsFilter As GiftFilter) As ConstituentSyncInformation

      ' The individual is read once here, and every later step copies from this object or uses
      ' constituentId, so no other field is read from the database again.
      Dim individual As IndividualInformation = GetIndividualInformation(constituentId, True)
      ' The identity and status fields are filled in whatever the flags are, so a caller always
      ' gets the name and deceased or inactive state back, even when nothing else is synced.
      Dim info As New ConstituentSyncInformation With {
        .RE7RecordID = individual.RE7RecordID,
        .ConstituentID = individual.ConstituentID,
        .Name = individual.Name,
        .IsDeceased = individual.Deceased,
        .DeceasedDate = individual.DeceasedDate,
        .IsInactive = individual.IsInactive}

      ' When RE7RecordID is missing or 0, the method returns before the gift query, the record
      ' load and the phone load, so the caller sees only the identity fields set just above.
      If Not individual.RE7RecordID.HasValue OrElse individual.RE7RecordID.Value = 0 Then
        Return info
      End If

      ' Each sync flag only controls which fields are copied. Properties in a group whose flag is
      ' False keep the defaults of ConstituentSyncInformation.
      If syncBio Then
        info.LastName = individual.LastName
        info.FirstName = individual.FirstName
        info.MiddleName = individual.MiddleName
        info.NickName = individual.NickName
        info.Title1 = individual.Title1
        info.Title2 = individual.Title2
        info.Suffix1 = individual.Suffix1
        info.Suffix2 = individual.Suffix2
        info.Gender = individual.Gender
        info.DateOfBirth = individual.DateOfBirth
        info.DateOfBirthFuzzy = individual.DateOfBirthFuzzy
      End If

      If syncPreferredAddress Then
        info.AddressBlock = individual.AddressBlock
        info.City = individual.City
        info.PostCode = individual.PostCode
        info.State = individual.State
        info.StateAbbreviation = individual.StateAbbreviation
        info.Country = individual.Country
        info.CountryAbbreviation = individual.CountryAbbreviation
        info.AddressType = individual.AddressType
      End If

      If syncPreferredBusiness Then
        info.BusinessName = individual.BusinessName
        info.BusinessAddressBlock = individual.BusinessAddressBlock
        info.BusinessCity = individual.BusinessCity
        info.BusinessState = individual.BusinessState
        info.BusinessStateAbbreviation = individual.BusinessStateAbbreviation
        info.BusinessPostCode = individual.BusinessPostCode
        info.BusinessCountry = individual.BusinessCountry
        info.BusinessCountryAbbreviation = individual.BusinessCountryAbbreviation
        info.BusinessAddressType = individual.BusinessAddressType
      End If

      If syncGifts Then
        ' The gift summary is looked up by constituentId, not by RE7RecordID, and it fills the
        ' gift fields of info directly.
        SyncGiftSummary(constituentId, giftsFilter, info)
      End If

      ' The record has to be written only if at least one list has items or the URL is non-empty.
      ' For example, with all five lists Nothing or empty and constituentURL "", writes is False,
      ' so a record is opened only when syncPhones asks for it.
      Dim writes As Boolean = HasItems(ratingValues) OrElse HasItems(financialValues) OrElse HasItems(attributeValues) OrElse
                              HasItems(linkValues) OrElse HasItems(contributions) OrElse Not String.IsNullOrEmpty(constituentURL)

      ' The COM record is opened only when phones are needed or there is something to write, which
      ' avoids a Load for bio-only or gift-only syncs.
      If syncPhones OrElse writes Then
        Dim record As New CRecord
        Try
          ' Init must come before Load. The Finally block still runs CloseDown and the release if
          ' either call throws.
          record.Init(REContext.ApiSessionContext)
          record.Load(constituentId, False)

          If writes Then
            ' A Nothing list is swapped for an empty one so the loop just does nothing. This same
            ' pattern is used for each list below.
            For Each value As ProspectValue In If(ratingValues, New List(Of ProspectValue))
              SyncRating(record, value)
            Next
            ' Financial and attribute values go through the same attribute logic, with financial
            ' values handled first, so both end up as constituent attributes matched by type.
            For Each value As ProspectValue In If(financialValues, New List(Of ProspectValue)).Concat(If(attributeValues, New List(Of ProspectValue)))
              SyncAttribute(record, value)
            Next
            For Each link As LinkValue In If(linkValues, New List(Of LinkValue))
              ' Links with an empty value are skipped rather than written as blank links.
              If Not String.IsNullOrEmpty(link.Value) Then
                SyncHelper.AddLinkValueToRERecord(link.Value, link.LinkType, record, REContext.ApiSessionContext, CodeTablesServer)
              End If
            Next
            If Not String.IsNullOrEmpty(constituentURL) Then
              ' The constituent URL is stored as a link whose type is SyncHelper.RP_SOURCE.
              SyncHelper.AddLinkValueToRERecord(constituentURL, SyncHelper.RP_SOURCE, record, REContext.ApiSessionContext, CodeTablesServer)
            End If
            For Each contribution As WealthContribution In If(contributions, New List(Of WealthContribution))
              SyncContribution(record, contribution)
            Next
            ' All ratings, attributes, links and notepads are saved in this single Save. If any
            ' helper above throws, Save is never reached, but the record is still closed down.
            record.Save()
          End If

          If syncPhones Then
            ' When writes also happened, phones are read from the same record object after Save.
            info.Phones = SyncHelper.LoadPhones(REContext.ApiSessionContext, record, CodeTablesServer)
          End If
        Finally
          ' CloseDown runs before the COM reference is released, on both the success path and the
          ' error path.
          record.CloseDown()
          ReleaseComObject(record)
        End Try
      End If

      Return info
    End Function

    Private Shared Function HasItems(Of T)(ByVal list As List(Of T)) As Boolean
      ' Returns False for Nothing as well as for an empty list, so callers don't need a separate
      ' null check.
      Return list IsNot Nothing AndAlso list.Count > 0
    End Function

    ''' <summary>
    ''' Updates the rating with the same description, or adds one.
    ''' </summary>
    Private Sub SyncRating(ByVal record As CRecord, ByVal value As ProspectValue)
      ' The code description is both the key used to find an existing rating and the description
      ' written to it.
      Dim codeDescription As String = SyncHelper.GetCodeDescByID(CType(value.CodeType, SyncHelper.RECodeType), value.Description)
      Dim rating As CRating = Nothing
      For Each existing As CRating In record.Ratings
        ' Only the first rating whose description text equals codeDescription is updated, so any
        ' later duplicates stay as they are.
        If CStr(existing.Fields(ERATINGFields.bbRAF_DescriptionTxt)) = codeDescription Then
          rating = existing
          Exit For
        End If
      Next
      If rating Is Nothing Then
        ' A new rating is added only when no existing description matched.
        rating = record.Ratings.Add()
      End If
      ' The rating source comes from the same code type and description pair that produced
      ' codeDescription.
      SyncHelper.UpdateExistingRatingData(rating, value.Value, value.CodeType, codeDescription, value.Notes, value.IsMoney,
                                          SyncHelper.GetRatingSource(CType(value.CodeType, SyncHelper.RECodeType), value.Description, codeDescription), value.DataType)
      ' The rating is released whether it was found or newly added.
      ReleaseComObject(rating)
    End Sub

    ''' <summary>
    ''' Sets the value of the constituent attribute of the code's type, adding the attribute (and
    ''' its type) when missing. An empty value leaves the record as it is.
    ''' </summary>
    Private Sub SyncAttribute(ByVal record As CRecord, ByVal value As ProspectValue)
      ' A value that is Nothing or empty returns before any lookup, so an existing attribute of
      ' that type keeps its old value and comment.
      If String.IsNullOrEmpty(value.Value) Then Return
      ' The attribute type is resolved from the code type, and it is the only key used to match an
      ' attribute.
      Dim attributeTypeId As Integer = SyncHelper.getAttributeTypeID(AttributeTypeServer, CType(value.CodeType, SyncHelper.RECodeType))
      Dim attribute As IBBAttribute = Nothing
      ' Attributes are read by 1-based index from 1 to Count. When Count is 0 the loop does not
      ' run, and a new attribute is added.
      For index As Integer = 1 To record.Attributes.Count
        Dim existing As IBBAttribute = record.Attributes.Item(index)
        If ConvertDatabaseValue(Of Integer)(existing.Fields(EattributeFields.ATTRIBUTES_fld_TYPE)) = attributeTypeId Then
          attribute = existing
          Exit For
        End If
      Next
      ' The type ID is set only on a newly added attribute, while an existing one is matched
      ' through its ATTRIBUTES_fld_TYPE field.
      If attribute Is Nothing Then
        attribute = record.Attributes.Add()
        attribute.Fields(EattributeFields.attr__fld_ATTRIBUTE_TYPEID) = attributeTypeId
      End If
      ' A money value that IsCurrencyNegative reports as negative is written as "0.00". A
      ' non-money value is written unchanged, even if it starts with a minus sign.
      attribute.Fields(EattributeFields.ATTRIBUTES_fld_VALUE) = If(value.IsMoney AndAlso SyncHelper.IsCurrencyNegative(value.Value), "0.00", value.Value)
      ' The comment is always overwritten with Notes, even when Notes is empty.
      attribute.Fields(EattributeFields.attr__fld_COMMENT) = value.Notes
      ReleaseComObject(attribute)
    End Sub

    ''' <summary>
    ''' One notepad per contribution, found again by its import ID (the contribution ID).
    ''' </summary>
    Private Sub SyncContribution(ByVal record As CRecord, ByVal contribution As WealthContribution)
      Dim notePad As IBBNotepad = Nothing
      For Each existing As IBBNotepad In record.Notepads
        ' The contribution ID is stored as the notepad's import ID, and this is what lets a later
        ' sync find the same notepad and update it instead of adding another.
        If ConvertDatabaseValue(Of String)(existing.Fields(ENotepadFields.bbnFLD_IMPORTID)) = contribution.ID Then
          notePad = existing
          Exit For
        End If
      Next
      ' The import ID and author are set only when the notepad is created, so an existing notepad
      ' keeps its author.
      If notePad Is Nothing Then
        notePad = record.Notepads.Add()
        notePad.Fields(ENotepadFields.bbnFLD_IMPORTID) = contribution.ID
        notePad.Fields(ENotepadFields.bbnFLD_AUTHOR) = SyncHelper.RP_SOURCE
      End If
      ' Trim only removes spaces at the ends, so empty inner parts leave double spaces. For
      ' example, organization "Arts Fund", amount shown as 500, empty date, source "FEC" and empty
      ' notes give "Arts Fund 500  (FEC)".
      Dim text As String = String.Format("{0} {1} {2} ({3}) {4}", contribution.OrganizationName, contribution.Amount, contribution.DateGiven, contribution.DataSource, contribution.Notes).Trim()
      Dim dateGiven As Date
      ' The notepad type is reset to the PhilGiftsandFEC code description on every sync, including
      ' for existing notepads.
      notePad.Fields(ENotepadFields.bbnFLD_TYPE) = SyncHelper.GetCodeDescByID(SyncHelper.RECodeType.PhilGiftsandFEC)
      notePad.Fields(ENotepadFields.bbnFLD_TITLE) = contribution.OrganizationName
      notePad.Fields(ENotepadFields.bbnFLD_DESCRIPTION) = contribution.OrganizationName
      notePad.Fields(ENotepadFields.bbnFLD_BODY) = text
      ' When DateGiven is empty or cannot be parsed under the current culture, today's date is
      ' used. Either date is written as a yyyyMMdd string.
      notePad.Fields(ENotepadFields.bbnFLD_DATE) = If(Date.TryParse(contribution.DateGiven, dateGiven), dateGiven, Date.Today).ToString("yyyyMMdd")
      ReleaseComObject(notePad)
    End Sub

    ''' <summary>
    ''' First, latest and largest gift, count and total of the constituent's gifts, limited to the
    ''' filter's gift types when it names any.
    ''' </summary>
    Private Sub SyncGiftSummary(ByVal constituentId As Integer, ByVal giftsFilter As GiftFilter, ByVal info As ConstituentSyncInformation)
      Dim sql As String
      ' The query object is used only to build the SQL text and is disposed before that SQL is
      ' run.
      Using query As New QueryObjects(REContext, bbQueryTypes.bbQTPledge)
        ' The order of the selected fields sets reader columns 0 to 6 as read below (amount, date,
        ' type, reference, fund, campaign, appeal). Adding or reordering fields here shifts that
        ' mapping.
        query.SqlStmt.SelectFields.add(GiftQueryFields.Amount, "", "")
        query.SqlStmt.SelectFields.add(GiftQueryFields.Date, "", "")
        query.SqlStmt.SelectFields.add(GiftQueryFields.Type, "", "")
        query.SqlStmt.SelectFields.add(GiftQueryFields.Reference, "", "")
        query.SqlStmt.SelectFields.add(GiftQueryFields.FundList, "", "")
        query.SqlStmt.SelectFields.add(GiftQueryFields.CampaignList, "", "")
        query.SqlStmt.SelectFields.add(GiftQueryFields.AppealList, "", "")
        ' The query is limited to gifts whose record ID equals constituentId.
        query.SqlStmt.FilterFields.add(GiftQueryFields.RecordID, bbSQLOperators.SQL_OP_EQUAL, ESQLCompare.SQL_NONE, False, False, constituentId)
        sql = query.GetSql()
      End Using

      ' A Nothing filter, or a filter whose GiftTypes is Nothing or empty, keeps every gift.
      Dim types As List(Of String) = If(giftsFilter Is Nothing, Nothing, giftsFilter.GiftTypes)
      Dim gifts As New List(Of Gift)
      Using connection As SqlConnection = REContext.GetDatabaseConnection()
        Using command As SqlCommand = connection.CreateCommand()
          command.CommandText = sql
          Using reader As SqlDataReader = command.ExecuteReader()
            While reader.Read()
              ' Amount is read as a nullable value, so a missing amount stays Nothing, while the
              ' date is converted to a plain DateTime.
              Dim gift As New Gift With {
                .ConstituentID = constituentId,
                .Amount = ConvertDatabaseValue(Of Decimal?)(reader.GetValue(0)),
                .Date = ConvertDatabaseValue(Of DateTime)(reader.GetValue(1)),
                .Type = ConvertDatabaseValue(Of String)(reader.GetValue(2)),
                .Reference = ConvertDatabaseValue(Of String)(reader.GetValue(3)),
                .Fund = ConvertDatabaseValue(Of String)(reader.GetValue(4)),
                .Campaign = ConvertDatabaseValue(Of String)(reader.GetValue(5)),
                .Appeal = ConvertDatabaseValue(Of String)(reader.GetValue(6))}
              ' Gift types are matched ignoring case, so a filter entry "cash" keeps a gift whose
              ' type is "Cash".
              If types Is Nothing OrElse types.Count = 0 OrElse types.Contains(gift.Type, StringComparer.OrdinalIgnoreCase) Then
                gifts.Add(gift)
              End If
            End While
          End Using
        End Using
      End Using

      ' The count and total cover only the gifts kept by the filter. Missing amounts count as 0,
      ' and the total is formatted invariantly: amounts 100, Nothing and 25.5 give "125.50".
      info.TotalGiftsGiven = gifts.Count
      info.TotalGiftAmount = gifts.Sum(Function(g) If(g.Amount, 0D)).ToString("0.00", Globalization.CultureInfo.InvariantCulture)
      ' With no matching gifts, the first, latest and largest gifts are left unset, while the
      ' count is 0 and the total is "0.00".
      If gifts.Count > 0 Then
        ' OrderBy and OrderByDescending are stable, so on equal dates or amounts the gift read
        ' first from the reader wins. The largest-gift ordering ranks a missing amount as 0.
        info.FirstGift = gifts.OrderBy(Function(g) g.Date).First()
        info.LatestGift = gifts.OrderByDescending(Function(g) g.Date).First()
        info.LargestGift = gifts.OrderByDescending(Function(g) If(g.Amount, 0D)).First()
      End If
    End Sub

    ''' <summary>
    ''' One row of ConstituentSearchQuery, read by column alias: names, birth date and primary business
    ''' of the constituent and of the spouse, the spouse's addresses, the constituent's first five
    ''' addresses and the phones of both. Addresses with
    ''' no part filled are left out.
    ''' </summary>
    Private Function PopulateIndividualSearchInfo(ByVal reader As SqlDataReader) As ConstituentSearchInformation
      ' The text helper reads a column by its alias and converts it, so a column the query lacks
      ' fails on the first read that names it.
      Dim text As Func(Of String, String) = Function(name) ConvertDatabaseValue(Of String)(reader(name))
      Dim address As Func(Of String, SearchAddress) =
        Function(prefix) EmptyAddressCheck(New SearchAddress With {
          .ADDRLI1 = text(prefix & " Address Line 1"), .ADDRLI2 = text(prefix & " Address Line 2"), .ADDRLI3 = text(prefix & " Address Line 3"),
          .CITY = text(prefix & " City"), .STATE = text(prefix & " State"), .ZIPCODE = text(prefix & " ZIP")})
      Dim id As Integer = ConvertDatabaseValue(Of Integer)(reader("System Record ID"))
      Dim spouseId As Integer = ConvertDatabaseValue(Of Integer)(reader("Spouse System Record ID"))

      ' Besides reading the row, each call makes four phone lookups (two for the constituent, two
      ' for spouseId) and one address lookup, so every row costs extra queries.
      Dim info As New ConstituentSearchInformation With {
        .RE7_ID = id,
        .CS_PREFIX = text("Title 1"), .CS_FNAME = text("First Name"), .CS_MNAME = text("Middle Name"),
        .CS_MAIDNAM = text("Maiden Name"), .CS_LNAME = text("Last Name"), .CS_NAMESUF = text("Suffix 1"),
        .CS_NICKNAME = text("Nickname"), .DOB = text("Birth Date"),
        .COMPANY = text("Primary Business Organization Name"), .BusinessAddress = address("Primary Business"),
        .SPOUSE_PREFIX = text("Spouse Title 1"), .SPOUSE_FNAME = text("Spouse First Name"), .SPOUSE_MNAME = text("Spouse Middle Name"),
        .SPOUSE_MAIDNAM = text("Spouse Maiden Name"), .SPOUSE_LNAME = text("Spouse Last Name"), .SPOUSE_NAMESUF = text("Spouse Suffix 1"),
        .SPOUSE_NICKNAME = text("Spouse Nickname"), .SPOUSE_DOB = text("Spouse Birth Date"),
        .SPOUSE_COMPANY = text("Spouse Relation Organization Name"), .SpouseBusinessAddress = address("Spouse Relation"),
        .SpouseAddress = address("Spouse Preferred"),
        .CS_HOMEPHO = getPreferredPhone(id), .CS_PHONEBU = getPrimaryBusinessPhone(id),
        .SPOUSE_HOMEPHO = getPreferredPhone(spouseId), .SPOUSE_PHONEBU = getPrimaryBusinessPhone(spouseId),
        .Addresses = Get5ConstituentAddresses(id)}

      Return info
    End Function

  End Class

End Namespace
