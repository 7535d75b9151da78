' Supplies the column-name strings for five record shapes, one Friend module per namespace:
' Person, Address, Phone, Demographics and EX. Code names a column through one of these constants
' instead of a literal, so each string is set in one place, and a misspelled constant name fails
' to compile. The modules hold only compile-time constants, so there is no shared state and no
' call order. Module members are promoted to their namespace, so code in EXPERIAN.Person can write
' LivingUnitId without the module name; code that imports two of these namespaces must qualify
' shared names such as LivingUnitId or EstimatedAge to avoid ambiguity.
Namespace EXPERIAN.Person
    Friend Module Fieldnames
        ''' <summary>
        ''' LivingUnitId appears with the same string in the Person, Address, Phone and Demographics
        ''' modules, so all four shapes name that column identically.
        ''' </summary>
        Public Const LivingUnitId As String = "LivingUnitId"
        Public Const PID As String = "PID"
        ''' <summary>
        ''' Type is a Visual Basic keyword, so the constant's name is escaped with brackets; the
        ''' column string itself is the plain word Type.
        ''' </summary>
        Public Const [Type] As String = "Type"
        Public Const Ordinal As String = "Ordinal"
        ''' <summary>
        ''' Many Person constants store an abbreviation rather than their own name: FirstInitial is
        ''' FI, FirstName is FN, MiddleInitial is MI, MiddleName is MN, LastName is LN and
        ''' DateOfBirth is DOB, so a literal spelled like the constant name would not match the
        ''' column string.
        ''' </summary>
        Public Const FirstInitial As String = "FI"
        Public Const FirstName As String = "FN"
        Public Const MiddleInitial As String = "MI"
        Public Const MiddleName As String = "MN"
        Public Const LastName As String = "LN"
        Public Const Suffix As String = "Suffix"
        Public Const Title As String = "Title"
        Public Const FullName As String = "FullName"
        Public Const EthnicMarketCode As String = "EthnicMarketCode"
        Public Const Gender As String = "Gender"
        ''' <summary>
        ''' The EX module in this file also has a DateOfBirth constant, but it stores the full
        ''' string DateOfBirth; the two constants share a name and differ in value, so qualify the
        ''' module when both namespaces are in scope.
        ''' </summary>
        Public Const DateOfBirth As String = "DOB"
        Public Const EstimatedAge As String = "EstimatedAge"
        Public Const ExactAge As String = "ExactAge"
        Public Const Education As String = "Education"
        Public Const MaritalStatus As String = "MaritalStatus"
        Public Const Occupation As String = "Occupation"
        Public Const EmailFlag As String = "EmailFlag"
    End Module
End Namespace

Namespace EXPERIAN.Address
    ''' <summary>
    ''' The strings here (Type, Line1, Line2, City, State, Z5, Z4 and the street parts) match those
    ''' of Search.Address, which adds ID, FKID, Zip and Certified.
    ''' </summary>
    Friend Module Fieldnames
        Public Const LivingUnitId As String = "LivingUnitId"
        Public Const [Type] As String = "Type"
        Public Const Line1 As String = "Line1"
        Public Const Line2 As String = "Line2"
        Public Const City As String = "City"
        Public Const State As String = "State"
        ''' <summary>
        ''' The ZIP parts use the strings Z5 and Z4, whereas the Demographics module names its ZIP
        ''' columns Zip and Zip4, so these two shapes share no ZIP column string.
        ''' </summary>
        Public Const Z5 As String = "Z5"
        Public Const Z4 As String = "Z4"
        Public Const StreetNumber As String = "StreetNumber"
        Public Const StreetName As String = "StreetName"
        Public Const UnitNumber As String = "UnitNumber"
    End Module
End Namespace

Namespace EXPERIAN.Phone
    Friend Module Fieldnames
        Public Const LivingUnitId As String = "LivingUnitId"
        Public Const Ordinal As String = "Ordinal"
        Public Const Phone As String = "Phone"
    End Module
End Namespace

Namespace EXPERIAN.Demographics
    ''' <summary>
    ''' Constants are ordered alphabetically by name, ignoring case, and nearly every name equals
    ''' its string; keeping that order when adding a column makes a duplicate easy to spot.
    ''' </summary>
    Friend Module Fieldnames
        Public Const AddressId As String = "AddressId"
        Public Const AveragedAge As String = "AveragedAge"
        ''' <summary>
        ''' Each ChildrenAge constant is followed by a Gender constant whose string is the same text
        ''' plus Gender, and all five age bands follow this pairing.
        ''' </summary>
        Public Const ChildrenAge0003 As String = "ChildrenAge0003"
        Public Const ChildrenAge0003Gender As String = "ChildrenAge0003Gender"
        Public Const ChildrenAge0406 As String = "ChildrenAge0406"
        Public Const ChildrenAge0406Gender As String = "ChildrenAge0406Gender"
        Public Const ChildrenAge0709 As String = "ChildrenAge0709"
        Public Const ChildrenAge0709Gender As String = "ChildrenAge0709Gender"
        Public Const ChildrenAge1012 As String = "ChildrenAge1012"
        Public Const ChildrenAge1012Gender As String = "ChildrenAge1012Gender"
        Public Const ChildrenAge1318 As String = "ChildrenAge1318"
        Public Const ChildrenAge1318Gender As String = "ChildrenAge1318Gender"
        Public Const ContributestoCharities As String = "ContributestoCharities"
        Public Const DwellingType As String = "DwellingType"
        Public Const EstimatedAge As String = "EstimatedAge"
        Public Const EstimatedCurrentHomeValue As String = "EstimatedCurrentHomeValue"
        Public Const EstimatedEquity As String = "EstimatedEquity"
        ''' <summary>
        ''' This is the only constant in the module whose string differs from its name: it holds
        ''' EstimatedIncomeNew, while the EX module's EstimatedIncome holds plain EstimatedIncome,
        ''' so the same constant name reaches two different columns.
        ''' </summary>
        Public Const EstimatedIncome As String = "EstimatedIncomeNew"
        Public Const EstimatedLoanToValue As String = "EstimatedLoanToValue"
        Public Const EstimatedMonthlyMortgagePayment As String = "EstimatedMonthlyMortgagePayment"
        Public Const EstimatedMortgageAmount As String = "EstimatedMortgageAmount"
        Public Const ExactAge As String = "ExactAge"
        Public Const HomeBusiness As String = "HomeBusiness"
        Public Const HomeLandValue As String = "HomeLandValue"
        Public Const Homeowner As String = "Homeowner"
        Public Const HomePropertyIndicator As String = "HomePropertyIndicator"
        Public Const HomePurchasedate As String = "HomePurchasedate"
        Public Const HomePurchasePrice As String = "HomePurchasePrice"
        Public Const HomeYearBuilt As String = "HomeYearBuilt"
        Public Const HouseNumber As String = "HouseNumber"
        Public Const InTheMarketModel As String = "InTheMarketModel"
        Public Const LengthOfResidence As String = "LengthOfResidence"
        Public Const LivingUnitId As String = "LivingUnitId"
        Public Const MailResponder As String = "MailResponder"
        Public Const MaritalStatus As String = "MaritalStatus"
        Public Const MedianAge As String = "MedianAge"
        Public Const MORBankBookBuyer As String = "MORBankBookBuyer"
        Public Const MORBankCollectSpecialFoodsBuyer As String = "MORBankCollectSpecialFoodsBuyer"
        Public Const MORBankCraftsHobbyMerchandiseBuyer As String = "MORBankCraftsHobbyMerchandiseBuyer"
        Public Const MORBankCulinaryInterestsMagazine As String = "MORBankCulinaryInterestsMagazine"
        Public Const MORBankDoItYourselfers As String = "MORBankDoItYourselfers"
        Public Const MORBankFamilyAndGeneralBuyer As String = "MORBankFamilyAndGeneralBuyer"
        Public Const MORBankFemaleMerchandiseBuyer As String = "MORBankFemaleMerchandiseBuyer"
        Public Const MORBankFemaleOrientedMagazine As String = "MORBankFemaleOrientedMagazine"
        Public Const MORBankGardeningFarmingMagazine As String = "MORBankGardeningFarmingMagazine"
        Public Const MORBankGardeningFarmingMerchandiseBuyer As String = "MORBankGardeningFarmingMerchandiseBuyer"
        Public Const MORBankGeneralContributor As String = "MORBankGeneralContributor"
        Public Const MORBankGeneralMerchandiseBuyer As String = "MORBankGeneralMerchandiseBuyer"
        Public Const MORBankGiftsAndGadgetsBuyer As String = "MORBankGiftsAndGadgetsBuyer"
        Public Const MORBankHealthAndInstitutionContributor As String = "MORBankHealthAndInstitutionContributor"
        Public Const MORBankHealthFitnessmagazine As String = "MORBankHealthFitnessmagazine"
        Public Const MORBankMaleMerchandiseBuyer As String = "MORBankMaleMerchandiseBuyer"
        Public Const MORBankMaleSportsMagazine As String = "MORBankMaleSportsMagazine"
        Public Const MORBankMiscellaeous As String = "MORBankMiscellaeous"
        Public Const MORBankNewsAndFinancial As String = "MORBankNewsAndFinancial"
        Public Const MORBankOddsAndEnds As String = "MORBankOddsAndEnds"
        Public Const MORBankOpportunitySeekersAndCE As String = "MORBankOpportunitySeekersAndCE"
        Public Const MORBankPhotography As String = "MORBankPhotography"
        Public Const MORBankPoliticalContributor As String = "MORBankPoliticalContributor"
        Public Const MORBankReligiousContributor As String = "MORBankReligiousContributor"
        Public Const MORBankReligiousMagazine As String = "MORBankReligiousMagazine"
        Public Const MORBankUpscaleMerchandiseBuyer As String = "MORBankUpscaleMerchandiseBuyer"
        Public Const MortgageAmountInThousands As String = "MortgageAmountInThousands"
        Public Const NumberOfAdultsInLU As String = "NumberOfAdultsInLU"
        Public Const NumberOfAdultsOnRecord As String = "NumberOfAdultsOnRecord"
        Public Const NumberOfChildrenInLU As String = "NumberOfChildrenInLU"
        Public Const NumberOfChildrenOnRecord As String = "NumberOfChildrenOnRecord"
        Public Const Person1PrimaryEthnicMarketCode As String = "Person1PrimaryEthnicMarketCode"
        Public Const PresenceOfChildren As String = "PresenceOfChildren"
        Public Const PresenceOfChildrenAge0006ModelCode As String = "PresenceOfChildrenAge0006ModelCode"
        Public Const PresenceOfChildrenAge0712ModelCode As String = "PresenceOfChildrenAge0712ModelCode"
        Public Const PresenceOfChildrenAge1318ModelCode As String = "PresenceOfChildrenAge1318ModelCode"
        Public Const PresenceOfChildrenModelCode As String = "PresenceOfChildrenModelCode"
        Public Const PresenceofCreditCard As String = "PresenceofCreditCard"
        Public Const ProbableHomeowner As String = "ProbableHomeowner"
        Public Const StreetName As String = "StreetName"
        Public Const WealthRating As String = "WealthRating"
        Public Const Zip As String = "Zip"
        Public Const Zip4 As String = "Zip4"
    End Module
