' Holds the field-name strings for executive rows: name parts, title, year of birth, codes, an
' address with split zip parts, and sequence and score fields.
Namespace DANDB.Executive
	
	Module Fieldnames
		Public Const ID As String = "ID"
		Public Const Duns As String = "DUNS"
		Public Const FullName As String = "FullName"
		Public Const Prefix As String = "Prefix"
		''' <summary>
		''' Several values are abbreviations of their names, e.g. FirstName is "FN" and YearofBirth
		''' is "YOB", so the string cannot be read off the constant name.
		''' </summary>
		Public Const FirstName As String = "FN"
		Public Const MiddleInitial As String = "MN"
		Public Const LastName As String = "LN"
		Public Const Suffix As String = "Suffix"
		Public Const Title As String = "Title"
		Public Const YearofBirth As String = "YOB"
		Public Const ManagementResponsibilityCode As String = "MRC"
		Public Const CEOIndicator as String = "CEOIndicator"
		Public Const A1_Line1 As String = "Line1"
		Public Const A1_City As String = "City"
		Public Const A1_State As String = "State"
		Public Const A1_Zip As String = "Zip"
		Public Const A1_Zip5 As String = "Z5"
		Public Const A1_Zip4 As String = "Z4"
		Public Const DDMSequence As String = "DDM"
		Public Const ConfidenceScore As String = "Score"
		Public Const CD_ManagementResponsibilityCode As String = "CDMRC"
	End Module
End Namespace
