' Holds the field-name strings for one record set that uses the shared key, revision and hash
' strings with LSID as its own ID, plus phone, a few attribute fields and full name.
Namespace LARKSPUR.LS
	
	Module FieldNames
		Public Const ID As String = "ID"

		Public Const CRID As String = "CRID"
		Public Const CDID As String = "CDID"
		Public Const LSID As String = "LSID"
		Public Const Revision As String = "Revision"
		Public Const OriginalID As String = "OriginalID"
		Public Const NewRow As String = "NewRow"
		Public Const LastChangedOn As String = "LastChangedOn"
		Public Const AddedOn As String = "AddedOn"
		
		Public Const FullHash As String = "FullHash"
		Public Const PartialHash As String = "PartialHash"
		Public Const MC As String = "MC"
		
		Public Const PHONE As String = "Phone"
		''' <summary>
		''' GENDER, MULTIMILLN, WEALTHIND and RPASSETS hold the same strings as in
		''' LARKSPUR.Individual.
		''' </summary>
		Public Const GENDER As String = "GENDER"
		Public Const MULTIMILLN As String = "MULTIMILLN"
		Public Const WEALTHIND As String = "WEALTHIND"
		Public Const RPASSETS As String = "RPASSETS"
		
		Public Const FULLNAME As String = "FullName"
		
	End Module

End Namespace