End Namespace

Namespace EXPERIAN.EX
    ''' <summary>
    ''' EX holds the identity columns ID, CRID and CDID, the change-tracking block Revision through
    ''' AddedOn, MC, the valuation and hash columns, and three person fields; the tracking block
    ''' recurs with the same strings in the FA, OA, VI, WM and WW modules.
    ''' </summary>
    Friend Module Fieldnames
        Public Const ID As String = "ID"
        Public Const CRID As String = "CRID"
        Public Const CDID As String = "CDID"
        ''' <summary>
        ''' EXID sits in the same place as FAID, OAID, VIID, WMID and WWID in their modules, each
        ''' listed right after ID, CRID and CDID.
        ''' </summary>
        Public Const EXID As String = "EXID"
        Public Const Revision As String = "Revision"
        Public Const OriginalID As String = "OriginalID"
        Public Const NewRow As String = "NewRow"
        Public Const LastChangedOn As String = "LastChangedOn"
        Public Const AddedOn As String = "AddedOn"
        ''' <summary>
        ''' The valuation names are longer than their strings: ValuationDate is cdate,
        ''' ValuationValue is cvalue, ValuationNotes is cNotes and ValuationConfirmed is confirmed;
        ''' the FA, VI and WM modules use the same four pairs.
        ''' </summary>
        Public Const ValuationDate As String = "cdate"
        Public Const ValuationValue As String = "cvalue"
        Public Const ValuationNotes As String = "cNotes"
        Public Const ValuationConfirmed As String = "confirmed"
        Public Const FullHash As String = "FullHash"
        Public Const PartialHash As String = "PartialHash"
        Public Const MC As String = "MC"
        Public Const FullName As String = "FullName"
        Public Const DateOfBirth As String = "DateOfBirth"
        Public Const EstimatedIncome As String = "EstimatedIncome"
    End Module
End Namespace
