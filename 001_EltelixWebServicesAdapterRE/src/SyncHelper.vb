' Shared helpers that copy contact links, phones, code-table entries, attribute types and rating
' values between sync DTOs and constituent records through the RE7 COM interop API. Callers pass
' in the session context and the code-table or attribute-type server, and the helpers try to
' create a missing lookup entry before a record field refers to it. GetCodeDescByID turns a
' RECodeType, or a free-text description, into display text. GetRatingSource works from the same
' code and that display text to pick a source label, so the two Select blocks must change
' together. A process-wide phone-type cache is filled lazily by GetPhoneType and never cleared,
' and many of the COM objects met while looping are released through ComHelper as soon as they
' have been read.
Imports Eltelix.PIA.RE7.BBREAPI
Imports Eltelix.WebServices.DTO.RE
Imports Eltelix.PIA.RE7.RELibB
Imports Eltelix.WebServices.Adapter.Common
Imports System.ComponentModel.DataAnnotations
Imports Eltelix.PIA.RE7.BBInterfaces
Imports Eltelix.WebServices.DTO.RE.RP
Imports BBREAPI = Eltelix.PIA.RE7.BBInterfaces
Imports RELibB = Eltelix.PIA.RE7.RELibB
Imports BBInterfaces = Eltelix.PIA.RE7.BBInterfaces

