''' <summary>
''' Gathers table names, column names and a few filter labels as string constants. TableNames holds
''' table names, and CommonFieldNames holds columns that many tables share. Below them, each
''' namespace holds a FieldNames module for one table or group. Visual Basic promotes module members
''' to the enclosing namespace, so CLIENTDATA.FieldNames.ID can also be written CLIENTDATA.ID, but a
''' name declared by two modules of one namespace must be qualified with its module. Every value is
''' a compile-time constant, so there is no shared state and callers get the strings inlined when
''' they compile.
''' </summary>
Module TableNames
    ''' <summary>
    ''' CLIENTDATA, LEXISNEXIS, DANDB, AGGREGATEDATA and PrivateCompany also share a name with a
    ''' child namespace. ObviFen.CLIENTDATA resolves to that namespace, so write
    ''' TableNames.CLIENTDATA to get this table name.
    ''' </summary>
    Public Const CLIENTDATA As String = "ClientData"
    ''' <summary>
    ''' ClientDataCustom, ClientDataCustomFieldNames, ClientDataPDF and ClientDataWeb each have a
    ''' namespace of the same name further down that holds their column names.
    ''' </summary>
    Public Const CLIENTDATACustom As String = "ClientDataCustom"
    Public Const CLIENTDATACustomFieldNames As String = "ClientDataCustomFieldNames"
    Public Const CLIENTDATAPDF As String = "ClientDataPDF"
    Public Const CLIENTDATAHASH As String = "ClientDataHash"
    Public Const CLIENTDATAWeb As String = "ClientDataWeb"
    Public Const CLIENTREQUEST As String = "ClientRequest"
    ''' <summary>
    ''' The string uses an underscore ("ClientData_Model") even though the constant name does not,
    ''' so search by value when tracing the table in SQL.
    ''' </summary>
    Public Const CLIENTDATAMODELXREF As String = "ClientData_Model"
    Public Const CLIENTDATAMODELCustom As String = "ClientData_ModelCustom"
    ''' <summary>
    ''' The Common-prefixed constants hold the bare names, and the unprefixed ones add "Client". For
    ''' example, CommonSearchAddress is "SearchAddress" while SearchAddress is
    ''' "ClientSearchAddress", so the constant named SearchAddress never holds the text
    ''' "SearchAddress".
    ''' </summary>
    Public Const CommonSearchAddress As String = "SearchAddress"
    Public Const CommonSearchBirthDate As String = "SearchBirthDate"
    Public Const CommonSearchCompany As String = "SearchCompany"
    Public Const CommonSearchName As String = "SearchName"
    Public Const CommonSearchPhone As String = "SearchPhone"
    Public Const SearchAddress As String = "ClientSearchAddress"
    Public Const SearchBirthDate As String = "ClientSearchBirthDate"
    Public Const SearchCompany As String = "ClientSearchCompany"
    Public Const SearchName As String = "ClientSearchName"
    Public Const SearchPhone As String = "ClientSearchPhone"
    ''' <summary>
    ''' These source-table names carry suffixes such as "_Executive" and "_Individual", so they
    ''' differ from the short codes. TableNames.FEC is "FEC_Individual" while CommonFieldNames.FEC
    ''' is "FEC". Both modules sit in one namespace, so write the module name whenever one of these
    ''' shared names is used.
    ''' </summary>
    Public Const DANDB As String = "DB_Executive"
    Public Const FEC As String = "FEC_Individual"
    Public Const GUIDESTAR As String = "GS_Individual"
    Public Const LARKSPUR As String = "LS_Individual"
    ''' <summary>
    ''' Holds the spelled-out "LexisNexis", while the LX_ tables further down use the short "LX"
    ''' prefix.
    ''' </summary>
    Public Const LEXISNEXIS As String = "LexisNexis"
    Public Const MARKETGUIDE As String = "MG_Individual"
    Public Const WALTMANS As String = "WM_Individual"
    Public Const WHOSWHO As String = "WW_Individual"
    ''' <summary>
    ''' Its columns live in the AGGREGATEDATA.AGGREGATEDATA and AGGREGATEDATA.AGGDATA namespaces
    ''' below.
    ''' </summary>
    Public Const AGGREGATEDATA As String = "AggData"
    Public Const FOUNDATION As String = "FA_Foundation"
    Public Const FA_EMPLOYEE As String = "FA_Employee"
    ''' <summary>
    ''' Holds "TH_Filer", the same string as TH_Filer further down, so either constant names one
    ''' table. The Thomson code elsewhere is "VI", which matches the VI_ tables here rather than the
    ''' TH_ ones.
    ''' </summary>
    Public Const THOMSON As String = "TH_Filer"
    Public Const DB_Bio As String = "DB_Bio"
    Public Const DB_Codes As String = "DB_Codes"
    Public Const DB_Market As String = "DB_Market"
    Public Const DB_Name As String = "DB_Name"
    Public Const DB_Address As String = "DB_Address"
    Public Const DB_Ticker As String = "DB_Ticker"
    Public Const ClarifySite As String = "ClarifySite"
    Public Const FIPS As String = "FIPS"
    Public Const FIPSCounty As String = "FIPSCounty"
    ''' <summary>
    ''' These are bare names. ApplicationTables.GeoData and ApplicationTables.NickName hold dotted
    ''' three-part names for tables of the same name.
    ''' </summary>
    Public Const GeoData As String = "GeoData"
    Public Const NickName As String = "NickName"
    Public Const LexisNexisCounty As String = "LexisNexisCounty"
    ''' <summary>
    ''' LexisNexisReturn holds "LX_All", so the constant name and the table string share only the
    ''' LexisNexis prefix.
    ''' </summary>
    Public Const LexisNexisReturn As String = "LX_All"
    Public Const LexisNexisTax As String = "LX_Tax"
    Public Const LexisNexisDeed As String = "LX_Deed"
    Public Const LexisNexisMortgage As String = "LX_Mortgage"
    Public Const FEC_Committee As String = "FEC_Committee"
    Public Const GS_Organization As String = "GS_Organization"
    Public Const LS_Codes As String = "LS_Codes"
    Public Const VI_Codes As String = "VI_Codes"
    Public Const VI_Filing As String = "VI_Filing"
    Public Const VI_Security As String = "VI_Security"
    Public Const VI_Holdings As String = "VI_Holdings"
    Public Const WW_Codes As String = "WW_Codes"
    Public Const WW_Addresses As String = "WW_Addresses"
    Public Const ClientHit As String = "ClientHit"
    Public Const ClientXML As String = "ClientXML"
    ''' <summary>
    ''' Holds "VI_Trans", while ResultTables.THOMSON_TRANSACTIONS holds "VI_TRANS". A case-sensitive
    ''' string comparison, such as String.Equals with its default ordinal rule, treats the two as
    ''' different.
    ''' </summary>
    Public Const VI_Trans As String = "VI_Trans"
    ''' <summary>
    ''' Its columns are in the TABLEENTRY namespace, and the value carries a "Viewer" prefix that
    ''' the constant name lacks.
    ''' </summary>
    Public Const TableEntries As String = "ViewerTableEntries"
    ''' <summary>
    ''' These table names are the bare codes themselves: "OA", "PC" and, further down, "MD" equal
    ''' the same-named codes in CommonFieldNames.
    ''' </summary>
    Public Const OtherAssets As String = "OA"
    Public Const PrivateCompany As String = "PC"
    ''' <summary>
    ''' Several of these names are plain words that also serve as column names. ViewerState is
    ''' "State", like CommonFieldNames.A1_State, and ExperianPhone is "Phone", like
    ''' CommonFieldNames.Phone, so only the module chosen tells a table from a column.
    ''' </summary>
    Public Const PrivateCompanyRatio As String = "Ratio"
    Public Const ExperianPerson As String = "Person"
    Public Const ExperianAddress As String = "Address"
    Public Const ExperianDemographics As String = "Demographics"
    Public Const ExperianPhone As String = "Phone"
    Public Const ExperianBronze As String = "Bronze"
    Public Const ViewerMSA As String = "MSA"
    Public Const ViewerState As String = "State"
    Public Const ZipCounty As String = "ZIP_COUNTY"
    Public Const ModelingData As String = "MD"
    'Thomson Changes new table name added for stock table
    Public Const TH_Security As String = "TH_Security"
    ''' <summary>
    ''' TH_Filer repeats the value of THOMSON above. Changing one without the other splits code that
    ''' uses them.
    ''' </summary>
    Public Const TH_Filer As String = "TH_Filer"
    Public Const TH_Filing As String = "TH_Filing"
    Public Const TH_Holdings As String = "TH_Holdings"

    ''' <summary>
    ''' Holds "ViewerRE7Links", which does not spell out the constant name.
    ''' </summary>
    Public Const RE7IntegLinks As String = "ViewerRE7Links"
