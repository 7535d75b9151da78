' Holds the field-name strings for an individual row: name parts, a two-line address, phone, many
' upper-case attribute fields, numbered holding and gift fields, and CD-prefixed fields. The
' CD-prefixed constants come in two shapes. Numbered series have values equal to the constant
' name. Single ones have values made of "CD" joined to the base string with no underscore.
Namespace LARKSPUR.Individual

	Module FieldNames
		Public Const ID As String = "ID"
		
		''' <summary>
		''' Name parts use the short strings of other modules, so FIRSTNAME is "FN", MIDDLEI is "MN"
		''' and LASTNAME is "LN", unlike the upper-case names.
		''' </summary>
		Public Const PREFIX As String = "Prefix"
		Public Const FIRSTNAME As String = "FN"
		Public Const MIDDLEI As String = "MN"
		Public Const LASTNAME As String = "LN"
		Public Const SUFFIX As String = "Suffix"
		Public Const FULLNAME As String = "FullName"
		Public Const A1_Line1 As String = "Line1"
		Public Const A1_Line2 As String = "Line2"
		Public Const A1_City As String = "City"
		Public Const A1_State As String = "State"
		Public Const A1_Zip5 As String = "Z5"
		Public Const A1_Zip4 As String = "Z4"
		Public Const PHONE As String = "Phone"
		''' <summary>
		''' From COUNTY through DNC each value equals its constant name exactly, e.g. COUNTY is
		''' "COUNTY".
		''' </summary>
		Public Const COUNTY As String = "COUNTY"
		Public Const BUSORHOME As String = "BUSORHOME"
		Public Const GENDER As String = "GENDER"
		Public Const MULTIMILLN As String = "MULTIMILLN"
		Public Const WEALTHIND As String = "WEALTHIND"
		Public Const HOMEOWNER As String = "HOMEOWNER"
		Public Const SFDUMFDU As String = "SFDUMFDU"
		Public Const LEN_OF_RES As String = "LEN_OF_RES"
		Public Const MARITAL As String = "MARITAL"
		Public Const AGECODE As String = "AGECODE"
		Public Const CHILDIND As String = "CHILDIND"
		Public Const CONTRIBUTR As String = "CONTRIBUTR"
		Public Const NOINVESTSR As String = "NOINVESTSR"
		Public Const RPASSETS As String = "RPASSETS"
		''' <summary>
		''' There is one numbered holding set (TICKER1 to FILEDATE1) but two numbered gift sets,
		''' GIFT1/ORGAN1/YEAR1 and GIFT2/ORGAN2/YEAR2.
		''' </summary>
		Public Const TICKER1 As String = "TICKER1"
		Public Const CUSIP1 As String = "CUSIP1"
		Public Const ISSUER1 As String = "ISSUER1"
		Public Const SHARES1 As String = "SHARES1"
		Public Const VALUE1 As String = "VALUE1"
		Public Const FILEDATE1 As String = "FILEDATE1"
		Public Const FNDN_TITLE As String = "FNDN_TITLE"
		Public Const FNDN_NAME As String = "FNDN_NAME"
		Public Const FNDN_ASSET As String = "FNDN_ASSET"
		Public Const GIFT1 As String = "GIFT1"
		Public Const ORGAN1 As String = "ORGAN1"
		Public Const YEAR1 As String = "YEAR1"
		Public Const GIFT2 As String = "GIFT2"
		Public Const ORGAN2 As String = "ORGAN2"
		Public Const YEAR2 As String = "YEAR2"
		Public Const NEWPROSPCT As String = "NEWPROSPCT"
		Public Const NEWTAG As String = "NEWTAG"
		Public Const RECINDEX As String = "RECINDEX"
		Public Const INCOME As String = "INCOME"
		Public Const COMPENSATION As String = "COMPENSATION"
		Public Const STOCKVALUE As String = "STOCKVALUE"
		Public Const KEOGH As String = "KEOGH"
		Public Const BUSCODE As String = "BUSCODE"
		Public Const DNC As String = "DNC"
		'corresponding code field from xrefs
		Public Const CD_ChildIndicator_1 As String = "CD_ChildIndicator_1"
		''' <summary>
		''' The child-indicator series runs from CD_ChildIndicator_1 to 8, and each value repeats
		''' its constant name with underscores, e.g. CD_ChildIndicator_3 is "CD_ChildIndicator_3".
		''' </summary>
		Public Const CD_ChildIndicator_2 As String = "CD_ChildIndicator_2"
		Public Const CD_ChildIndicator_3 As String = "CD_ChildIndicator_3"	
		Public Const CD_ChildIndicator_4 As String = "CD_ChildIndicator_4"	
		Public Const CD_ChildIndicator_5 As String = "CD_ChildIndicator_5"	
		Public Const CD_ChildIndicator_6 As String = "CD_ChildIndicator_6"	
		Public Const CD_ChildIndicator_7 As String = "CD_ChildIndicator_7"	
		Public Const CD_ChildIndicator_8 As String = "CD_ChildIndicator_8"
		
		''' <summary>
		''' The wealth-indicator series runs 1 to 25 with the same naming, so building
		''' "CD_WealthIndicator_" &amp; n for n = 1 to 25 gives exactly these 25 strings.
		''' </summary>
		Public Const CD_WealthIndicator_1 As String = "CD_WealthIndicator_1"
		Public Const CD_WealthIndicator_2 As String = "CD_WealthIndicator_2"		
		Public Const CD_WealthIndicator_3 As String = "CD_WealthIndicator_3"		
		Public Const CD_WealthIndicator_4 As String = "CD_WealthIndicator_4"		
		Public Const CD_WealthIndicator_5 As String = "CD_WealthIndicator_5"		
		Public Const CD_WealthIndicator_6 As String = "CD_WealthIndicator_6"		
		Public Const CD_WealthIndicator_7 As String = "CD_WealthIndicator_7"		
		Public Const CD_WealthIndicator_8 As String = "CD_WealthIndicator_8"		
		Public Const CD_WealthIndicator_9 As String = "CD_WealthIndicator_9"		
		Public Const CD_WealthIndicator_10 As String = "CD_WealthIndicator_10"		
		Public Const CD_WealthIndicator_11 As String = "CD_WealthIndicator_11"		
		Public Const CD_WealthIndicator_12 As String = "CD_WealthIndicator_12"		
		Public Const CD_WealthIndicator_13 As String = "CD_WealthIndicator_13"		
		Public Const CD_WealthIndicator_14 As String = "CD_WealthIndicator_14"		
		Public Const CD_WealthIndicator_15 As String = "CD_WealthIndicator_15"		
		Public Const CD_WealthIndicator_16 As String = "CD_WealthIndicator_16"		
		Public Const CD_WealthIndicator_17 As String = "CD_WealthIndicator_17"		
		Public Const CD_WealthIndicator_18 As String = "CD_WealthIndicator_18"		
		Public Const CD_WealthIndicator_19 As String = "CD_WealthIndicator_19"		
		Public Const CD_WealthIndicator_20 As String = "CD_WealthIndicator_20"		
		Public Const CD_WealthIndicator_21 As String = "CD_WealthIndicator_21"		
		Public Const CD_WealthIndicator_22 As String = "CD_WealthIndicator_22"		
		Public Const CD_WealthIndicator_23 As String = "CD_WealthIndicator_23"		
		Public Const CD_WealthIndicator_24 As String = "CD_WealthIndicator_24"		
		Public Const CD_WealthIndicator_25 As String = "CD_WealthIndicator_25"		

		''' <summary>
		''' These single CD values drop the underscore after CD, e.g. CD_LEN_OF_RES is
		''' "CDLEN_OF_RES", so they cannot be built with the numbered-series pattern.
		''' </summary>
		Public Const CD_GENDER As String = "CDGENDER"
		Public Const CD_MULTIMILLN As String = "CDMULTIMILLN"
		Public Const CD_HOMEOWNER As String = "CDHOMEOWNER"
		Public Const CD_SFDUMFDU As String = "CDSFDUMFDU"
		Public Const CD_LEN_OF_RES As String = "CDLEN_OF_RES"
		Public Const CD_MARITAL As String = "CDMARITAL"
		Public Const CD_AGECODE As String = "CDAGECODE"
		Public Const CD_CONTRIBUTR As String = "CDCONTRIBUTR"
		''' <summary>
		''' Each of these nine values is "CD" plus a base string in this module, e.g. "CDFNDN_ASSET"
		''' from FNDN_ASSET. CHILDIND and WEALTHIND have only the numbered series, no single CD
		''' string.
		''' </summary>
		Public Const CD_FNDN_ASSET As String = "CDFNDN_ASSET"
	End Module
End Namespace
