' Holds the field-name strings for organization rows: EIN, name, ruling year, a two-line address,
' phone, revenue and three BB-prefixed fields.
Namespace GUIDESTAR.Organization
	
	Module Fieldnames
		Public Const ID As String = "ID"
		Public Const EIN As String = "EIN"
		Public Const Organization As String = "Organization"
		Public Const RulingYear As String = "RulingYear"
		Public Const A1_Line1 As String = "Line1"
		Public Const A1_Line2 As String = "Line2"
		Public Const A1_City As String = "City"
		Public Const A1_State As String = "State"
		Public Const A1_Zip As String = "Zip"
		Public Const Phone As String = "Phone"
		Public Const Revenue As String = "Revenue"
		''' <summary>
		''' The BB-prefixed values keep the prefix inside the string, e.g. BB_Expenses is
		''' "BB_Expenses".
		''' </summary>
		Public Const BB_Contributions As String = "BB_Contributions"
		Public Const BB_Expenses As String = "BB_Expenses"
		Public Const BB_NetAssets As String = "BB_NetAssets"
	End Module

End Namespace