End Module
''' <summary>
''' These column names are shared by many tables. The Hash and LEXISNEXIS modules reference FullHash
''' and PartialHash as ObviFen.FullHash. That form resolves only while no other module in
''' this namespace declares a member with the same name.
''' </summary>
Module CommonFieldNames
    Public Const ID As String = "ID"
    Public Const FKID As String = "FKID"
    Public Const Type As String = "Type"
    ''' <summary>
    ''' "CRID" and "CDID" recur in most FieldNames modules below, sometimes as ClientRequestId and
    ''' ClientDataId and sometimes as CRID and CDID. A column rename has to be carried to every
    ''' copy.
    ''' </summary>
    Public Const ClientRequestId As String = "CRID"
    Public Const ClientDataId As String = "CDID"
    Public Const LivingUnitId As String = "LivingUnitId"
    Public Const SiteId As String = "SiteId"
    Public Const SiteName As String = "SiteName"

    'RE7 - used for to Interpret the Match Code
    Public Const MatchCode As String = "MC"

    Public Const BBA_ID As String = "BBAID"
    Public Const Prefix As String = "Prefix"
    Public Const Suffix As String = "Suffix"
    Public Const Title As String = "Title"
    Public Const Age As String = "Age"
    Public Const FullName As String = "FullName"
    ''' <summary>
    ''' The constant names are long but the column strings are short: FirstName is "FN" and
    ''' MiddleInitial is "MI". Refer to the constant rather than the literal.
    ''' </summary>
    Public Const FirstName As String = "FN"
    Public Const FirstInitial As String = "FI"
    Public Const MiddleName As String = "MN"
    Public Const MiddleInitial As String = "MI"
    Public Const LastName As String = "LN"
    ''' <summary>
    ''' The first address set uses bare column names and the second adds an "A2" prefix: A1_City is
    ''' "City" and A2_City is "A2City". The exceptions are A1_Block ("AddressBlock") against
    ''' A2_Block ("A2Block"), and A1_Certified, which has no A2 counterpart.
    ''' </summary>
    Public Const A1_Line1 As String = "Line1"
    Public Const A1_Line2 As String = "Line2"
    Public Const A1_Line3 As String = "Line3"
    Public Const A1_City As String = "City"
    Public Const A1_State As String = "State"
    Public Const A1_Zip As String = "Zip"
    Public Const A1_Zip5 As String = "Z5"
    Public Const A1_Zip4 As String = "Z4"
    Public Const A1_Block As String = "AddressBlock"
    Public Const A1_StreetName As String = "StreetName"
    Public Const A1_StreetNumber As String = "StreetNumber"
    Public Const A1_Certified As String = "Certified"
    Public Const A1_UnitNumber As String = "UnitNumber"
    Public Const A2_Line1 As String = "A2Line1"
    Public Const A2_Line2 As String = "A2Line2"
    Public Const A2_Line3 As String = "A2Line3"
    Public Const A2_City As String = "A2City"
    Public Const A2_State As String = "A2State"
    Public Const A2_Zip As String = "A2Zip"
    Public Const A2_Zip5 As String = "A2Z5"
    Public Const A2_Zip4 As String = "A2Z4"
    Public Const A2_Block As String = "A2Block"
    Public Const A2_StreetName As String = "A2StreetName"
    Public Const A2_StreetNumber As String = "A2StreetNumber"
    Public Const A2_UnitNumber As String = "A2UnitNumber"
    Public Const Phone As String = "Phone"
    Public Const DateOfBirth As String = "DOB"
    Public Const YearOfBirth As String = "YOB"
    Public Const Company As String = "Company"
    Public Const CUSIP As String = "CUSIP"
    Public Const DUNS As String = "DUNS"
    Public Const TICKER As String = "Ticker"
    Public Const PublicPrivate As String = "PublicPrivate"
    ''' <summary>
    ''' The source codes here equal the ResultTables values for the same sources, such as DAndB "DB"
    ''' and THOMSON "VI". ClientData ("Client"), Clarify ("CY") and BB_Company ("BB_CO") have no
    ''' match in ResultTables.
    ''' </summary>
    Public Const ClientData As String = "Client"
    Public Const DAndB As String = "DB"
    Public Const FEC As String = "FEC"
    Public Const GUIDESTAR As String = "GS"
    Public Const LARKSPUR As String = "LS"
    Public Const LEXISNEXIS As String = "LX"
    Public Const MARKETGUIDE As String = "MG"
    Public Const WALTMANS As String = "WM"
    Public Const WHOSWHO As String = "WW"
    Public Const Clarify As String = "CY"
    Public Const FIPS As String = "FIPS"
    Public Const OtherAssets As String = "OA"
    Public Const PrivateCompany As String = "PC"
    Public Const Experian As String = "EX"
    Public Const Foundation As String = "FA"
    Public Const ModelingData As String = "MD"
    Public Const THOMSON As String = "VI"
    Public Const BB_Company As String = "BB_CO"
    ''' <summary>
    ''' This revision and audit group is repeated with the same strings in LEXISNEXIS.FieldNames, so
    ''' a change here has to be made there too.
    ''' </summary>
    Public Const Revision As String = "Revision"
    Public Const OriginalID As String = "OriginalID"
    Public Const NewRow As String = "NewRow"
    Public Const LastChangedOn As String = "LastChangedOn"
    Public Const AddedOn As String = "AddedOn"
    Public Const AddedBy As String = "AddedBy"
    Public Const LastChangedBy As String = "LastChangedBy"
    ''' <summary>
    ''' The valuation columns are short lowercase strings. Note the mixed case of "cNotes" where a
    ''' case-sensitive lookup is used.
    ''' </summary>
    Public Const ValuationDate As String = "cdate"
    Public Const ValuationValue As String = "cvalue"
    Public Const ValuationNotes As String = "cNotes"
    Public Const ValuationConfirmed As String = "confirmed"

    ''' <summary>
    ''' Hash.FieldNames.FullHash and LEXISNEXIS.FieldNames.FullHash and PartialHash are constant
    ''' expressions bound to these members. Renaming either constant stops them compiling, and
    ''' changing the string changes theirs on the next build.
    ''' </summary>
    Public Const FullHash As String = "FullHash"
    Public Const PartialHash As String = "PartialHash"
End Module

Namespace CLARIFY
Module FieldNames
    Public Const ID As String = "ID"
    Public Const SiteId As String = "SiteId"
    Public Const SiteName As String = "SiteName"
    ''' <summary>
    ''' Address holds "Line1", the same string as CommonFieldNames.A1_Line1, not a column called
    ''' "Address".
    ''' </summary>
    Public Const Address As String = "Line1"
    Public Const City As String = "City"
    Public Const State As String = "State"
End Module
End Namespace

Namespace CLIENTDATA
Module FieldNames
    Public Const ID As String = "ID"
    Public Const ClientRequestId As String = "CRID"
    Public Const BBA_ID As String = "BBAID"
    Public Const BBA_INSTCODE As String = "INSTCODE"
    Public Const ClientHitRows As String = "Hits"
    ''' <summary>
    ''' These per-source columns reuse the CommonFieldNames codes, so CLIENTDATA.FEC is "FEC" here
    ''' but TableNames.FEC is "FEC_Individual".
    ''' </summary>
    Public Const DANDB As String = "DB"
    Public Const FEC As String = "FEC"
    Public Const GUIDESTAR As String = "GS"
    Public Const LARKSPUR As String = "LS"
    Public Const LEXISNEXIS As String = "LX"
    Public Const MARKETGUIDE As String = "MG"
    Public Const THOMSON As String = "VI"
    Public Const WALTMANS As String = "WM"
    Public Const WHOSWHO As String = "WW"
    Public Const OTHERASSETS As String = "OA"
    Public Const PrivateCompany As String = "PC"
    Public Const Experian As String = "EX"
    Public Const Foundation As String = "FA"
    Public Const ClientRecordId As String = "CID"
    Public Const Prefix As String = "Prefix"
    Public Const FirstName As String = "FN"
    Public Const MiddleName As String = "MN"
    Public Const LastName As String = "LN"
    Public Const Suffix As String = "Suffix"
    Public Const Phone As String = "Phone"
    Public Const DateOfBirth As String = "DOB"
    ''' <summary>
    ''' The address columns match CommonFieldNames: AddressLine1 is "Line1", and the B_ set matches
    ''' A2_. Each set also has an NCOA_ copy, for example B_NCOA_City is "NCOA_" plus A2City, giving
    ''' "NCOA_A2City". B_AddressLine3 has no NCOA_ copy.
    ''' </summary>
    Public Const AddressLine1 As String = "Line1"
    Public Const AddressLine2 As String = "Line2"
    Public Const City As String = "City"
    Public Const State As String = "State"
    Public Const Zip As String = "Zip"
    Public Const NCOA_AddressLine1 As String = "NCOA_Line1"
    Public Const NCOA_AddressLine2 As String = "NCOA_Line2"
    Public Const NCOA_City As String = "NCOA_City"
    Public Const NCOA_State As String = "NCOA_State"
    Public Const NCOA_Zip As String = "NCOA_Zip"
    Public Const CompanyName As String = "Company"
    Public Const B_AddressLine1 As String = "A2Line1"
    Public Const B_AddressLine2 As String = "A2Line2"
    Public Const B_AddressLine3 As String = "A2Line3"
    Public Const B_City As String = "A2City"
    Public Const B_State As String = "A2State"
    Public Const B_Zip As String = "A2Zip"
    Public Const B_NCOA_AddressLine1 As String = "NCOA_A2Line1"
    Public Const B_NCOA_AddressLine2 As String = "NCOA_A2Line2"
    Public Const B_NCOA_City As String = "NCOA_A2City"
    Public Const B_NCOA_State As String = "NCOA_A2State"
    Public Const B_NCOA_Zip As String = "NCOA_A2Zip"
    Public Const FirstGiftAmount As String = "FirstGiftAmount"
    Public Const FirstGiftDate As String = "FirstGiftDate"
    Public Const LatestGiftAmount As String = "LatestGiftAmount"
    Public Const LatestGiftDate As String = "LatestGiftDate"
    Public Const LargestGiftAmount As String = "LargestGiftAmount"
    Public Const LargestGiftDate As String = "LargestGiftDate"
    Public Const TotalAmountGiven As String = "TotalAmountGiven"
    Public Const TotalNumberOfGifts As String = "TotalNumberOfGifts"
    Public Const AnnualGiftLikelihood As String = "AnnualGiftLikelihood"
    Public Const MajorGiftLikelihood As String = "MajorGiftLikelihood"
    Public Const TargetGiftRange As String = "TargetGiftRange"
    Public Const PlannedGiftLikelihood As String = "PlannedGiftLikelihood"
    Public Const LastChangedOn As String = "LastChangedOn"
    Public Const AddedOn As String = "AddedOn"
    'Experian Engine Changes Begin
    Public Const EXP_DateOfBirth As String = "EXP_DateOfBirth"
    Public Const EXP_MatchType As String = "EXP_MatchType"
    'Experian Engine Changes End
    Public Const AGL_PercentileRank As String = "AGL_PercentileRank"
    Public Const MGL_PercentileRank As String = "MGL_PercentileRank"
    Public Const PGL_PercentileRank As String = "PGL_PercentileRank"
    ''' <summary>
    ''' Holds "NWNoAuto", so the column string does not spell the constant name.
    ''' </summary>
    Public Const NOAutoComputeNetWealth As String = "NWNoAuto"
    Public Const LX_Count As String = "LX_Count"
    Public Const VI_Count As String = "VI_Count"
    Public Const NetWealthCode As String = "NetWealthCode"
    Public Const MajorGivingCapacityCode As String = "NWMGCCode"
    Public Const SolicitorCode As String = "SolCode"
    Public Const RatingCode As String = "RatingCode"
    ''' <summary>
    ''' TargetGiftRangeCode and AGRCode both hold "AGRCode", so either name reads and writes the
    ''' same column.
    ''' </summary>
    Public Const TargetGiftRangeCode As String = "AGRCode"
    Public Const AGRCode As String = "AGRCode"
    ''' <summary>
    ''' Age has no As clause, so it takes the type String from its literal.
    ''' </summary>
    Public Const Age = "Age"
    Public Const GS_Count As String = "GS_Count"
    Public Const TGRText As String = "TGRText"
    Public Const NetWealthFormulaID As String = "NWFormulaID"
    Public Const EMAIL As String = "EMAIL"
    Public Const MSA As String = "MSA"
    Public Const County As String = "County"
    Public Const URL As String = "URL"
    Public Const ImportKey As String = "ImportKey"
    Public Const AddedBy As String = "AddedBy"
    Public Const LastChangedBy As String = "LastChangedBy"