''' <summary>
''' Every member is Shared, so instances carry no state of their own; the one mutable piece of state
''' is the _phoneTypes cache, which every caller in the process reads and writes.
''' </summary>
Friend Class SyncHelper
    ''' <summary>
    ''' {0} gets the service or code description and {1} the caught exception's message, so a
    ''' failure on "Income" reads "Error syncing Income. " followed by that message; the original
    ''' exception is not kept as an inner exception.
    ''' </summary>
    Private Const ERROR_SYNC As String = "Error syncing {0}. {1}"
    Friend Const RP_SOURCE As String = "ResearchPoint"
    ''' <summary>
    ''' GetRatingSource's last fallback: any description and title that no other case matches gets
    ''' this source text.
    ''' </summary>
    Private Const BBA_SOURCE As String = "Eltelix Analytics - WP"
    ''' <summary>
    ''' GetRatingSource returns this source for RECodeType.Company regardless of description.
    ''' </summary>
    Private Const PEOPLEGRAPH_SOURCE As String = "PeopleGraph"
    Private Const EMPTY_STRING As String = ""

    ''' <summary>
    ''' AddRETableEntry gives a new user attribute type this data type when no dataType is passed
    ''' and the entry is not money; GetTableEntryDataType also starts from it.
    ''' </summary>
    Private Const TEXT_DATATYPE As String = "Text"
    ''' <summary>
    ''' Chosen for the two "... Value" descriptions or when isMoney is set; in
    ''' UpdateExistingRatingData, a dataType equal to this value makes the incoming amount compare
    ''' as a whole number.
    ''' </summary>
    Private Const CURRENCY_DATATYPE As String = "Currency"
    Private Const DATETIME_DATATYPE_RP As String = "DateTime" 'RP value stored on the DTO for Date/Time RE7 data type
    Private Const DATETIME_DATATYPE_RE As String = "Date/Time"
    Private Const BOOLEAN_DATATYPE_RP As String = "Boolean" 'RP value stored on the DTO for Yes/No RE7 data type
    ''' <summary>
    ''' When UpdateExistingRatingData gets this dataType, a stored score of "-1" reads as "True" and
    ''' an incoming "Yes" as "True"; any other value on either side becomes "False".
    ''' </summary>
    Private Const BOOLEAN_DATATYPE_RE As String = "Yes/No"
    Private Const RATINGDATATYPE_PREFIX As String = "bbRating"
    Private Const OLDRATINGAPPENDTEXT_SUFFIX As String = " - Old"

    ''' <summary>
    ''' Keys are phone type descriptions and values are the phone kind the code-table server
    ''' reported for them; entries are added on first lookup and live for the whole process, so a
    ''' type whose kind changes on the server keeps its first answer until restart.
    ''' </summary>
    Private Shared _phoneTypes As New Dictionary(Of String, BBREAPI.EST_PhoneType)

    ''' <summary>
    ''' The numbers are set explicitly and have gaps (3, 9, 14 and 26 are absent). The integer
    ''' overload of UpdateExistingRatingData casts a raw number to this enum, so renumbering a
    ''' member changes which branch a caller's number lands in. Numbers with no case in
    ''' GetCodeDescByID or GetRatingSource fall through to their description-based matching.
    ''' </summary>
    Friend Enum RECodeType As Integer
        TotalRealestateAssets = 1
        TotalSecurities = 2
        TotalCompensation = 4
        TotalOtherAssets = 5
        MajorGivingLikelihood = 6
        PlannedGivingLikelihood = 7
        AnnualGivingLikelihood = 8
        MajorGivingCapacity = 10
        EstimatedWealth = 11
        OverallRating = 12
        NotePadType = 13
        PhilGiftsandFEC = 15
        TargetGiftRange = 16
        TotalBusinessAssets = 17
        MajorGivingCapacityValue = 18
        EstimatedWealthValue = 19
        SocialMediaRating = 20
        InfluenceRating = 21
        OutreachRating = 22
        Company = 23
        ProfilePhoto = 24
        ResearchStatusConfirmed = 25
        AnnuityLikelihood = 27
        BequestLikelihood = 28
        CRTLikelihood = 29
        PatientResponseLikelihood = 30

    End Enum

    ''' <summary>
    ''' Each value is the upper-cased display text that GetCodeDescByID returns, which is the form
    ''' GetRatingSource's inner Select compares. For example, "Mid-Level Giving Likelihood" becomes
    ''' "MID-LEVEL GIVING LIKELIHOOD", and "Eltelix Giving Search" becomes "ELTELIX GIVING
    ''' SEARCH". Income/Incomes share one value, and so do NetWorth/AffluenceInsightNetWorth.
    ''' </summary>
    Friend Structure RATINGSOURCE
        Const Income As String = "INCOME"
        Const PastGiverType As String = "PAST GIVER TYPE"
        Const VelocityRating As String = "VELOCITY RATING"
        Const GarveRixRating As String = "GARVERIX RATING"
        Const Holdings As String = "HOLDINGS"
        Const Incomes As String = "INCOME"
        Const Larkspur As String = "LARKSPUR"
        Const PhilanthropicTag As String = "PHILANTHROPIC TAG"
        Const PrivateCompanyOwnership As String = "PRIVATE COMPANY OWNERSHIP"
        Const Whos As String = "WHOS WHO"
        Const GivingCapacity As String = "GIVING CAPACITY"
        Const AffluenceIncome As String = "AFFLUENCE INCOME"
        Const NetWorth As String = "NET WORTH"
        Const PhilanthropicInsights As String = "PHILANTHROPIC INSIGHTS"
        Const GivingSearch As String = "ELTELIX GIVING SEARCH"
        Const Donor As String = "DONOR"
        Const HouseHoldMosaic As String = "HOUSEHOLD MOSAIC"
        Const HouseholdIncomeEstimate As String = "HOUSEHOLD INCOME ESTIMATE"
        Const PrincipalGivingTier As String = "PRINCIPAL GIVING TIER"
        Const MidLevelGivingLikelihood As String = "MID-LEVEL GIVING LIKELIHOOD"
        Const SustainerLikelihood As String = "SUSTAINER LIKELIHOOD"
        Const DiscretionarySpending As String = "DISCRETIONARY SPENDING"
        Const DiningOut As String = "DISCRETIONARY SPENDING - DINING OUT"
        Const Entertainment As String = "DISCRETIONARY SPENDING - ENTERTAINMENT"
        Const Apparel As String = "DISCRETIONARY SPENDING - APPAREL"
        Const Education As String = "DISCRETIONARY SPENDING - EDUCATION"
        Const Philanthropy As String = "DISCRETIONARY SPENDING - PHILANTHROPY"
        Const DomesticTravel As String = "DISCRETIONARY SPENDING - DOMESTIC TRAVEL"
        Const InternationalTravel As String = "DISCRETIONARY SPENDING - INTERNATIONAL TRAVEL"
        Const AffluenceInsightNetWorth As String = "NET WORTH"
        Const Investments As String = "INVESTMENTS"
        Const Annuities As String = "INVESTMENTS - ANNUITIES"
        Const Checking As String = "INVESTMENTS - CHECKING"
        Const Savings As String = "INVESTMENTS - SAVINGS"
        Const Securities As String = "INVESTMENTS - SECURITIES"
        Const SavingsBond As String = "INVESTMENTS - SAVINGS BONDS"
        Const LifeInsurance As String = "INVESTMENTS - LIFE INSURANCE"
        Const WealthSegmentation As String = "WEALTH SEGMENTATION"
    End Structure

    ''' <summary>
    ''' Upper-cased incoming descriptions matched by GetCodeDescByID's inner Select, which maps each
    ''' to display text; those display texts, upper-cased, are what RATINGSOURCE holds. For example
    ''' NOZA leads to the text held in RATINGSOURCE.GivingSearch, and MidLevelGift leads to
    ''' MidLevelGivingLikelihood.
    ''' </summary>
    Friend Structure RPCodeDescription
        Const TargetAnalyticsIncome As String = "TARGET ANALYTICS INCOME"
        Const TargetAnalyticsDiscretionarySpending As String = "TARGET ANALYTICS DISCRETIONARY SPENDING"
        Const TargetAnalyticsDiscretionarySpendingDiningOut As String = "TARGET ANALYTICS DISCRETIONARY SPENDING - DINING OUT"
        Const TargetAnalyticsDiscretionarySpendingEntertainment As String = "TARGET ANALYTICS DISCRETIONARY SPENDING - ENTERTAINMENT"
        Const TargetAnalyticsDiscretionarySpendingApparel As String = "TARGET ANALYTICS DISCRETIONARY SPENDING - APPAREL"
        Const TargetAnalyticsDiscretionarySpendingEducation As String = "TARGET ANALYTICS DISCRETIONARY SPENDING - EDUCATION"
        Const TargetAnalyticsDiscretionarySpendingPhilanthropy As String = "TARGET ANALYTICS DISCRETIONARY SPENDING - PHILANTHROPY"
        Const TargetAnalyticsDiscretionarySpendingDomesticTravel As String = "TARGET ANALYTICS DISCRETIONARY SPENDING - DOMESTIC TRAVEL"
        Const TargetAnalyticsDiscretionarySpendingInternationalTravel As String = "TARGET ANALYTICS DISCRETIONARY SPENDING - INTERNATIONAL TRAV"
        Const TargetAnalyticsNetWorth As String = "TARGET ANALYTICS NET WORTH"
        Const TargetAnalyticsInvestments As String = "TARGET ANALYTICS INVESTMENTS"
        Const TargetAnalyticsInvestmentsChecking As String = "TARGET ANALYTICS INVESTMENTS - CHECKING"
        Const TargetAnalyticsInvestmentsSavings As String = "TARGET ANALYTICS INVESTMENTS - SAVINGS"
        Const TargetAnalyticsInvestmentsSecurities As String = "TARGET ANALYTICS INVESTMENTS - SECURITIES"
        Const TargetAnalyticsInvestmentsSavingsBond As String = "TARGET ANALYTICS INVESTMENTS - SAVINGS BONDS"
        Const TargetAnalyticsInvestmentsLifeInsurance As String = "TARGET ANALYTICS INVESTMENTS - LIFE INSURANCE"
        Const TargetAnalyticsInvestmentsAnnuities As String = "TARGET ANALYTICS INVESTMENTS - ANNUITIES"
        Const TargetAnalyticsWealthSegmentation As String = "TARGET ANALYTICS WEALTH SEGMENTATION"
        Const PastGiverType As String = "PAST GIVER TYPE"
        Const VelocityRating As String = "VELOCITY RATING"
        Const NOZA As String = "NOZA"
        Const PrincipalGiving As String = "PRINCIPAL GIVING SOLUTION"
        Const MidLevelGift As String = "MID LEVEL GIFT LIKELIHOOD"
        Const SustainerLikelihood As String = "SUSTAINER LIKELIHOOD"
        Const Income As String = "INCOME"
        Const NetWorth As String = "NET WORTH"
        Const HouseholdIncomeEstimate As String = "HOUSEHOLD INCOME ESTIMATE"
        Const AffluenceIncome As String = "AFFLUENCE INCOME"
        Const GarveRixRating As String = "GARVERIX RATING"
        Const PhilanthropicTag As String = "PHILANTHROPIC TAG"
        Const Holdings As String = "HOLDINGS"
        Const Larkspur As String = "LARKSPUR"
        Const PrivateCompanyOwnership As String = "PRIVATE COMPANY OWNERSHIP"
        Const Whos As String = "WHOS WHO"
        Const GivingCapacity As String = "GIVING CAPACITY"
        Const PhilanthropicInsights As String = "PHILANTHROPIC INSIGHTS"
        Const Donor As String = "DONOR"
        Const HouseHoldMosaic As String = "HOUSEHOLD MOSAIC"
    End Structure

    ''' <summary>
    ''' Any exception from the product check is swallowed and read as "not installed", so a failing
    ''' call and a true negative give the same False.
    ''' </summary>
    Friend Shared Function IsProspectInstalled(ByRef cc As CCommonCode) As Boolean
        Try
            Return cc.ProductIs(EBBProductTypes.bbProduct_Prospect)
        Catch
            Return False
        End Try
    End Function

