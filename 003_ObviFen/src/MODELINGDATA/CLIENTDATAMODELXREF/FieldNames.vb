' Holds the field-name strings for cross-reference rows: ID, CDID, BBAID, an INSTCODE string and
' four modeling fields.
Namespace MODELINGDATA.CLIENTDATAMODELXREF
	Module FieldNames

		Public Const ID as String             = "ID"
		Public Const CDID as String          =  "CDID"

		''' <summary>
		''' BBA_INSTCODE maps to plain "INSTCODE" and BBA_ID to "BBAID", the same values
		''' MODELINGDATA.Source uses.
		''' </summary>
		Public Const BBA_INSTCODE as String   = "INSTCODE"
		Public Const BBA_ID as String         = "BBAID"

		'
		'  Modeling specific information
		'
		Public Const AnnualGiftLikelihood as String = "AnnualGiftLikelihood"
		Public Const MajorGiftLikelihood as String = "MajorGiftLikelihood"
		Public Const TargetGiftRange as String = "TargetGiftRange"
		Public Const PlannedGiftLikelihood as String = "PlannedGiftLikelihood"
	End Module
End Namespace