End Module
End Namespace

Namespace Hash
Module FieldNames
    Public Const ID As String = "ID"
    Public Const Source As String = "Source"
    Public Const ClientRequestId As String = "CRID"
    Public Const ClientDataId As String = "CDID"
    ''' <summary>
    ''' Takes "FullHash" from CommonFieldNames. Unlike LEXISNEXIS.FieldNames, this module has no
    ''' PartialHash.
    ''' </summary>
    Public Const FullHash As String = ObviFen.FullHash
End Module
End Namespace

Namespace CLIENTDATACustom
Module FieldNames
    Public Const ID As String = "ID"
    Public Const ClientRequestId As String = "CRID"
    Public Const ClientDataId As String = "CDID"
    Public Const BBA_ID As String = "BBAID"
End Module
End Namespace

Namespace CLIENTDATACustomFieldNames
Module FieldNames
    Public Const ID As String = "ID"
    Public Const ClientRequestId As String = "CRID"
    ''' <summary>
    ''' FieldType and FieldTypeText are separate columns, "FieldType" and "FieldTypeText".
    ''' </summary>
    Public Const FieldName As String = "FieldName"
    Public Const FieldType As String = "FieldType"
    Public Const FieldTypeText As String = "FieldTypeText"
End Module
End Namespace

Namespace LEXISNEXIS
Module FieldNames
    Public Const ID As String = "ID"
    ''' <summary>
    ''' This module names the ids CRID and CDID rather than ClientRequestId and ClientDataId, but
    ''' the strings are the same.
    ''' </summary>
    Public Const CRID As String = "CRID"
    Public Const CDID As String = "CDID"
    Public Const LXID As String = "LXID"
    Public Const Revision As String = "Revision"
    Public Const OriginalID As String = "OriginalID"
    Public Const NewRow As String = "NewRow"
    Public Const LastChangedOn As String = "LastChangedOn"
    Public Const AddedOn As String = "AddedOn"
    ''' <summary>
    ''' MC ("MC") and MatchCode ("MatchCode") further down are two distinct columns in this module.
    ''' </summary>
    Public Const MC As String = "MC"
    Public Const ValuationDate As String = "cdate"
    Public Const ValuationValue As String = "cvalue"
    Public Const ValuationNotes As String = "cNotes"
    Public Const ValuationConfirmed As String = "confirmed"

    Public Const FullHash As String = ObviFen.FullHash
    Public Const PartialHash As String = ObviFen.PartialHash

    ''' <summary>
    ''' The Input_ columns prefix a base name: Input_LastName is "Input_" plus "LN". Input_bba_id is
    ''' "Input_bbaid" in lowercase, while EX_Appends.BBA_ID is "Input_BBAID", so a case-sensitive
    ''' comparison tells them apart.
    ''' </summary>
    Public Const Input_bba_id As String = "Input_bbaid"
    Public Const Input_LastName As String = "Input_LN"

    Public Const Input_LastName2 As String = "Input_LN2"
    Public Const Input_StreetNumber As String = "Input_StreetNumber"
    Public Const Input_StreetName As String = "Input_StreetName"
    Public Const Input_Zip5 As String = "Input_Z5"
    Public Const MatchCode As String = "MatchCode"
    Public Const FirstName As String = "FN"
    Public Const MiddleName As String = "MN"
    Public Const LastName As String = "LN"
    Public Const AssessmentYear As String = "AssessmentYear"
    Public Const AssessorsParcelNumber As String = "AssessorsParcelNumber"
    Public Const BookPage As String = "BookPage"
    Public Const Borrowers As String = "Borrowers"
    Public Const BuyerMailingAddress As String = "BuyerMailingAddress"
    Public Const Buyer As String = "Buyer"
    Public Const DeedType As String = "DeedType"
    Public Const DocumentNumber As String = "DocumentNumber"
    Public Const DueDate As String = "DueDate"
    Public Const EstimatedRollCertificationDate As String = "EstimatedRollCertificationDate"
    Public Const LandUse As String = "LandUse"
    Public Const LegalDescription As String = "LegalDescription"
    Public Const LenderType As String = "LenderType"
    Public Const Lender As String = "Lender"
    Public Const LoanAmount As String = "LoanAmount"
    Public Const LoanType As String = "LoanType"
    Public Const LotSize As String = "LotSize"
    Public Const MailingAddress As String = "MailingAddress"
    Public Const MarketImprovementValue As String = "MarketImprovementValue"
    Public Const MarketLandValue As String = "MarketLandValue"
    Public Const MarketValueYear As String = "MarketValueYear"
    Public Const AssessedImprovementValue As String = "AssessedImprovementValue"
    Public Const AssessedLandValue As String = "AssessedLandValue"
    Public Const AssessedValueYear As String = "AssessedValueYear"
    Public Const AssessedTotalValue As String = "AssessedTotalValue"
    Public Const AssessedMultiplier As String = "AssessedMultiplier"
    Public Const MortgageRecordFor As String = "MortgageRecordFor"
    Public Const MortgageType As String = "MortgageType"
    Public Const MSA As String = "MSA"
    Public Const Owner As String = "Owner"
    Public Const PropertyAddress As String = "PropertyAddress"
    Public Const PropertyCharacteristics As String = "PropertyCharacteristics"
    Public Const PropertyRecordFor As String = "PropertyRecordFor"
    Public Const PropertyTransferRecordFor As String = "PropertyTransferRecordFor"
    Public Const PropertyUse As String = "PropertyUse"
    Public Const RecordedDate As String = "RecordedDate"
    Public Const RecordingDate As String = "RecordingDate"
    Public Const SaleDate As String = "SaleDate"
    Public Const SalePrice As String = "SalePrice"
    Public Const SellerMailingAddress As String = "SellerMailingAddress"
    Public Const Seller As String = "Seller"
    Public Const TapeProducedByCounty As String = "TapeProducedByCounty"
    Public Const TaxRateCode As String = "TaxRateCode"
    Public Const TaxAmount As String = "TaxAmount"
    Public Const Term As String = "Term"
    Public Const TitleCompany As String = "TitleCompany"
    Public Const TotalMarketValue As String = "TotalMarketValue"
    Public Const TypeofMortgage As String = "TypeofMortgage"
    Public Const YearBuilt As String = "YearBuilt"
    Public Const Stories As String = "Stories"
    Public Const Units As String = "Units"
    Public Const Bedrooms As String = "Bedrooms"
    Public Const Baths As String = "Baths"
    Public Const PartialBaths As String = "PartialBaths"
    Public Const TotalRooms As String = "TotalRooms"
    Public Const Fireplace As String = "Fireplace"
    Public Const GarageType As String = "GarageType"
    Public Const GarageSize As String = "GarageSize"
    Public Const PoolSpa As String = "PoolSpa"
    Public Const NoofBuildings As String = "NoofBuildings"
    Public Const Style As String = "Style"
    Public Const AirConditioning As String = "AirConditioning"
    Public Const Heating As String = "Heating"
    Public Const Construction As String = "Construction"
    Public Const Basement As String = "Basement"
    Public Const ExteriorWalls As String = "ExteriorWalls"
    ''' <summary>
    ''' Foundation here is the column "Foundation", while CommonFieldNames.Foundation is the code
    ''' "FA".
    ''' </summary>
    Public Const Foundation As String = "Foundation"
    Public Const Roof As String = "Roof"
    Public Const Elevator As String = "Elevator"
    Public Const PropertyLotSize As String = "PropertyLotSize"
    Public Const BuildingArea As String = "BuildingArea"
    ''' <summary>
    ''' The owner columns do not follow one pattern: OwnerName is "OwnerFullName" and OwnerMi is
    ''' "OwnerMN", but OwnerSpouseMi keeps "OwnerSpouseMi".
    ''' </summary>
    Public Const OwnerName As String = "OwnerFullName"
    Public Const OwnerFirst As String = "OwnerFN"
    Public Const OwnerLast As String = "OwnerLN"
    Public Const OwnerMi As String = "OwnerMN"
    Public Const OwnerSuffix As String = "OwnerSuffix"
    Public Const OwnerSpouse As String = "OwnerSpouse"
    Public Const OwnerSpouseMi As String = "OwnerSpouseMi"
    Public Const PropAddress As String = "PropAddress"
    Public Const PropCity As String = "PropCity"
    Public Const PropState As String = "PropState"
    Public Const PropZip As String = "PropZip"
    Public Const PropertyDate As String = "PropertyDate"
    ''' <summary>
    ''' The BB_ columns repeat earlier names with a "BB_" prefix, so BB_LoanAmount is
    ''' "BB_LoanAmount" beside LoanAmount "LoanAmount". BB_Z5 follows the short "Z5" form from
    ''' CommonFieldNames.A1_Zip5.
    ''' </summary>
    Public Const BB_Value As String = "BB_Value"
    Public Const BB_County As String = "BB_County"
    Public Const BB_RecordedDate As String = "BB_RecordedDate"
    Public Const BB_LoanAmount As String = "BB_LoanAmount"
    Public Const BB_SalePrice As String = "BB_SalePrice"
    Public Const BB_TotalMarketValue As String = "BB_TotalMarketValue"
    Public Const BB_AssessedTotalValue As String = "BB_AssessedTotalValue"
    Public Const BB_CountyTransferTax As String = "BB_CountyTransferTax"
    Public Const BB_CityTransferTax As String = "BB_CityTransferTax"
    Public Const BB_TotalTransferTax As String = "BB_TotalTransferTax"
    Public Const BB_APN As String = "BB_APN"
    Public Const BB_Line1 As String = "BB_Line1"
    Public Const BB_Line2 As String = "BB_Line2"
    Public Const BB_City As String = "BB_City"
    Public Const BB_State As String = "BB_State"
    Public Const BB_Zip As String = "BB_Zip"
    Public Const BB_Z5 As String = "BB_Z5"

