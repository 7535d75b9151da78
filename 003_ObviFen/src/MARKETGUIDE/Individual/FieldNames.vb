Namespace MARKETGUIDE.Individual

	''' <summary>
	''' Column names for public-company officer records.
	''' </summary>
	Module FieldNames

		''' <summary>
		''' ID is also declared in the MODELINGDATA.MD FieldNames module, and module members are
		''' reachable without the module name, so code that imports both namespaces must qualify ID
		''' to avoid an ambiguous reference.
		''' </summary>
		Public Const ID as String = "ID"

    	''' <summary>
    	''' Each constant's value is the column name itself, and identifier and string match exactly
    	''' except for CompanyName, TickerSymbol, Cusip and the three name parts, so searching data
    	''' for an identifier can miss those columns.
    	''' </summary>
    	Public Const MarketGuideReportNumber as String = "MarketGuideReportNumber" 
    	Public Const ReservedForFutureUse as String = "ReservedForFutureUse" 
    	''' <summary>
    	''' CompanyName and TickerSymbol read the shorter columns Company and Ticker, not strings
    	''' equal to their identifiers.
    	''' </summary>
    	Public Const CompanyName as String = "Company" 
    	Public Const TickerSymbol as String = "Ticker" 
    	''' <summary>
    	''' The column string is upper case CUSIP while the identifier is mixed case, so
    	''' case-sensitive comparisons must use the constant's value.
    	''' </summary>
    	Public Const Cusip as String = "CUSIP" 
    	''' <summary>
    	''' The underscore is part of the column string as well as the identifier.
    	''' </summary>
    	Public Const MarketGuideOfficer_DirectorID as String = "MarketGuideOfficer_DirectorID" 
    	Public Const Officer_DirectorFlag as String = "Officer_DirectorFlag" 
    	''' <summary>
    	''' The three name parts map to the abbreviated columns LN, FN and MN, so code must
    	''' reference the constants rather than writing the identifiers as literals.
    	''' </summary>
    	Public Const LastName as String = "LN" 
    	Public Const FirstName as String = "FN" 
    	Public Const MiddleName as String = "MN" 
    	Public Const Age as String = "Age" 
    	''' <summary>
    	''' Officer start is held both as separate year, month and day columns and as the combined
    	''' OfficerStartDate. Director, graduation and title dates follow the same four-column
    	''' pattern.
    	''' </summary>
    	Public Const OFFSTARTY as String = "OFFSTARTY" 
    	Public Const OFFSTARTM as String = "OFFSTARTM" 
    	Public Const OFFSTARTD as String = "OFFSTARTD" 
    	''' <summary>
    	''' The parts and the combined column are separate names, so code that sets the officer
    	''' start date must choose which form, or both, it writes.
    	''' </summary>
    	Public Const OfficerStartDate as String = "OfficerStartDate" 
    	Public Const DIRSTARTY as String = "DIRSTARTY" 
    	Public Const DIRSTARTM as String = "DIRSTARTM" 
    	Public Const DIRSTARTD as String = "DIRSTARTD" 
    	Public Const DirectorStartDate as String = "DirectorStartDate" 
    	Public Const Biography as String = "Biography" 
    	''' <summary>
    	''' Education has four slots, each with college, degree, major and a date in the same
    	''' four-column form.
    	''' </summary>
    	Public Const College1 as String = "College1" 
    	Public Const Degree1 as String = "Degree1" 
    	Public Const Major1 as String = "Major1" 
    	''' <summary>
    	''' Graduation parts spell out YEAR, MONTH and DAY, whereas officer, director and title
    	''' parts end in a single Y, M or D, so the two groups do not share one naming pattern.
    	''' </summary>
    	Public Const GRADYEAR1 as String = "GRADYEAR1" 
    	Public Const GRADMONTH1 as String = "GRADMONTH1" 
    	Public Const GRADDAY1 as String = "GRADDAY1" 
    	Public Const GraduationDate1 as String = "GraduationDate1" 
    	''' <summary>
    	''' Slots 2 to 4 repeat slot 1 exactly, differing only in the trailing digit of every name.
    	''' </summary>
    	Public Const College2 as String = "College2" 
    	Public Const Degree2 as String = "Degree2" 
    	Public Const Major2 as String = "Major2" 
    	Public Const GRADYEAR2 as String = "GRADYEAR2" 
    	Public Const GRADMONTH2 as String = "GRADMONTH2" 
    	Public Const GRADDAY2 as String = "GRADDAY2" 
    	Public Const GraduationDate2 as String = "GraduationDate2" 
    	Public Const College3 as String = "College3" 
    	Public Const Degree3 as String = "Degree3" 
    	Public Const Major3 as String = "Major3" 
    	Public Const GRADYEAR3 as String = "GRADYEAR3" 
    	Public Const GRADMONTH3 as String = "GRADMONTH3" 
    	Public Const GRADDAY3 as String = "GRADDAY3" 
    	Public Const GraduationDate3 as String = "GraduationDate3" 
    	Public Const College4 as String = "College4" 
    	Public Const Degree4 as String = "Degree4" 
    	Public Const Major4 as String = "Major4" 
    	Public Const GRADYEAR4 as String = "GRADYEAR4" 
    	Public Const GRADMONTH4 as String = "GRADMONTH4" 
    	Public Const GRADDAY4 as String = "GRADDAY4" 
    	Public Const GraduationDate4 as String = "GraduationDate4" 
    	''' <summary>
    	''' Title start uses the same Y, M, D plus combined-date layout as the officer and director
    	''' starts.
    	''' </summary>
    	Public Const TITLESTARTY as String = "TITLESTARTY" 
    	Public Const TITLESTARTM as String = "TITLESTARTM" 
    	Public Const TITLESTARTD as String = "TITLESTARTD" 
    	Public Const TitleStartDate as String = "TitleStartDate" 
    	Public Const LongTitle as String = "LongTitle" 
    	''' <summary>
    	''' TitleID slots run 1 to 4.
    	''' </summary>
    	Public Const TitleID1 as String = "TitleID1" 
    	Public Const TitleID2 as String = "TitleID2" 
    	Public Const TitleID3 as String = "TitleID3" 
    	Public Const TitleID4 as String = "TitleID4" 
    	''' <summary>
    	''' Compensation has both this fiscal date column and a separate LatestCompensationYear
    	''' column at the end of the list.
    	''' </summary>
    	Public Const LatestCompensationFiscalDate as String = "LatestCompensationFiscalDate" 
    	Public Const CurrencyOfCompensation as String = "CurrencyOfCompensation" 
    	Public Const LatestFiscalYearSalary as String = "LatestFiscalYearSalary" 
    	Public Const LatestFiscalYearBonus as String = "LatestFiscalYearBonus" 
    	Public Const LatestFiscalYearOtherShortTermCompensation as String = "LatestFiscalYearOtherShortTermCompensation" 
    	Public Const LatestFiscalYearTotalShortTermCompensation as String = "LatestFiscalYearTotalShortTermCompensation" 
    	Public Const LatestFiscalYearLongTermIncentivePayout as String = "LatestFiscalYearLongTermIncentivePayout" 
    	Public Const LatestFiscalYearOtherLongTermCompensation as String = "LatestFiscalYearOtherLongTermCompensation" 
    	Public Const LatestFiscalYearTotalCompensation as String = "LatestFiscalYearTotalCompensation" 
    	Public Const NumberOfOptionsExercised as String = "NumberOfOptionsExercised" 
    	Public Const ValueOfOptionsExercised as String = "ValueOfOptionsExercised" 
    	''' <summary>
    	''' Unexercised options come in two pairs, exercisable and unexercisable, each with a count
    	''' column and a value column.
    	''' </summary>
    	Public Const NumberOfOptionsUnexercised_Exercisable as String = "NumberOfOptionsUnexercised_Exercisable" 
    	Public Const ValueOfOptionsUnexercised_Exercisable as String = "ValueOfOptionsUnexercised_Exercisable" 
    	Public Const NumberOfOptionsUnexercised_Unexercisable as String = "NumberOfOptionsUnexercised_Unexercisable" 
    	Public Const ValueOfOptionsUnexercised_Unexercisable as String = "ValueOfOptionsUnexercised_Unexercisable" 
    	Public Const LatestFiscalYearDocumentSubmissionType as String = "LatestFiscalYearDocumentSubmissionType" 
    	Public Const LatestFiscalYearDocumentSubmissionDate as String = "LatestFiscalYearDocumentSubmissionDate" 
    	Public Const LatestCompensationYear as String = "LatestCompensationYear" 

		''' <summary>
		''' BB_FullName keeps the BB_ prefix in its string here. In the foundation employee module,
		''' the same constant name maps to "FullName".
		''' </summary>
		Public Const BB_FullName as String = "BB_FullName" 

	End Module
End Namespace