#Region "Phones"

    ''' <summary>
    ''' Makes sure a phone-type code-table entry named after the service exists, then stores
    ''' linkValue as a phone of that type on the preferred address. Nothing happens when record is
    ''' Nothing or when the table entry cannot be created. Any failure while touching phones is
    ''' rethrown with ERROR_SYNC and the service name.
    ''' </summary>
    Friend Shared Sub AddLinkValueToRERecord(linkValue As String, service As String, ByRef record As CRecord, ByRef sessionContext As BBREAPI.IBBSessionContext, ByRef codeTableServer As CCodeTablesServer)
        If (Not record Is Nothing) Then
            Dim AddNewPhone As Boolean = True
            GetPhoneType(service, codeTableServer)
            ' AddRETableEntry returns False only when creating the entry failed, and in that case
            ' the link is skipped without an error.
            If AddRETableEntry(sessionContext, codeTableServer, BBREAPI.ECodeTableNumbers.bbCTN_PhoneTypes, service, String.Empty) Then
                Try
                    ' Servers with a build below 794 take the scan-and-overwrite branch; newer
                    ' servers add a phone unless an identical type-and-number pair is already
                    ' present.
                    If (sessionContext.VersionInfo(EBBVersionInfoIDs.bbVI_ServerBuild) < 794) Then
                        Dim phones = record.PreferredAddress.Phones 'Account for old versions of RE that do not have link values.
                        For Each p As IBBPhone In phones
                            ' Every preferred-address phone of this type gets the new number, so
                            ' several matching phones are all overwritten and no new phone is
                            ' added.
                            If CStr(p.Fields(EPhonesFields.bbPhF_Type)) = service Then
                                AddNewPhone = False
                                If (CStr(p.Fields(EPhonesFields.bbPhF_LocalNumber)) <> linkValue) Then p.Fields(EPhonesFields.bbPhF_LocalNumber) = linkValue
                            End If
                        Next
                    Else
                        ' On newer builds a changed number for a service that already has a phone
                        ' does not replace it: LinkExists needs both type and number to match, so
                        ' a second phone of that type is added.
                        AddNewPhone = Not LinkExists(linkValue, service, record) 'Validate whether the link already exists for current service
                    End If

                    ' The new phone goes on the preferred address, and the phone object is
                    ' released once both fields are set.
                    If AddNewPhone Then
#Disable Warning BC42016
                        Dim p As IBBPhone = record.PreferredAddress.Phones.Add
                        p.Fields(EPhonesFields.bbPhF_LocalNumber) = linkValue
                        p.Fields(EPhonesFields.bbPhF_Type) = service
                        ComHelper.ReleaseComObject(p)
