' Holds the field-name strings for employee rows keyed by EIN, with name parts, location and pay.
Namespace FOUNDATION_ASSETS.Employee
	
	Module FieldNames
	      Public Const ID As String = "ID"
	      Public Const EIN As String = "EIN"
	      Public Const Title As String = "Title"
	      Public Const Prefix As String = "Prefix"
	      Public Const FirstName As String = "FN"
	      Public Const MiddleName As String = "MN"
	      Public Const LastName As String = "LN"
	      Public Const Suffix1 As String = "Suffix1"
	      Public Const Suffix2 As String = "Suffix2"
	      Public Const City As String = "City"
	      Public Const State As String = "State"
	      Public Const Zip As String = "Zip"
	      ''' <summary>
	      ''' Salary maps to "Comp" and BB_FullName to plain "FullName", so neither string matches
	      ''' its constant name.
	      ''' </summary>
	      Public Const Salary As String = "Comp"
	      Public Const BB_FullName as String = "FullName"
	End Module
End Namespace