End Module
End Namespace

Namespace CLIENTREQUEST
Module FieldNames
    Public Const ID As String = "ID"
    Public Const Name As String = "Name"
    Public Const Description As String = "Description"
    Public Const Type As String = "Type"
    Public Const Status As String = "Status"
    Public Const CreateDate As String = "CreateDate"
    Public Const SiteId As String = "SiteId"
    Public Const SiteName As String = "SiteName"
    Public Const ClientDataRows As String = "ClientDataRows"
    Public Const MatchRows As String = "MatchRows"
    ''' <summary>
    ''' The source columns hold the same short codes as ResultTables, for example DANDB is "DB".
    ''' </summary>
    Public Const DANDB As String = "DB"
    Public Const FEC As String = "FEC"
    Public Const FOUNDATION As String = "FA"
    Public Const GUIDESTAR As String = "GS"
    Public Const LARKSPUR As String = "LS"
    Public Const LEXISNEXIS As String = "LX"
    Public Const MARKETGUIDE As String = "MG"
    Public Const THOMSON As String = "VI"
    Public Const WALTMANS As String = "WM"
    Public Const WHOSWHO As String = "WW"
    Public Const OtherAssets As String = "OA"
    Public Const Experian As String = "EX"
    ''' <summary>
    ''' Each record-count column is a code plus "_RC": FEC becomes "FEC_RC" and THOMSON becomes
    ''' "VI_RC". DANDB adds three more, from "DB_EAH_RC" to "DB_OWN_RC".
    ''' </summary>
    Public Const DANDBRecCount As String = "DB_RC"
    Public Const DANDBEAHRecCount As String = "DB_EAH_RC"
    Public Const DANDBBioRecCount As String = "DB_BIO_RC"
    Public Const DANDBOwnershipRecCount As String = "DB_OWN_RC"
    Public Const FECRecCount As String = "FEC_RC"
    Public Const FOUNDATIONRecCount As String = "FA_RC"
    Public Const GUIDESTARRecCount As String = "GS_RC"
    Public Const LARKSPURRecCount As String = "LS_RC"
    Public Const LEXISNEXISRecCount As String = "LX_RC"
    Public Const MARKETGUIDERecCount As String = "MG_RC"
    Public Const THOMSONRecCount As String = "VI_RC"
    Public Const WALTMANSRecCount As String = "WM_RC"
    Public Const WHOSWHORecCount As String = "WW_RC"
    Public Const OtherAssetsRecCount As String = "OA_RC"
    Public Const ExperianRecCount As String = "EX_RC"
    Public Const CreatedBy As String = "CreatedBy"
End Module
End Namespace

Namespace TABLEENTRY
Module FieldNames
    Public Const ID As String = "ID"
    ''' <summary>
    ''' Holds "TableNum", and MinValue and MaxValue below start in lowercase ("minValue"), so none
    ''' of these strings spell their constant names.
    ''' </summary>
    Public Const TableNumber As String = "TableNum"
    Public Const Description As String = "Description"
    Public Const LongDescription As String = "LongDescription"
    Public Const MinValue As String = "minValue"
    Public Const MaxValue As String = "maxValue"
    Public Const Sequence As String = "Sequence"
End Module
End Namespace

Namespace PrivateCompany
Module FieldNames
    ''' <summary>
    ''' These are bare column names. As the TableNames note explains, ObviFen.PrivateCompany names
    ''' this namespace, not the "PC" table constant.
    ''' </summary>
    Public Const Name As String = "Name"
    Public Const Revenue As String = "Revenue"
    Public Const OwnershipValue As String = "OwnershipValue"
    Public Const Notes As String = "Notes"
End Module
End Namespace

Namespace Filters
''' <summary>
''' Both modules in Filters declare ALL, so Filters.ALL is ambiguous; write
''' Filters.ClientRequest.ALL or Filters.ClientData.ALL.
''' </summary>
Module ClientRequest
    Public Const ALL As String = "All"
    ''' <summary>
    ''' SiteNameContains holds "Client Contains". These values contain spaces, unlike the column
    ''' names elsewhere.
    ''' </summary>
    Public Const SiteNameContains As String = "Client Contains"
    Public Const NameContains As String = "Name Contains"
End Module
''' <summary>
''' The brackets make this an escaped identifier, so the module is named ClientData. Its DataSource
''' holds "Name Contains", the same text as ClientRequest.NameContains.
''' </summary>
Module [ClientData]
    Public Const ALL As String = "All"
    Public Const DataSource As String = "Name Contains"
End Module
End Namespace

Namespace ExperianAppends
Module FieldNames

    'Experian Engine Changes Begin
    Public Const bba_instcode As String = "INSTCODE"
    'Experian Engine Changes End
    Public Const bba_id As String = "BBAID"

    ''' <summary>
    ''' These lowercase names hold the CLIENTDATA column strings, such as fname "FN" and address1
    ''' "Line1". EX_Appends.FieldNames holds the same columns with an "Input_" prefix, so fname's
    ''' "FN" appears there as "Input_FN".
    ''' </summary>
    Public Const fname As String = "FN"
    Public Const lname As String = "LN"
    Public Const address1 As String = "Line1"
    Public Const address2 As String = "Line2"
    Public Const city As String = "City"
    Public Const state As String = "State"
    Public Const zipcode As String = "Zip"
