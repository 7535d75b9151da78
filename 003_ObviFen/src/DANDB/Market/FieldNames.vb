' Holds the field-name strings for one flat company row. It covers company identity, two address
' blocks, phone and a CEO block, then status and size attributes. Three numbered executive blocks
' and ten numbered owner name/percentage pairs follow, with CD-prefixed counterparts of four
' indicator fields at the end. The numbered groups are separate constants, not computed names, so
' code that walks them must list or build the strings itself. Built strings must follow exactly
' the "Executive{n}_FN" and "Owner{n}_name" patterns shown here.
Namespace DANDB.Market
	
	Module FieldNames
		Public Const ID As String = "ID"
		Public Const DUNS As String = "DUNS"
		Public Const Company_Name As String = "Company"
		Public Const Tradestyle As String = "Tradestyle"
		''' <summary>
		''' The first address block uses bare strings (Line1, City, State, Zip), while the second
		''' prefixes each with A2, e.g. A2_City is "A2City".
		''' </summary>
		Public Const A1_Line1 As String = "Line1"
		Public Const A1_City As String = "City"
		Public Const A1_State As String = "State"
		Public Const A1_Zip As String = "Zip"
		Public Const A2_Line1 As String = "A2Line1"
		Public Const A2_City As String = "A2City"
		Public Const A2_State As String = "A2State"
		Public Const A2_Zip As String = "A2Zip"
		Public Const Telephone_Number As String = "Phone"
		''' <summary>
		''' CEO name parts are "CEO_" plus the same FN, MN and LN abbreviations used elsewhere, e.g.
		''' CEO_first_name is "CEO_FN".
		''' </summary>
		Public Const CEO_first_name As String = "CEO_FN"
		Public Const CEO_middle_initial As String = "CEO_MN"
		Public Const CEO_last_name As String = "CEO_LN"
		Public Const CEO_suffix As String = "CEO_Suffix"
		Public Const CEO_prefix As String = "CEO_Prefix"
		Public Const CEO_DDM_Title As String = "CEO_DDM_Title"
		Public Const Status_Indicator As String = "Status_Indicator"
		Public Const Manufacturing_Indicator As String = "Manufacturing_Indicator"
		Public Const Line_of_Business_Description As String = "Line_of_Business_Description"
		Public Const SIC_Code As String = "SIC_Code"
		Public Const Sales_Volume As String = "Sales_Volume"
		Public Const Employees_Total As String = "Employees_Total"
		Public Const Employees_Here As String = "Employees_Here"
		Public Const Year_Started As String = "Year_Started"
		Public Const Legal_Status As String = "Legal_Status"
		Public Const PublicPrivate As String = "PublicPrivate"
		''' <summary>
		''' Each executive block has seven strings in one fixed order. For n = 2, Executive2_MRC is
		''' "Executive2_MRC" but Executive2_FirstName is "Executive2_FN", so name and value differ
		''' only for the three name parts.
		''' </summary>
		Public Const Executive1_FirstName As String = "Executive1_FN"
		Public Const Executive1_MiddleInitial As String = "Executive1_MN"
		Public Const Executive1_LastName As String = "Executive1_LN"
		Public Const Executive1_Suffix As String = "Executive1_Suffix"
		Public Const Executive1_Prefix As String = "Executive1_Prefix"
		Public Const Executive1_Title As String = "Executive1_Title"
		Public Const Executive1_MRC As String = "Executive1_MRC"
		Public Const Executive2_FirstName As String = "Executive2_FN"
		Public Const Executive2_MiddleInitial As String = "Executive2_MN"
		Public Const Executive2_LastName As String = "Executive2_LN"
		Public Const Executive2_Suffix As String = "Executive2_Suffix"
		Public Const Executive2_Prefix As String = "Executive2_Prefix"
		Public Const Executive2_Title As String = "Executive2_Title"
		Public Const Executive2_MRC As String = "Executive2_MRC"
		Public Const Executive3_FirstName As String = "Executive3_FN"
		Public Const Executive3_MiddleInitial As String = "Executive3_MN"
		Public Const Executive3_LastName As String = "Executive3_LN"
		Public Const Executive3_Suffix As String = "Executive3_Suffix"
		Public Const Executive3_Prefix As String = "Executive3_Prefix"
		Public Const Executive3_Title As String = "Executive3_Title"
		Public Const Executive3_MRC As String = "Executive3_MRC"
		''' <summary>
		''' Owners run from 1 to 10 with lower-case "_name" and "_percentage" suffixes, unlike the
		''' capitalised suffixes of the executive blocks.
		''' </summary>
		Public Const Owner1_name As String = "Owner1_name"
		Public Const Owner1_percentage As String = "Owner1_percentage"
		Public Const Owner2_name As String = "Owner2_name"
		Public Const Owner2_percentage As String = "Owner2_percentage"
		Public Const Owner3_name As String = "Owner3_name"
		Public Const Owner3_percentage As String = "Owner3_percentage"
		Public Const Owner4_name As String = "Owner4_name"
		Public Const Owner4_percentage As String = "Owner4_percentage"
		Public Const Owner5_name As String = "Owner5_name"
		Public Const Owner5_percentage As String = "Owner5_percentage"
		Public Const Owner6_name As String = "Owner6_name"
		Public Const Owner6_percentage As String = "Owner6_percentage"
		Public Const Owner7_name As String = "Owner7_name"
		Public Const Owner7_percentage As String = "Owner7_percentage"
		Public Const Owner8_name As String = "Owner8_name"
		Public Const Owner8_percentage As String = "Owner8_percentage"
		Public Const Owner9_name As String = "Owner9_name"
		Public Const Owner9_percentage As String = "Owner9_percentage"
		Public Const Owner10_name As String = "Owner10_name"
		Public Const Owner10_percentage As String = "Owner10_percentage"
		''' <summary>
		''' Only Z5 and A2Z5 zip-part strings exist here; there is no Z4 counterpart like the one
		''' DANDB.Executive has.
		''' </summary>
		Public Const A1_Zip5 As String = "Z5"
		Public Const A2_Zip5 As String = "A2Z5"
		''' <summary>
		''' DB_SICCode ("DB_SICCode") and SIC_Code ("SIC_Code") are distinct strings and are not
		''' interchangeable.
		''' </summary>
		Public Const DB_SICCode As String = "DB_SICCode"
		''' <summary>
		''' The CD-prefixed values join "CD" straight onto the base string with no underscore, e.g.
		''' CD_Legal_Status is "CDLegal_Status".
		''' </summary>
		Public Const CD_Status_Indicator As String = "CDStatus_Indicator"
		Public Const CD_Manufacturing_Indicator As String = "CDManufacturing_Indicator"
		Public Const CD_Legal_Status As String = "CDLegal_Status"
		Public Const CD_PublicPrivate As String = "CDPublicPrivate"
	End Module
End Namespace
