' Holds the field-name strings for individual rows keyed by EIN, with name, title, salary, a
' BB_Source string and two DN-prefixed fields.
Namespace GUIDESTAR.Individual

	Module FieldNames
		Public Const ID As String = "ID"
		Public Const EIN As String = "EIN"
		Public Const FullName As String = "FullName"
		Public Const Title As String = "Title"
		Public Const Salary As String = "Salary"
		Public Const BB_Source As String = "BB_Source"
		Public Const DN_Organization as String = "DN_Organization"
		Public Const DN_ZIP5 as String = "DN_Zip5"

	End Module

End Namespace