End Module
End Namespace

Namespace EX_Appends
Module FieldNames
    Public Const ID As String = "ID"
    Public Const CRID As String = "CRID"
    Public Const CDID As String = "CDID"
    Public Const MC As String = "MC"
    Public Const AveragedAge As String = "AveragedAge"
    ''' <summary>
    ''' Every input column here is an "Input_" prefix on a CLIENTDATA string: B_AddressLine1 is
    ''' "Input_A2Line1". There is no Input_ form of Line2.
    ''' </summary>
    Public Const BBA_INSTCODE As String = "Input_INSTCODE"
    Public Const BBA_ID As String = "Input_BBAID"
    Public Const FirstName As String = "Input_FN"
    Public Const LastName As String = "Input_LN"
    Public Const AddressLine1 As String = "Input_Line1"
    Public Const B_AddressLine1 As String = "Input_A2Line1"
    Public Const City As String = "Input_City"
    Public Const State As String = "Input_State"
    Public Const Zip As String = "Input_Zip"
End Module
End Namespace

Namespace CLIENTDATAPDF
Module FieldNames
    Public Const ID As String = "ID"
    Public Const ClientRequestId As String = "CRID"
    Public Const ClientDataId As String = "CDID"
    ''' <summary>
    ''' Type holds "Type", the same string as CommonFieldNames.Type.
    ''' </summary>
    Public Const Type As String = "Type"
    Public Const PDF As String = "PDF"
End Module
End Namespace

Namespace CLIENTDATAWeb
Module FieldNames
    Public Const ID As String = "ID"
    Public Const ClientRequestId As String = "CRID"
    Public Const UserId As String = "UserId"
    ''' <summary>
    ''' The user name columns reuse "FN" and "LN". UserEmail is "Email" while CLIENTDATA.EMAIL is
    ''' "EMAIL", so they differ in case.
    ''' </summary>
    Public Const UserFirstName As String = "FN"
    Public Const UserLastName As String = "LN"
    Public Const UserEmail As String = "Email"
    Public Const BBJobId As String = "BBJobId"
End Module
End Namespace

Namespace AGGREGATEDATA.AGGREGATEDATA
'AGGREGATE DATA TABLE NAME WAS CHANGED FROM ClientAggregateData TO AggData ON Friday 3rd December 2006
'REFER TO DESIGN CHANGES LIST FOR WE DT # 25
Module FieldNames
    ''' <summary>
    ''' Every constant here has the same string as its counterpart in AGGREGATEDATA.AGGDATA. That
    ''' module names the ids CRID and CDID and adds AGGDATAID.
    ''' </summary>
    Public Const ID As String = "ID"
    Public Const ClientRequestId As String = "CRID"
    Public Const ClientDataId As String = "CDID"
    Public Const RealEstateValue As String = "RealEstateValue"
    Public Const TotalSales As String = "TotalSales"
    Public Const TotalComp As String = "TotalComp"
    ''' <summary>
    ''' The string is singular ("TotalContribution") while the constant name is plural.
    ''' </summary>
    Public Const TotalContributions As String = "TotalContribution"
    Public Const TotalSecurity As String = "TotalSecurity"
    ''' <summary>
    ''' These totals use short strings: TotalOtherAssets is "TotalOA", TotalPrivateCoValuation is
    ''' "TotalPCV" and TotalIdentifiedAssets is "TotalIA".
    ''' </summary>
    Public Const TotalOtherAssets As String = "TotalOA"
    Public Const TotalPrivateCoValuation As String = "TotalPCV"
    Public Const TotalIdentifiedAssets As String = "TotalIA"
    Public Const TotalRPAssets As String = "TotalRPAssets"
    Public Const NetWealth As String = "NetWealth"
    ''' <summary>
    ''' Holds "NWMGC". CLIENTDATA.MajorGivingCapacityCode is the same text plus "Code", giving
    ''' "NWMGCCode".
    ''' </summary>
    Public Const MajorGivingCapacity As String = "NWMGC"
    Public Const NWRealEstate As String = "NWRealEstate"
    Public Const NWStock As String = "NWStock"
    Public Const NWIncome As String = "NWIncome"
    Public Const NWOwnership As String = "NWOwnership"

    Public Const NWOtherAssets As String = "NWOtherAssets"
    Public Const TotalFDNIncome As String = "FDNIncome"
    Public Const NWFoundation As String = "NWFoundation"
    Public Const AnnualGivingCapacity As String = "NWAGC"
