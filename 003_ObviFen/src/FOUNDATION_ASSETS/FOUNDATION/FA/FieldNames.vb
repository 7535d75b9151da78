' Names the column strings of the FA record: the identity columns, the change-tracking, valuation,
' hash and MC groups that the EX, VI and WM modules also define with the same strings, and the
' Foundation fields. It holds only constants, with no state or call order.
Namespace FOUNDATION_ASSETS.FOUNDATION.FA
    Friend Module FieldNames
        Public Const ID As String = "ID"
        Public Const CRID As String = "CRID"
        Public Const CDID As String = "CDID"
        Public Const FAID As String = "FAID"
#Region "Change Tracking (IT) related columns"
        Public Const Revision As String = "Revision"
        Public Const OriginalID As String = "OriginalID"
        Public Const NewRow As String = "NewRow"
        Public Const LastChangedOn As String = "LastChangedOn"
        Public Const AddedOn As String = "AddedOn"
#End Region
#Region "Valuation columns"
        Public Const ValuationDate As String = "cdate"
        Public Const ValuationValue As String = "cvalue"
        Public Const ValuationNotes As String = "cNotes"
        Public Const ValuationConfirmed As String = "confirmed"
#End Region
#Region "Valuation Fingerprint related columns"
        Public Const FullHash As String = "FullHash"
        Public Const PartialHash As String = "PartialHash"
#End Region
#Region "Valuation Validation related columns (MC)"
        Public Const MC As String = "MC"
#End Region
#Region "Fields from module Foundation"
        ''' <summary>
        ''' The Ruling_Year and Year_Ending strings keep underscores that the constant names drop.
        ''' </summary>
        Public Const RulingYear As String = "Ruling_Year"
        Public Const YearEnding As String = "Year_Ending"
        Public Const EIN As String = "EIN"
        ''' <summary>
        ''' OrgName, Address1 and Compensation store different strings (Company, Line1, Comp), so a
        ''' literal spelled like one of these constant names would not match its column.
        ''' </summary>
        Public Const OrgName As String = "Company"
        Public Const Address1 As String = "Line1"
        Public Const City As String = "City"
        Public Const State As String = "State"
        Public Const Zip As String = "Zip"
        Public Const Phone As String = "Phone"
        Public Const Description As String = "Description"
        Public Const FullName As String = "FullName"
        Public Const Title As String = "Title"
        Public Const Compensation As String = "Comp"
        Public Const TotalAssets_FMV As String = "TotalAssets_FMV"
#End Region
    End Module
End Namespace
