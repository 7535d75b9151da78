' Defines column-name constants for six tables: Security, Filer, Filing, Holdings, VI and
' VI_Trans. Several column strings recur across them: CUSIP in Security, Filing, Holdings and VI;
' SecurityID in Security, Filing and Holdings; FilerID in Filer, Filing, Holdings and VI; and
' HoldingsID in Filing and VI_Trans. VI repeats most of the Holdings position columns and adds the
' tracking, valuation and hash columns, while VI_Trans repeats the transaction columns of Filing.
' The file holds only constants, so there is no state or call order, and a changed string takes
' effect wherever the constant is used after a rebuild.
Namespace THOMSON.Security
    Friend Module FieldNames
        Public Const ID As String = "ID"
        Public Const CUSIP As String = "CUSIP"
        Public Const IssuerName As String = "IssuerName"
        Public Const Ticker As String = "Ticker"
        ''' <summary>
        ''' BB_Company stores the shorter string BB_CO, whereas the other BB_ constants
        ''' (BB_TransValue, BB_Price, BB_OwnedValue) store their own names.
        ''' </summary>
        Public Const BB_Company As String = "BB_CO"
        Public Const SecurityID As String = "SecurityID"
        Public Const CompanyNo As String = "CompanyNo"
        Public Const SectorCode As String = "SectorCode"
        Public Const IndustryCode As String = "IndustryCode"
        Public Const UpdateDt As String = "UpdateDt"
    End Module
End Namespace

Namespace THOMSON.Filer
    Friend Module FieldNames
        Public Const ID As String = "ID"
        Public Const FilerID As String = "FilerID"
        Public Const FullName As String = "FullName"
        ''' <summary>
        ''' The Filer address constants carry an A1_ prefix in the name but not in the string:
        ''' A1_Line1 is Line1, A1_City is City, A1_Zip is Zip and A1_Zip4 is Z4.
        ''' </summary>
        Public Const A1_Line1 As String = "Line1"
        Public Const A1_Line2 As String = "Line2"
        Public Const A1_City As String = "City"
        Public Const A1_State As String = "State"
        Public Const Country As String = "Country"
        Public Const A1_Zip As String = "Zip"
        Public Const A1_Zip4 As String = "Z4"
        Public Const Phone As String = "Phone"
        Public Const [Type] As String = "Type"
        Public Const EffectiveDt As String = "EffectiveDt"
    End Module
End Namespace

Namespace THOMSON.Filing
    Friend Module FieldNames
        Public Const ID As String = "ID"
        Public Const DCN As String = "DCN"
        Public Const CUSIP As String = "CUSIP"
        Public Const SecurityID As String = "SecurityID"
        Public Const FilerID As String = "FilerID"
        Public Const Sequence As String = "Sequence"
        Public Const Relationship As String = "Relationship"
        Public Const TransDate As String = "TransDate"
        Public Const TransAmount As String = "TransAmount"
        Public Const TransType As String = "TransType"
        Public Const AmountOwned As String = "AmountOwned"
        Public Const OwnedType As String = "OwnedType"
        ''' <summary>
        ''' Description maps to TransDesc here and in VI_Trans, unlike the Description constants of
        ''' other modules, which hold Description.
        ''' </summary>
        Public Const Description As String = "TransDesc"
        Public Const TransValue As String = "TransValue"
        Public Const FormType As String = "FormType"
        Public Const Ticker As String = "Ticker"
        Public Const IssuerName As String = "IssuerName"
        Public Const ADFlag As String = "ADFlag"
        Public Const BB_TransValue As String = "BB_TransValue"
        Public Const BB_Price As String = "BB_Price"
        Public Const BB_OwnedValue As String = "BB_OwnedValue"
        Public Const HoldingsID As String = "HoldingsID"
        Public Const FileDt As String = "FileDt"
    End Module
End Namespace

