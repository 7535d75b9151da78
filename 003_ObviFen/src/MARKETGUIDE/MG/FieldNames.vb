Namespace MARKETGUIDE.MG
    ''' <summary>
    ''' Same link and tracking columns as the other source link modules. Only the source key, MGID
    ''' here, differs.
    ''' </summary>
    Friend Module FieldNames
        ''' <summary>
        ''' Each constant holds a column name as a string, so callers name a column through the
        ''' constant instead of repeating the literal; changing a string here changes the column
        ''' every caller uses.
        ''' </summary>
        Public Const ID As String = "ID"
        Public Const CRID As String = "CRID"
        Public Const CDID As String = "CDID"
        Public Const MGID As String = "MGID"
        Public Const Revision As String = "Revision"
        Public Const OriginalID As String = "OriginalID"
        Public Const NewRow As String = "NewRow"
        Public Const LastChangedOn As String = "LastChangedOn"
        Public Const AddedOn As String = "AddedOn"
        ''' <summary>
        ''' The four valuation constants use lowercase column strings, three with a leading c and
        ''' ValuationConfirmed as plain confirmed, so a search for the column text will not turn up
        ''' their constant names.
        ''' </summary>
        Public Const ValuationDate As String = "cdate"
        Public Const ValuationValue As String = "cvalue"
        Public Const ValuationNotes As String = "cNotes"
        Public Const ValuationConfirmed As String = "confirmed"
        Public Const FullHash As String = "FullHash"
        Public Const PartialHash As String = "PartialHash"
        Public Const MC As String = "MC"
        Public Const BB_FullName As String = "BB_FullName"
        ''' <summary>
        ''' This uses the same column string as OrgName in the foundation module. A constant's name
        ''' does not predict its string.
        ''' </summary>
        Public Const CompanyName As String = "Company"
        Public Const LongTitle As String = "LongTitle"
        ''' <summary>
        ''' TickerSymbol maps to the shorter column Ticker, unlike most constants here, whose string
        ''' equals the constant's own name.
        ''' </summary>
        Public Const TickerSymbol As String = "Ticker"
        Public Const Age As String = "Age"
        Public Const Biography As String = "Biography"
        Public Const Officer_DirectorFlag As String = "Officer_DirectorFlag"
        ''' <summary>
        ''' OFFSTARTY and DIRSTARTY, like the compensation and option columns below, use a string
        ''' identical to the constant's name, so searching for either form finds both.
        ''' </summary>
        Public Const OFFSTARTY As String = "OFFSTARTY"
        Public Const DIRSTARTY As String = "DIRSTARTY"
        Public Const LatestCompensationYear As String = "LatestCompensationYear"
        Public Const LatestFiscalYearSalary As String = "LatestFiscalYearSalary"
        Public Const LatestFiscalYearBonus As String = "LatestFiscalYearBonus"
        Public Const LatestFiscalYearOtherShortTermCompensation As String = "LatestFiscalYearOtherShortTermCompensation"
        Public Const ValueOfOptionsExercised As String = "ValueOfOptionsExercised"
        Public Const ValueOfOptionsUnexercised_Exercisable As String = "ValueOfOptionsUnexercised_Exercisable"
        Public Const ValueOfOptionsUnexercised_Unexercisable As String = "ValueOfOptionsUnexercised_Unexercisable"
        Public Const LatestFiscalYearOtherLongTermCompensation As String = "LatestFiscalYearOtherLongTermCompensation"
    End Module
End Namespace