End Module
End Namespace

Namespace AGGREGATEDATA.AGGDATA
Module FieldNames
    Public Const ID As String = "ID"
    Public Const CRID As String = "CRID"
    Public Const CDID As String = "CDID"
    ''' <summary>
    ''' AGGDATAID is the only column this module has that AGGREGATEDATA.AGGREGATEDATA lacks.
    ''' </summary>
    Public Const AGGDATAID As String = "AGGDATAID"
    Public Const RealEstateValue As String = "RealEstateValue"
    Public Const TotalSales As String = "TotalSales"
    Public Const TotalComp As String = "TotalComp"
    Public Const TotalContributions As String = "TotalContribution"
    Public Const TotalSecurity As String = "TotalSecurity"
    Public Const TotalOtherAssets As String = "TotalOA"
    Public Const TotalPrivateCoValuation As String = "TotalPCV"
    Public Const TotalIdentifiedAssets As String = "TotalIA"
    Public Const TotalRPAssets As String = "TotalRPAssets"
    Public Const NetWealth As String = "NetWealth"
    Public Const MajorGivingCapacity As String = "NWMGC"
    Public Const NWRealEstate As String = "NWRealEstate"
    Public Const NWStock As String = "NWStock"
    Public Const NWIncome As String = "NWIncome"
    Public Const NWOwnership As String = "NWOwnership"
    Public Const NWOtherAssets As String = "NWOtherAssets"
    Public Const TotalFDNIncome As String = "FDNIncome"
    Public Const NWFoundation As String = "NWFoundation"
    Public Const AnnualGivingCapacity As String = "NWAGC"
End Module
End Namespace

Namespace DANDB.Bio
Module FieldNames
    Public Const ID As String = "ID"
    Public Const DUNS As String = "DUNS"
    Public Const Company As String = "Company"
    ''' <summary>
    ''' StreetAddress holds "Line1", and Telephone further down holds "Phone", the same strings as
    ''' CommonFieldNames.A1_Line1 and Phone.
    ''' </summary>
    Public Const StreetAddress As String = "Line1"
    Public Const City As String = "City"
    Public Const State As String = "State"
    Public Const ZIP As String = "Zip"
    Public Const SalesVolume As String = "SalesVolume"
    Public Const EmployeesHere As String = "EmployeesHere"
    Public Const TotalEmployeesHere As String = "TotalEmployeesHere"
    Public Const PublicPrivate As String = "PublicPrivate"
    Public Const LineofBusiness As String = "LineofBusiness"
    ''' <summary>
    ''' The third biography column is "WorkHistoryBiography3", not "Biography3", so a loop that
    ''' builds "Biography" plus a number finds only the first two.
    ''' </summary>
    Public Const Name1 As String = "Name1"
    Public Const Biography1 As String = "Biography1"
    Public Const Name2 As String = "Name2"
    Public Const Biography2 As String = "Biography2"
    Public Const Name3 As String = "Name3"
    Public Const WorkHistoryBiography3 As String = "WorkHistoryBiography3"
    ''' <summary>
    ''' The names run from 1 to 20 with no gaps, so "ContactNameTitle" &amp; n gives the matching
    ''' constant's string for each n in that range; for example, n = 7 gives "ContactNameTitle7".
    ''' </summary>
    Public Const ContactNameTitle1 As String = "ContactNameTitle1"
    Public Const ContactNameTitle2 As String = "ContactNameTitle2"
    Public Const ContactNameTitle3 As String = "ContactNameTitle3"
    Public Const ContactNameTitle4 As String = "ContactNameTitle4"
    Public Const ContactNameTitle5 As String = "ContactNameTitle5"
    Public Const ContactNameTitle6 As String = "ContactNameTitle6"
    Public Const ContactNameTitle7 As String = "ContactNameTitle7"
    Public Const ContactNameTitle8 As String = "ContactNameTitle8"
    Public Const ContactNameTitle9 As String = "ContactNameTitle9"
    Public Const ContactNameTitle10 As String = "ContactNameTitle10"
    Public Const ContactNameTitle11 As String = "ContactNameTitle11"
    Public Const ContactNameTitle12 As String = "ContactNameTitle12"
    Public Const ContactNameTitle13 As String = "ContactNameTitle13"
    Public Const ContactNameTitle14 As String = "ContactNameTitle14"
    Public Const ContactNameTitle15 As String = "ContactNameTitle15"
    Public Const ContactNameTitle16 As String = "ContactNameTitle16"
    Public Const ContactNameTitle17 As String = "ContactNameTitle17"
    Public Const ContactNameTitle18 As String = "ContactNameTitle18"
    Public Const ContactNameTitle19 As String = "ContactNameTitle19"
    Public Const ContactNameTitle20 As String = "ContactNameTitle20"
    Public Const Telephone As String = "Phone"
End Module
End Namespace

Namespace DANDB.Ticker
''' <summary>
''' Visual Basic names are case-insensitive, so this module can be written DANDB.Ticker.FieldNames,
''' like the others.
''' </summary>
Module Fieldnames

    Public Const ID As String = "ID"
    ''' <summary>
    ''' Duns and Ticker have no As clause and take the type String from their literals. Their values
    ''' equal CommonFieldNames.DUNS and TICKER.
    ''' </summary>
    Public Const Duns = "DUNS"
    Public Const Ticker = "Ticker"
End Module
End Namespace
