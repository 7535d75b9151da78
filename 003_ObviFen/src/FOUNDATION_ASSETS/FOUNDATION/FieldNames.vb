' Holds the field-name strings for foundation rows: ruling and year-ending fields, EIN, name,
' address, phone, assets, a code and a description.
Namespace FOUNDATION_ASSETS.FOUNDATION
	
	Module FieldNames
	      Public Const ID As String = "ID"
	      Public Const RulingYear As String = "Ruling_Year"
	      Public Const YearEnding As String = "Year_Ending"
	      Public Const EIN As String = "EIN"
	      Public Const OrgName As String = "Company"
	      Public Const Address As String = "Line1"
	      Public Const City As String = "City"
	      Public Const State As String = "State"
	      ''' <summary>
	      ''' Zip holds "Z5" while BB_Zip holds "Zip", so the constant named Zip does not give the
	      ''' string "Zip".
	      ''' </summary>
	      Public Const Zip As String = "Z5"
	      Public Const Zip_4 As String = "Z4"
	      Public Const Telephone As String = "Phone"
	      Public Const TotalAssets As String = "TotalAssets_FMV"
	      Public Const NTeeCode As String = "NTee_Code"
	      Public Const Description As String = "Description"
		  Public Const BB_Zip As String = "Zip"	
	End Module
End Namespace