Namespace THOMSON.Holdings
    Friend Module FieldNames
        Public Const ID As String = "ID"
        Public Const CUSIP As String = "CUSIP"
        Public Const SecurityID As String = "SecurityID"
        Public Const FilerID As String = "FilerID"
        Public Const Relationship As String = "Relationship"
        Public Const IssuerName As String = "IssuerName"
        Public Const Ticker As String = "Ticker"
        ''' <summary>
        ''' Holdings splits each position measure into a Direct and an InDirect column (report date,
        ''' amount owned, price, value and updated value), with each name equal to its string.
        ''' </summary>
        Public Const ReportDateDirect As String = "ReportDateDirect"
        Public Const ReportDateInDirect As String = "ReportDateInDirect"
        Public Const AmountOwnedDirect As String = "AmountOwnedDirect"
        Public Const AmountOwnedInDirect As String = "AmountOwnedInDirect"
        Public Const PriceDirect As String = "PriceDirect"
        Public Const PriceInDirect As String = "PriceInDirect"
        Public Const ValueDirect As String = "ValueDirect"
        Public Const ValueInDirect As String = "ValueInDirect"
        ''' <summary>
        ''' The compensation columns CompensationEffectiveDt, Salary, CashBonus, OtherCompensation
        ''' and AllOtherCompensation appear only in Holdings; VI copies the position columns but
        ''' none of these.
        ''' </summary>
        Public Const CompensationEffectiveDt As String = "CompensationEffectiveDt"
        Public Const Salary As String = "Salary"
        Public Const CashBonus As String = "CashBonus"
        Public Const OtherCompensation As String = "OtherCompensation"
        Public Const AllOtherCompensation As String = "AllOtherCompensation"
        Public Const UpdatedValueDirect As String = "UpdatedValueDirect"
        Public Const UpdatedValueInDirect As String = "UpdatedValueInDirect"
        Public Const UpdatedDate As String = "UpdatedDate"
        Public Const UpdatedPrice As String = "UpdatedPrice"
        Public Const FileDt As String = "FileDt"
        Public Const Active As String = "Active"
    End Module
End Namespace

Namespace THOMSON.VI
    ''' <summary>
    ''' VI pairs the identity, tracking, MC, valuation and hash columns with the Holdings position
    ''' columns under the same strings, adds FullName, and omits Holdings' SecurityID, FileDt and
    ''' compensation columns.
    ''' </summary>
    Friend Module FieldNames
        Public Const ID As String = "ID"
        Public Const CRID As String = "CRID"
        Public Const CDID As String = "CDID"
        Public Const VIID As String = "VIID"
        Public Const Revision As String = "Revision"
        Public Const OriginalID As String = "OriginalID"
        Public Const NewRow As String = "NewRow"
        Public Const LastChangedOn As String = "LastChangedOn"
        Public Const AddedOn As String = "AddedOn"
        Public Const MC As String = "MC"
        Public Const ValuationDate As String = "cdate"
        Public Const ValuationValue As String = "cvalue"
        Public Const ValuationNotes As String = "cNotes"
        Public Const ValuationConfirmed As String = "confirmed"
        Public Const FullHash As String = "FullHash"
        Public Const PartialHash As String = "PartialHash"
        Public Const FullName As String = "FullName"
        Public Const CUSIP As String = "CUSIP"
        Public Const FilerID As String = "FilerID"
        Public Const Relationship As String = "Relationship"
        Public Const IssuerName As String = "IssuerName"
        Public Const Ticker As String = "Ticker"
        Public Const ReportDateDirect As String = "ReportDateDirect"
        Public Const ReportDateInDirect As String = "ReportDateInDirect"
        Public Const AmountOwnedDirect As String = "AmountOwnedDirect"
        Public Const AmountOwnedInDirect As String = "AmountOwnedInDirect"
        Public Const PriceDirect As String = "PriceDirect"
        Public Const PriceInDirect As String = "PriceInDirect"
        Public Const ValueDirect As String = "ValueDirect"
        Public Const ValueInDirect As String = "ValueInDirect"
        Public Const UpdatedValueDirect As String = "UpdatedValueDirect"
        Public Const UpdatedValueInDirect As String = "UpdatedValueInDirect"
        Public Const UpdatedDate As String = "UpdatedDate"
        Public Const UpdatedPrice As String = "UpdatedPrice"
        Public Const Active As String = "Active"
    End Module
End Namespace

Namespace THOMSON.VI_Trans
    ''' <summary>
    ''' VI_Trans shares the TransDesc, TransValue, BB_TransValue, BB_Price and TransType strings
    ''' with Filing and adds Amount, AmountType, DateFrom and DateTo.
    ''' </summary>
    Friend Module FieldNames
        Public Const ID As String = "ID"
        Public Const CRID As String = "CRID"
        Public Const CDID As String = "CDID"
        Public Const HoldingsID As String = "HoldingsID"
        Public Const Amount As String = "Amount"
        Public Const DateFrom As String = "DateFrom"
        Public Const DateTo As String = "DateTo"
        Public Const BB_Price As String = "BB_Price"
        Public Const AmountType As String = "AmountType"
        Public Const Description As String = "TransDesc"
        Public Const TransValue As String = "TransValue"
        Public Const BB_TransValue As String = "BB_TransValue"
        Public Const TransType As String = "TransType"
    End Module
End Namespace
