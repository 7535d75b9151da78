' Holds the field-name strings for a client source row. It covers request and record IDs,
' individual name parts and birth date, a primary address, and an employer name and address. Gift
' history amounts and dates and modeling scores complete the row. Values are short and often
' differ from the constant names, so the string, not the name, is what to search for.
Namespace MODELINGDATA.Source
	Module FieldNames

		Public Const ID as String             = "ID"
		''' <summary>
		''' ClientRequestId holds "CRID" and ClientRecordId holds "CID": two different strings that
		''' are easy to confuse.
		''' </summary>
		Public Const ClientRequestId as String ="CRID"
		Public Const BBA_ID as String         = "BBAID"
		Public Const BBA_INSTCODE as String   = "INSTCODE"
		Public Const ClientRecordId as String = "CID"

		'
		'  Individual demographic information
		'
		Public Const Prefix as String   = "Prefix"
		''' <summary>
		''' Name parts reuse the FN, MN and LN abbreviations of the other modules.
		''' </summary>
		Public Const FirstName as String  = "FN"
		Public Const MiddleName as String  = "MN"
		Public Const LastName as String  = "LN"
		Public Const Suffix as String   = "Suffix"
		Public Const Phone as String  = "Phone"
		Public Const DateOfBirth as String  = "DOB"

		'
		' Primary address
		'
		Public Const AddressLine1 as String    = "Line1"
		Public Const AddressLine2 as String    = "Line2"
		Public Const City as String    = "City"
		Public Const State as String    = "State"
		Public Const Zip as String    = "Zip"

		'
		'  Employer Information
		'
		Public Const CompanyName as String = "Company"
		
		'
		' Employer address
		'
		Public Const B_AddressLine1 as String    = "A2Line1"
		''' <summary>
		''' The employer address, starting with B_AddressLine1 above, prefixes each string with A2
		''' as DANDB.Market does, and has a third line, A2Line3, which the primary address lacks.
		''' </summary>
		Public Const B_AddressLine2 as String    = "A2Line2"
		Public Const B_AddressLine3 as String    = "A2Line3"
		Public Const B_City as String    = "A2City"
		Public Const B_State as String    = "A2State"
		Public Const B_Zip as String    = "A2Zip"

		'
		'  Gift information
		'
		Public Const FirstGiftAmount as String     = "FirstGiftAmount"
		''' <summary>
		''' Starting with FirstGiftAmount above, gift fields come in amount/date pairs for the
		''' first, latest and largest gift, followed by a total amount and a total count.
		''' </summary>
		Public Const FirstGiftDate as String     = "FirstGiftDate"
		Public Const LatestGiftAmount as String     = "LatestGiftAmount"
		Public Const LatestGiftDate as String     = "LatestGiftDate"
		Public Const LargestGiftAmount as String     = "LargestGiftAmount"
		Public Const LargestGiftDate as String     = "LargestGiftDate"
		Public Const TotalAmountGiven as String     = "TotalAmountGiven"
		Public Const TotalNumberOfGifts as String     = "TotalNumberOfGifts"


		'
		'  Modeling specific information
		'
		Public Const AnnualGiftLikelihood as String = "AnnualGiftLikelihood"
		''' <summary>
		''' The first four modeling strings repeat those in MODELINGDATA.CLIENTDATAMODELXREF
		''' exactly; from NCOAMovedIndicator on, each value equals its constant name.
		''' </summary>
		Public Const MajorGiftLikelihood as String = "MajorGiftLikelihood"
		Public Const TargetGiftRange as String = "TargetGiftRange"
		Public Const PlannedGiftLikelihood as String = "PlannedGiftLikelihood"
		Public Const NCOAMovedIndicator as String = "NCOAMovedIndicator"
		Public Const MedianHouseholdIncome as String = "MedianHouseholdIncome"
		Public Const MedianValueOwnerOccUnit as String = "MedianValueOwnerOccUnit"
		Public Const BBAAge as String = "BBAAge"
		Public Const BBABDate as String = "BBABDate"
		Public Const BBAGender as String = "BBAGender"
		Public Const PastGiverType as String = "PastGiverType"
		Public Const AnnuityLikelihood as String = "AnnuityLikelihood"
		Public Const BequestLikelihood as String = "BequestLikelihood"
		Public Const CRTLikelihood as String = "CRTLikelihood"
		Public Const MembershipLikelihood as String = "MembershipLikelihood"
		Public Const MemberTGR as String = "MemberTGR"
		Public Const PatientResponse as String = "PatientResponse"

	End Module
End Namespace