#Enable Warning BC42016
                    End If
                Catch ex As Exception
                    ' The caught exception's message is folded into a new plain Exception, so
                    ' callers see only the formatted text.
                    Throw New Exception(String.Format(ERROR_SYNC, service, ex.Message))
                End Try
            End If
        End If
    End Sub

    ''' <summary>
    ''' Reads the phones collection through the IBBPhonesParent interface of the record itself (not
    ''' its preferred address) and reports whether one has exactly this type and number. An empty
    ''' collection gives False.
    ''' </summary>
    Private Shared Function LinkExists(linkValue As String, service As String, ByRef record As CRecord) As Boolean
        Dim phones = CType(record, IBBPhonesParent).Phones
        Dim found As Boolean = False
        For Each p As IBBPhone In phones
            ' The loop keeps going after a match and only skips the compare, so every phone object
            ' in the collection is still released.
            If Not found AndAlso CStr(p.Fields(EPhonesFields.bbPhF_Type)) = service AndAlso CStr(p.Fields(EPhonesFields.bbPhF_LocalNumber)) = linkValue Then found = True
            ComHelper.ReleaseComObject(p)
        Next
        ComHelper.ReleaseComObject(phones)

        Return found
    End Function

    ''' <summary>
    ''' Returns the constituent attribute type ID for the code's display text and creates the
    ''' attribute type first when the lookup finds none. codetype is read only; passing it ByRef
    ''' does not change it.
    ''' </summary>
    Friend Shared Function getAttributeTypeID(ByRef attributeTypeServer As CAttributeTypeServer, ByRef codetype As RECodeType) As Integer
        Dim codedesc = GetCodeDescByID(codetype)
        ' A description not yet defined comes back as zero or less, which sends control into the
        ' create branch.
        Dim attributeTypeID As Integer = attributeTypeServer.GetAttributeTypeID(codeDesc, bbAttributeRecordTypes.bbAttRT_Constituents)

        If attributeTypeID <= 0 Then
            Dim rstAttributeTypes = attributeTypeServer.AttributeTypes(bbAttributeRecordTypes.bbAttRT_Constituents)
            Dim rstAttributeType As CAttributeType = rstAttributeTypes.Add
            With rstAttributeType
                .Fields(EAttributeTypeFields.bbATF_Description) = codeDesc
                .Fields(EAttributeTypeFields.bbATF_RecordTypes) = bbAttributeRecordTypes.bbAttRT_Constituents
                ' New attribute types are constituent-only standard attributes with no date.
                .Fields(EAttributeTypeFields.bbATF_HasDate) = False

                ' The profile photo attribute is the only code created without a cost code; every
                ' other code gets one.
                If (codetype = RECodeType.ProfilePhoto) Then
                    .Fields(EAttributeTypeFields.bbATF_HasCostCode) = False
                Else
                    .Fields(EAttributeTypeFields.bbATF_HasCostCode) = True
                End If

                .Fields(EAttributeTypeFields.bbATF_Type) = bbAttributeTypes.bbAT_Standard_Attribute
            End With

            ' The ID is read from the same entry object only after Save, then the entry is
            ' released; the collection object is not released here.
            rstAttributeTypes.Save()

            attributeTypeID = Convert.ToInt32(rstAttributeType.Fields(EAttributeTypeFields.bbATF_ID))
            ComHelper.ReleaseComObject(rstAttributeType)
        End If

        Return attributeTypeID
    End Function

    ''' <summary>
    ''' Maps a code to fixed display text. Codes without a case of their own use the description
    ''' instead, so callers passing such a code must supply the description, or the empty default
    ''' comes back unchanged.
    ''' </summary>
    Friend Shared Function GetCodeDescByID(codeType As RECodeType, Optional description As String = EMPTY_STRING) As String
        Select Case codeType
            Case RECodeType.TotalRealestateAssets
                Return "Real Estate"
            Case RECodeType.TotalSecurities
                Return "Securities"
            Case RECodeType.TotalCompensation
                Return "Income/Compensation"
            Case RECodeType.TotalOtherAssets
                Return "Other Assets"
            Case RECodeType.AnnualGivingLikelihood
                Return "Annual Giving Likelihood"
            Case RECodeType.MajorGivingCapacity
                Return "Major Giving Capacity"
            Case RECodeType.MajorGivingCapacityValue
                Return "Major Giving Capacity Value"
            Case RECodeType.MajorGivingLikelihood
                Return "Major Giving Likelihood"
            Case RECodeType.EstimatedWealth
                Return "Estimated Wealth Rating"
            Case RECodeType.EstimatedWealthValue
                Return "Estimated Wealth Rating Value"
            Case RECodeType.NotePadType
                Return "Prospect Notes - WP"
            Case RECodeType.PlannedGivingLikelihood
                Return "Planned Giving Likelihood"
            Case RECodeType.OverallRating
                Return "Overall Rating"
            Case RECodeType.PhilGiftsandFEC
                Return "Contributions - WP"
            Case RECodeType.TargetGiftRange
                Return "Target Gift Range"
            Case RECodeType.TotalBusinessAssets
                Return "Businesses"
            Case RECodeType.ProfilePhoto
                Return "Profile Photo - WP"
            Case RECodeType.Company
                Return "Company - WP"
            Case RECodeType.SocialMediaRating
                Return "Social Media Rating"
            Case RECodeType.InfluenceRating
                Return "Social Media Influence"
            Case RECodeType.OutreachRating
                Return "Social Media Outreach"
            Case RECodeType.ResearchStatusConfirmed
                Return "Research Status Confirmed?"
            Case RECodeType.AnnuityLikelihood
                Return "Annuity Likelihood"
            Case RECodeType.BequestLikelihood
                Return "Bequest Likelihood"
            Case RECodeType.CRTLikelihood
                Return "CRT Likelihood"
            Case RECodeType.PatientResponseLikelihood
                Return "Patient Response Likelihood"
            Case Else
                ' The description is upper-cased, trimmed and stripped of straight apostrophes
                ' before matching, so " Who's Who" becomes "WHOS WHO" and returns "Who's Who".
                Dim compare As String = description.ToUpper().Trim().Replace("'", EMPTY_STRING)
                Select Case compare
                    ' Both the prefixed and the plain income forms map to "Income" (and likewise
                    ' for net worth below), which is why GetRatingSource must look at the raw
                    ' rating title to tell them apart.
                    Case "TARGET ANALYTICS INCOME", "INCOME"
                        Return "Income"
                    Case "TARGET ANALYTICS DISCRETIONARY SPENDING"
                        Return "Discretionary Spending"
                    Case "TARGET ANALYTICS DISCRETIONARY SPENDING - DINING OUT"
                        Return "Discretionary Spending - Dining Out"
                    Case "TARGET ANALYTICS DISCRETIONARY SPENDING - ENTERTAINMENT"
                        Return "Discretionary Spending - Entertainment"
                    Case "TARGET ANALYTICS DISCRETIONARY SPENDING - APPAREL"
                        Return "Discretionary Spending - Apparel"
                    Case "TARGET ANALYTICS DISCRETIONARY SPENDING - EDUCATION"
                        Return "Discretionary Spending - Education"
                    Case "TARGET ANALYTICS DISCRETIONARY SPENDING - PHILANTHROPY"
                        Return "Discretionary Spending - Philanthropy"
                    Case "TARGET ANALYTICS DISCRETIONARY SPENDING - DOMESTIC TRAVEL"
                        Return "Discretionary Spending - Domestic Travel"
                    Case "TARGET ANALYTICS DISCRETIONARY SPENDING - INTERNATIONAL TRAV"
                        Return "Discretionary Spending - International Travel"
                    Case "TARGET ANALYTICS NET WORTH", "NET WORTH"
                        Return "Net Worth"
                    Case "TARGET ANALYTICS INVESTMENTS"
                        Return "Investments"
                    Case "TARGET ANALYTICS INVESTMENTS - CHECKING"
                        Return "Investments - Checking"
                    Case "TARGET ANALYTICS INVESTMENTS - SAVINGS"
                        Return "Investments - Savings"
                    Case "TARGET ANALYTICS INVESTMENTS - SECURITIES"
                        Return "Investments - Securities"
                    Case "TARGET ANALYTICS INVESTMENTS - SAVINGS BONDS"
                        Return "Investments - Savings Bonds"
                    Case "TARGET ANALYTICS INVESTMENTS - LIFE INSURANCE"
                        Return "Investments - Life Insurance"
                    Case "TARGET ANALYTICS INVESTMENTS - ANNUITIES"
                        Return "Investments - Annuities"
                    Case "TARGET ANALYTICS WEALTH SEGMENTATION"
                        Return "Wealth Segmentation"
                    Case "PAST GIVER TYPE"
                        Return "Past Giver Type"
                    Case "VELOCITY RATING"
                        Return "Velocity Rating"
                    Case "NOZA"
                        Return "Eltelix Giving Search"
                    Case "PRINCIPAL GIVING SOLUTION"
                        Return "Principal Giving Tier"
                    Case "MID LEVEL GIFT LIKELIHOOD"
                        Return "Mid-Level Giving Likelihood"
                    Case "SUSTAINER LIKELIHOOD"
                        Return "Sustainer Likelihood"
                    Case "AFFLUENCE INCOME"
                        Return "Affluence Income"
                    Case "HOUSEHOLD INCOME ESTIMATE"
                        Return "Household Income Estimate"
                    Case "GARVERIX RATING"
                        Return "GarveRix Rating"
                    Case "HOLDINGS"
                        Return "Holdings"
                    Case "LARKSPUR"
                        Return "Larkspur"
                    Case "PHILANTHROPIC TAG"
                        Return "Philanthropic Tag"
                    Case "PRIVATE COMPANY OWNERSHIP"
                        Return "Private Company Ownership"
                    Case "WHOS WHO"
                        Return "Who's Who"
                    Case "GIVING CAPACITY"
                        Return "Giving Capacity"
                    Case "PHILANTHROPIC INSIGHTS"
                        Return "Philanthropic Insights"
                    Case "DONOR"
                        Return "Donor"
                    Case "HOUSEHOLD MOSAIC"
                        Return "Household Mosaic"
                    Case Else
                        ' An unmatched description comes back exactly as passed, not normalized,
                        ' so casing and surrounding spaces survive.
                        Return description
                End Select
        End Select
    End Function

    ''' <summary>
    ''' Returns True when an entry with codeDescription already exists in the table, or when a new
    ''' one was saved. It returns False only when building or saving a new entry threw, since that
    ''' exception is swallowed.
    ''' </summary>
    Friend Shared Function AddRETableEntry(ByRef sessionContext As BBREAPI.IBBSessionContext, ByRef codeTableServer As CCodeTablesServer, tableNumber As BBREAPI.ECodeTableNumbers, codeDescription As String, shortDescription As String, Optional isMoney As Boolean = False, Optional dataType As String = EMPTY_STRING) As Boolean
        Dim tableEntryAdded As Boolean = False

        ' A lookup result of 0 means no entry; an existing entry is left untouched, even if its
        ' short description or data type differ from the arguments.
        If codeTableServer.GetTableEntryID(codeDescription, tableNumber, False) = 0 Then
            Dim recTableEntry As RELibB.CTableEntry = New RELibB.CTableEntry

            Try
                With recTableEntry
                    .Init(sessionContext, False)
                    .TableNumber = tableNumber
                    .Fields(RELibB.ETableEntryFields.bbTEF_Description) = codeDescription

                    ' With no short description given, descriptions under three characters get
                    ' "WP" appended whole ("X" becomes "XWP"), and longer ones keep their first
                    ' two characters ("Income" becomes "InWP").
                    If String.IsNullOrEmpty(shortDescription) Then
                        If codeDescription.Length < 3 Then
                            .Fields(RELibB.ETableEntryFields.bbTEF_ShortDesc) = codeDescription + "WP"
                        Else
                            .Fields(RELibB.ETableEntryFields.bbTEF_ShortDesc) = codeDescription.Substring(0, 2) + "WP"
                        End If
                    Else
                        .Fields(RELibB.ETableEntryFields.bbTEF_ShortDesc) = shortDescription
                    End If

                    .Fields(RELibB.ETableEntryFields.bbTEF_Active) = bbTF.bbTF_TRUE

                    ' Only user attribute types and phone types get extra fields; entries for
                    ' other tables are saved with just description, short description and active
                    ' flag.
                    Select Case tableNumber
                        Case BBREAPI.ECodeTableNumbers.bbCTN_UserAttributeTypes
                            If (String.IsNullOrEmpty(dataType)) Then
                                ' A description equal to the "Estimated Wealth Rating Value" or
                                ' "Major Giving Capacity Value" display text, or isMoney set,
                                ' makes the type Currency; otherwise Text. An explicit dataType
                                ' overrides both.
                                If (codeDescription.Equals(GetCodeDescByID(RECodeType.EstimatedWealthValue)) OrElse codeDescription.Equals(GetCodeDescByID(RECodeType.MajorGivingCapacityValue)) OrElse isMoney) Then
                                    .Fields(RELibB.ETableEntryFields.bbTEF_DataType) = CURRENCY_DATATYPE
                                Else
                                    .Fields(RELibB.ETableEntryFields.bbTEF_DataType) = TEXT_DATATYPE
                                End If
                            Else
                                .Fields(RELibB.ETableEntryFields.bbTEF_DataType) = dataType
                            End If

                        ' Phone-type entries get their format from static table entry 4 and a sort
                        ' order equal to the current phone-type count; their short description is
                        ' set to Nothing, replacing the one computed above.
                        Case BBREAPI.ECodeTableNumbers.bbCTN_PhoneTypes
                            .Fields(RELibB.ETableEntryFields.bbTEF_Format) = codeTableServer.StaticTableTranslation(EStaticTableNumbers.bbSTN_PhoneFormat, 4)
                            .Fields(RELibB.ETableEntryFields.bbTEF_ShortDesc) = Nothing
                            .Fields(RELibB.ETableEntryFields.bbTEF_SortOrder) = codeTableServer.GetTableEntryCount(BBInterfaces.ECodeTableNumbers.bbCTN_PhoneTypes)
                    End Select

                    .Save()
                    .CloseDown()
                End With
                ' Reached only after Save returned, so True here means the new entry was written.
                tableEntryAdded = True
            Catch
            Finally
                ' Cleanup runs on success and failure alike, and its own errors are swallowed so
                ' they cannot hide the result.
                Try
                    If (Not recTableEntry Is Nothing) Then
                        recTableEntry.CloseDown()
                        ComHelper.ReleaseComObject(recTableEntry)
                        recTableEntry = Nothing
                    End If
                Catch
                End Try
            End Try
        Else
            tableEntryAdded = True
        End If

        Return tableEntryAdded
    End Function

    ''' <summary>
    ''' Writes a code-table value into a field of any data object, first making sure the value
    ''' exists in codetable. A Nothing or empty value leaves the field untouched and adds nothing to
    ''' the table.
    ''' </summary>
    Friend Shared Sub SetCodeTableField(ByRef sessionContext As BBREAPI.IBBSessionContext, ByRef dataobject As IBBDataObject, fieldEnum As Integer, value As String, shortDescription As String, codetable As BBREAPI.ECodeTableNumbers, codeTableDesc As String, useShortValue As Boolean, ByRef codeTableServer As CCodeTablesServer)
        If (Not String.IsNullOrEmpty(value)) Then
            ' ExpectedException carries codeTableDesc and value, for example "Unable to add Title
            ' Dr." when codeTableDesc is "Title" and value is "Dr".
            If Not AddRETableEntry(sessionContext, codeTableServer, codetable, value, shortDescription) Then Throw New ExpectedException(String.Format("Unable to add {0} {1}.", codeTableDesc, value))
            ' With useShortValue the field gets shortDescription, while the table entry is still
            ' looked up and created by the full value.
            If useShortValue Then
                dataobject.Fields(fieldEnum) = shortDescription
            Else
                dataobject.Fields(fieldEnum) = value
            End If
        End If
    End Sub

    ''' <summary>
    ''' Builds contact DTOs from the preferred address phones, keeping only those whose type the
    ''' code-table server classes as a plain phone and whose number is not empty; link-style types
    ''' are left out. Exactly one kept phone is marked primary whenever at least one phone is kept.
    ''' </summary>
    Friend Shared Function LoadPhones(ByRef sessionContext As BBREAPI.IBBSessionContext, ByRef constituent As CRecord, ByRef codeTableServer As CCodeTablesServer) As List(Of ContactInfo)
        Dim phones As New List(Of ContactInfo)
        With constituent.PreferredAddress.Phones
            Dim primaryPhoneFound As Boolean = False
            Dim p As ContactInfo

            Dim phoneType As BBREAPI.EST_PhoneType = BBREAPI.EST_PhoneType.bbPHT_Phone

            For Each rePhone As IBBPhone In constituent.PreferredAddress.Phones
                p = New ContactInfo
                p.Details = rePhone.Fields(EPhonesFields.bbPhF_LocalNumber)
                p.Type = rePhone.Fields(EPhonesFields.bbPhF_Type)
                ' Each type string is looked up through the shared cache, so only the first
                ' sighting of a type costs a server call.
                phoneType = GetPhoneType(p.Type, codeTableServer)
                If Not String.IsNullOrEmpty(p.Details) AndAlso phoneType = BBREAPI.EST_PhoneType.bbPHT_Phone Then
                    p.PhonesId = CInt(rePhone.Fields(EPhonesFields.bbPhF_ID)) 'This value MUST be retained on the DTO. Since blank values can be provided to RP for any given link type during sync, saving this record ID on the DTO allows us to update the record in RE vs. creating a new one. Reusing the existing record prevents redundant data from being created in RE.
                    p.DoNotCall = CBool(rePhone.Fields(EPhonesFields.bbPhF_NoCalls))

                    ' The first kept phone whose type starts with "home" in any casing wins: for
                    ' types "Business", "Home", "Home 2" in that order, "Home" is primary and
                    ' "Home 2" is not.
                    If Not primaryPhoneFound AndAlso p.Type.ToLower().StartsWith("home") Then
                        p.IsPrimary = True
                        primaryPhoneFound = True
                    Else
                        p.IsPrimary = False
                    End If

                    phones.Add(p)
                End If
                ' Every phone object is released, including those filtered out.
                ComHelper.ReleaseComObject(rePhone)
            Next

            'If no home phone, set the first phone added to the new list as the primary
            If phones.Count > 0 AndAlso Not primaryPhoneFound Then
                phones(0).IsPrimary = True
            End If
        End With

        Return phones
    End Function

    ''' <summary>
    ''' Returns the phone kind for a type description, asking the code-table server once per
    ''' distinct string and caching the answer. The format the server returns is read but not kept.
    ''' </summary>
    Private Shared Function GetPhoneType(type As String, ByRef codeTableServer As CCodeTablesServer) As BBREAPI.EST_PhoneType
        Dim phoneType As BBREAPI.EST_PhoneType = BBREAPI.EST_PhoneType.bbPHT_Phone
        ' Keys compare with the dictionary's default string comparer, so "Home" and "home" are
        ' cached as separate entries.
        If _phoneTypes.ContainsKey(type) Then
            phoneType = _phoneTypes(type)
        Else
            Dim phoneFormat As EST_PhoneFormat
            Dim interfacePhoneType As BBInterfaces.EST_PhoneType
            ' The kind comes back through a ByRef argument typed from the BBInterfaces namespace
            ' and is then assigned to the BBREAPI type used by the cache.
            codeTableServer.GetPhoneTypeAndFormat(type, interfacePhoneType, phoneFormat)
            phoneType = interfacePhoneType
            _phoneTypes.Add(type, phoneType)
        End If

        Return phoneType
    End Function
#End Region

#Region "Ratings"
    ''' <summary>
    ''' Loads one user attribute type entry by ID and saves it back, returning True when the save
    ''' succeeds; any failure is rethrown with ERROR_SYNC and codeDescription, so False is never
    ''' actually returned.
    ''' </summary>
    Friend Shared Function UpdateExistingTableEntry(sessionContext As BBREAPI.IBBSessionContext, tableEntryID As Integer, codeDescription As String, isActive As Boolean, ByVal dataType As String) As Boolean
        Dim tableEntrySuccessfullyUpdated As Boolean = False
        Dim recTableEntry As RELibB.CTableEntry = New RELibB.CTableEntry

        Try
            With recTableEntry
                .Init(sessionContext, False)
                .TableNumber = BBInterfaces.ECodeTableNumbers.bbCTN_UserAttributeTypes
                .Load(tableEntryID)

                ' Description and active flag are written only when the stored data type differs
                ' from dataType; when they already match, the entry is saved with its existing
                ' values.
                If .Fields(RELibB.ETableEntryFields.bbTEF_DataType).ToString() <> dataType Then
                    'Description
                    .Fields(RELibB.ETableEntryFields.bbTEF_Description) = codeDescription
                    'Active
                    .Fields(RELibB.ETableEntryFields.bbTEF_Active) = If(isActive = False, bbTF.bbTF_FALSE, bbTF.bbTF_TRUE)
                End If

                .Save()
                .CloseDown()
                tableEntrySuccessfullyUpdated = True
            End With

        Catch ex As Exception
            Throw New Exception(String.Format(ERROR_SYNC, codeDescription, ex.Message))
        Finally
            Try
                If (Not recTableEntry Is Nothing) Then
                    recTableEntry.CloseDown()
                    ComHelper.ReleaseComObject(recTableEntry)
                    recTableEntry = Nothing
                End If
            Catch
            End Try
        End Try

        Return tableEntrySuccessfullyUpdated
    End Function

    ''' <summary>
    ''' Brings one existing rating in line with incoming data. The stored and incoming scores are
    ''' first put in a common form so that formatting differences alone do not count as a change;
    ''' all five fields are written only when score, notes, description or source differ. Parse
    ''' failures and any other error are rethrown with ERROR_SYNC and codeDescription.
    ''' </summary>
    Friend Shared Sub UpdateExistingRatingData(ByVal reRating As CRating, ratingValue As String, codeType As RECodeType, codeDescription As String, notes As String, isMoney As Boolean, source As String, Optional ByVal dataType As String = "")
        Try
            Dim reValue As String = Nothing
            Dim ratingValueCnvt As String = ratingValue

            ' A missing stored score leaves reValue as Nothing, which then differs from any
            ' non-empty incoming value.
            If reRating.Fields(ERATINGFields.bbRAF_ScoreTxt) Is Nothing = False Then
                reValue = reRating.Fields(ERATINGFields.bbRAF_ScoreTxt)
            End If

            ' Both value codes compare at two decimals: a stored "1500" and an incoming "1500.0"
            ' both become "1500.00" and count as equal. A non-numeric value makes Decimal.Parse
            ' throw.
            If codeType = RECodeType.EstimatedWealthValue OrElse codeType = RECodeType.MajorGivingCapacityValue Then
                reValue = If(reValue = Nothing, Nothing, String.Format("{0:F2}", Decimal.Parse(reValue)))
                ratingValueCnvt = String.Format("{0:F2}", Decimal.Parse(ratingValueCnvt))
            End If

            ' Only the compare copy and the written value change here; the stored "-1" form is
            ' read but "True" or "False" is what gets written back.
            If dataType = BOOLEAN_DATATYPE_RE Then
                reValue = If(reValue = "-1", "True", "False")
                ratingValueCnvt = If(ratingValueCnvt = "Yes", "True", "False")
                ratingValue = If(ratingValue = "Yes", "True", "False")
            ElseIf dataType = CURRENCY_DATATYPE Then
                If (Convert.ToDecimal(ratingValue).Equals(Decimal.Zero) = False) Then
                    If IsCurrencyNegative(ratingValue) Then
                        ratingValue = "0.00"
                    Else
                        ratingValueCnvt = Int(ratingValueCnvt).ToString()
                    End If
                End If
            ElseIf (String.IsNullOrEmpty(dataType) And isMoney = True) Then
                If IsCurrencyNegative(ratingValue) Then ratingValue = "0.00"
            End If

            If (reValue <> ratingValueCnvt) OrElse
                (CStr(reRating.Fields(ERATINGFields.bbRAF_ExplanationTxt)) <> notes) OrElse
                (CStr(reRating.Fields(ERATINGFields.bbRAF_DescriptionTxt)) <> codeDescription) OrElse
                (CStr(reRating.Fields(ERATINGFields.bbRAF_Source)) <> source) Then

                reRating.Fields(ERATINGFields.bbRAF_Source) = source
                reRating.Fields(ERATINGFields.bbRAF_DescriptionTxt) = codeDescription
                reRating.Fields(ERATINGFields.bbRAF_ScoreTxt) = ratingValue
                ' The estimate date is today's date as a short date string in the current culture,
                ' so it is rewritten on every detected change.
                reRating.Fields(ERATINGFields.bbRAF_DateEstimated) = DateTime.Today.ToShortDateString()
                reRating.Fields(ERATINGFields.bbRAF_ExplanationTxt) = notes
            End If

        Catch ex As Exception
            Throw New Exception(String.Format(ERROR_SYNC, codeDescription, ex.Message))
        End Try
    End Sub

    ''' <summary>
    ''' Same normalization and write rules as the RECodeType overload; codeTypeValue is cast without
    ''' a range check, so a number outside the enum simply matches neither value code.
    ''' </summary>
    Friend Shared Sub UpdateExistingRatingData(ByVal reRating As CRating, ratingValue As String, codeTypeValue As Integer, codeDescription As String, notes As String, isMoney As Boolean, source As String, Optional ByVal dataType As String = "")
        Try
            Dim codeType As RECodeType = CType(codeTypeValue, RECodeType)
            Dim reValue As String = Nothing
            Dim ratingValueCnvt As String = ratingValue

            If reRating.Fields(ERATINGFields.bbRAF_ScoreTxt) Is Nothing = False Then
                reValue = reRating.Fields(ERATINGFields.bbRAF_ScoreTxt)
            End If

            If codeType = RECodeType.EstimatedWealthValue OrElse codeType = RECodeType.MajorGivingCapacityValue Then
                reValue = If(reValue = Nothing, Nothing, String.Format("{0:F2}", Decimal.Parse(reValue)))
                ratingValueCnvt = String.Format("{0:F2}", Decimal.Parse(ratingValueCnvt))
            End If

            If dataType = BOOLEAN_DATATYPE_RE Then
                reValue = If(reValue = "-1", "True", "False")
                ratingValueCnvt = If(ratingValueCnvt = "Yes", "True", "False")
                ratingValue = If(ratingValue = "Yes", "True", "False")
            ElseIf dataType = CURRENCY_DATATYPE Then
                If (Convert.ToDecimal(ratingValue).Equals(Decimal.Zero) = False) Then
                    If IsCurrencyNegative(ratingValue) Then
                        ratingValue = "0.00"
                    Else
                        ratingValueCnvt = Int(ratingValueCnvt).ToString()
                    End If
                End If
            ElseIf (String.IsNullOrEmpty(dataType) And isMoney = True) Then
                If IsCurrencyNegative(ratingValue) Then ratingValue = "0.00"
            End If

            If (reValue <> ratingValueCnvt) OrElse
                (CStr(reRating.Fields(ERATINGFields.bbRAF_ExplanationTxt)) <> notes) OrElse
                (CStr(reRating.Fields(ERATINGFields.bbRAF_DescriptionTxt)) <> codeDescription) OrElse
                (CStr(reRating.Fields(ERATINGFields.bbRAF_Source)) <> source) Then

                reRating.Fields(ERATINGFields.bbRAF_Source) = source
                reRating.Fields(ERATINGFields.bbRAF_DescriptionTxt) = codeDescription
                reRating.Fields(ERATINGFields.bbRAF_ScoreTxt) = ratingValue
                reRating.Fields(ERATINGFields.bbRAF_DateEstimated) = DateTime.Today.ToShortDateString()
                reRating.Fields(ERATINGFields.bbRAF_ExplanationTxt) = notes
            End If

        Catch ex As Exception
            Throw New Exception(String.Format(ERROR_SYNC, codeDescription, ex.Message))
        End Try
    End Sub

    ''' <summary>
    ''' Reads the data type stored on a user attribute type entry, starting from Text; a load or
    ''' read failure is rethrown with ERROR_SYNC and codeDescription rather than returning that
    ''' default.
    ''' </summary>
    Private Shared Function GetTableEntryDataType(ByVal tableEntryID As Integer, sessionContext As BBREAPI.IBBSessionContext, ByVal codeDescription As String) As String
        Dim recTableEntry As RELibB.CTableEntry = New RELibB.CTableEntry
        Dim dataType As String = TEXT_DATATYPE

        Try
            With recTableEntry
                .Init(sessionContext, False)
                .TableNumber = BBInterfaces.ECodeTableNumbers.bbCTN_UserAttributeTypes
                .Load(tableEntryID)
                dataType = .Fields(RELibB.ETableEntryFields.bbTEF_DataType).ToString()
                .CloseDown()
            End With

        Catch ex As Exception
            Throw New Exception(String.Format(ERROR_SYNC, codeDescription, ex.Message))
        Finally
            If Not recTableEntry Is Nothing Then
                recTableEntry.CloseDown()
                ComHelper.ReleaseComObject(recTableEntry)
                recTableEntry = Nothing
            End If
        End Try

        Return dataType
    End Function

    ''' <summary>
    ''' Returns whether the text parses as a negative number, using the current culture's number
    ''' format: "-5" gives True, "0" and "12.50" give False, and text that does not parse throws
    ''' instead of returning False.
    ''' </summary>
    Friend Shared Function IsCurrencyNegative(ByVal input As String) As Boolean
        Dim isNegative As Boolean = False
        Dim amount As Double = 0

        If Double.TryParse(input, amount) Then
            If amount < 0 Then
                isNegative = True
            End If
        Else
            Throw New Exception("Cannot save invalid value to a currency field.")
        End If

        Return isNegative
    End Function

    ''' <summary>
    ''' Picks the source label written on a rating. Fixed codes map directly; other codes are
    ''' matched by their normalized display description, and the income and net worth descriptions,
    ''' which are shared between two origins, fall through to a match on the raw rating title.
    ''' </summary>
    Friend Shared Function GetRatingSource(codeType As RECodeType, codeDescription As String, ratingTitle As String) As String
        Select Case codeType
            Case RECodeType.Company
                Return PEOPLEGRAPH_SOURCE
            Case RECodeType.AnnualGivingLikelihood
                Return "Eltelix - AGL"
            Case RECodeType.MajorGivingCapacity
                Return "ResearchPoint - MG Capacity"
            Case RECodeType.MajorGivingCapacityValue
                Return "ResearchPoint - MG Capacity Value"
            Case RECodeType.MajorGivingLikelihood
                Return "Eltelix - MGL"
            Case RECodeType.EstimatedWealth
                Return "ResearchPoint - Est. Wealth Range"
            Case RECodeType.EstimatedWealthValue
                Return "ResearchPoint - Est. Wealth Value"
            Case RECodeType.PlannedGivingLikelihood
                Return "Eltelix - PGL"
            Case RECodeType.OverallRating
                Return "ResearchPoint - Overall Rating"
            Case RECodeType.TargetGiftRange
                Return "Eltelix - TGR"
            Case RECodeType.ResearchStatusConfirmed
                Return "ResearchPoint - Research Status"
            Case RECodeType.AnnuityLikelihood
                Return "Eltelix - AL"
            Case RECodeType.BequestLikelihood
                Return "Eltelix - BL"
            Case RECodeType.CRTLikelihood
                Return "Eltelix - CRT"
            Case RECodeType.PatientResponseLikelihood
                Return "Eltelix - PRL"
            Case Else
                ' Callers are expected to pass GetCodeDescByID's output; it is normalized the same
                ' way (upper case, trimmed, straight apostrophes removed) before matching.
                Dim compare As String = codeDescription.ToUpper().Trim().Replace("'", EMPTY_STRING)
                Select Case compare
                    Case "DISCRETIONARY SPENDING"
                        Return "Eltelix - Discr. Spending"
                    Case "DISCRETIONARY SPENDING - DINING OUT"
                        Return "Eltelix - Discr. Spend - Dining Out"
                    Case "DISCRETIONARY SPENDING - ENTERTAINMENT"
                        Return "Eltelix - Discr. Spend - Entertainment"
                    Case "DISCRETIONARY SPENDING - APPAREL"
                        Return "Eltelix - Discr. Spend - Apparel"
                    Case "DISCRETIONARY SPENDING - EDUCATION"
                        Return "Eltelix - Discr. Spend - Education"
                    Case "DISCRETIONARY SPENDING - PHILANTHROPY"
                        Return "Eltelix - Discr. Spend - Philanthropy"
                    Case "DISCRETIONARY SPENDING - DOMESTIC TRAVEL"
                        Return "Eltelix - Discr. Spend - Domestic Travel"
                    Case "DISCRETIONARY SPENDING - INTERNATIONAL TRAVEL"
                        Return "Eltelix - Discr. Spend - International Travel"
                    Case "INVESTMENTS"
                        Return "Eltelix - Investments"
                    Case "INVESTMENTS - ANNUITIES"
                        Return "Eltelix - Invest. - Annuities"
                    Case "INVESTMENTS - CHECKING"
                        Return "Eltelix - Invest. - Checking"
                    Case "INVESTMENTS - SAVINGS"
                        Return "Eltelix - Invest. - Savings"
                    Case "INVESTMENTS - SECURITIES"
                        Return "Eltelix - Invest. - Securities"
                    Case "INVESTMENTS - SAVINGS BONDS"
                        Return "Eltelix - Invest. - Savings Bonds"
                    Case "INVESTMENTS - LIFE INSURANCE"
                        Return "Eltelix - Invest. - Life Insurance"
                    Case "WEALTH SEGMENTATION"
                        Return "Eltelix - Wealth Segmentation"
                    Case "PAST GIVER TYPE"
                        Return "Eltelix - Past Giver"
                    Case "VELOCITY RATING"
                        Return "Eltelix - Velocity"
                    Case "GARVERIX RATING"
                        Return "GPS - GarveRix Rating"
                    Case "HOLDINGS"
                        Return "GPS - Holdings"
                    Case "LARKSPUR"
                        Return "GPS - Larkspur"
                    Case "PHILANTHROPIC TAG"
                        Return "GPS - Philanthropic Tag"
                    Case "PRIVATE COMPANY OWNERSHIP"
                        Return "GPS - Private Company Ownership"
                    ' The match works because the straight apostrophe in "Who's Who" is stripped
                    ' before comparing; the returned label uses a typographic apostrophe instead.
                    Case "WHOS WHO"
                        Return "GPS - Who’s Who"
                    Case "GIVING CAPACITY"
                        Return "GPS - Giving Capacity"
                    Case "AFFLUENCE INCOME"
                        Return "GPS - Affluence Income"
                    Case "PHILANTHROPIC INSIGHTS"
                        Return "GPS - Philanthropic Insights"
                    Case "ELTELIX GIVING SEARCH"
                        Return "GPS - Eltelix Giving Search"
                    Case "DONOR"
                        Return "GPS - RE Donor"
                    Case "HOUSEHOLD MOSAIC"
                        Return "ResearchPoint - Household Mosaic"
                    Case "HOUSEHOLD INCOME ESTIMATE"
                        Return "ResearchPoint - Household Income Estimate"
                    Case "PRINCIPAL GIVING TIER"
                        Return "Eltelix - Principal Giving Solution"
                    Case "MID-LEVEL GIVING LIKELIHOOD"
                        Return "Eltelix - MLGL"
                    Case "SUSTAINER LIKELIHOOD"
                        Return "Eltelix - SL"
                    Case Else 'BBA ratings
                        ' The title is upper-cased and trimmed but keeps its apostrophes, unlike
                        ' the description match above.
                        Dim title As String = ratingTitle.ToUpper().Trim()
                        ' GetCodeDescByID maps both "TARGET ANALYTICS INCOME" and "INCOME" to
                        ' "Income", and both net worth forms to "Net Worth". A description match
                        ' therefore cannot tell the two sources apart, so the raw ratingTitle
                        ' chooses Eltelix or GPS here. Any title not listed gets BBA_SOURCE.
                        Select Case title
                            Case "TARGET ANALYTICS INCOME"
                                Return "Eltelix - Income"
                            Case "INCOME"
                                Return "GPS - Income"
                            Case "TARGET ANALYTICS NET WORTH"
                                Return "Eltelix - Net Worth"
                            Case "NET WORTH"
                                Return "GPS - Net Worth"

                            Case Else
                                Return BBA_SOURCE
                        End Select
                End Select
        End Select
    End Function

#End Region

End Class
