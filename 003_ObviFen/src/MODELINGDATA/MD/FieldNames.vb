Namespace MODELINGDATA.MD
	Module FieldNames

		''' <summary>
		''' Shared by name with MARKETGUIDE.Individual, so an unqualified ID is ambiguous when both
		''' namespaces are imported.
		''' </summary>
		Public Const ID As String = "ID"
		Public Const CRID as String = "CRID"
		Public Const CDID as String = "CDID"

		'
		'  Modeling specific information
		'
		Public Const NCOAMovedInd as String = "NCOAMovedIndicator"
		''' <summary>
		''' MedianHouseHold, MedianHomeValue, BBADateofBirth and MemberLikelihood, like NCOAMovedInd
		''' above, read columns whose strings differ from their identifiers, so lookups by literal
		''' must use the string values.
		''' </summary>
		Public Const MedianHouseHold as String = "MedianHouseholdIncome"
		Public Const MedianHomeValue as String = "MedianValueOwnerOccUnit"
		''' <summary>
		''' BBAAge and BBAGender keep their identifiers as column strings, while the date of birth
		''' between them maps to BBABDate.
		''' </summary>
		Public Const BBAAge as String = "BBAAge"
		Public Const BBADateofBirth as String = "BBABDate"
		Public Const BBAGender as String = "BBAGender"
		Public Const PastGiverType as String = "PastGiverType"
		Public Const AnnuityLikelihood as String = "AnnuityLikelihood"
		Public Const BequestLikelihood as String = "BequestLikelihood"
		Public Const CRTLikelihood as String = "CRTLikelihood"
		Public Const MemberLikelihood as String = "MembershipLikelihood"
		Public Const MemberTGR as String = "MemberTGR"
		Public Const PatientResponse as String = "PatientResponse"

		''' <summary>
		''' PastGiverTypeText has no counterpart in the Source module.
		''' </summary>
		Public Const PastGiverTypeText as String = "PastGiverTypeText"

	End Module
End Namespace
