' Holds the field-name strings for one record set. It shares the key, revision and hash strings of
' DANDB.DB and FEC.FEC, with GSID as its own ID. It adds person, salary, organization and address
' fields.
Namespace GUIDESTAR.GS
	Module FieldNames
		Public Const ID As String = "ID"
		Public Const CRID As String = "CRID"
		Public Const CDID As String = "CDID"
		Public Const GSID As String = "GSID"
		Public Const Revision As String = "Revision"
		Public Const OriginalID As String = "OriginalID"
		Public Const NewRow As String = "NewRow"
		Public Const LastChangedOn As String = "LastChangedOn"
		Public Const AddedOn As String = "AddedOn"
		
		Public Const FullHash As String = "FullHash"
		Public Const PartialHash As String = "PartialHash"
		Public Const MC As String = "MC"
		
		Public Const FullName As String = "FullName"
		Public Const Title As String = "Title"
		Public Const Salary As String = "Salary"
		''' <summary>
		''' DN_Organization and DN_ZIP5 match GUIDESTAR.Individual exactly; DN_ZIP5 holds the
		''' mixed-case string "DN_Zip5".
		''' </summary>
		Public Const DN_Organization as String = "DN_Organization"
		Public Const DN_ZIP5 as String = "DN_Zip5"
		
		Public Const EIN As String = "EIN"
		Public Const A1_Line1 As String = "Line1"
		Public Const A1_City As String = "City"
		Public Const A1_Zip As String = "Zip"
		Public Const Revenue As String = "Revenue"
		Public Const A1_State As String = "State"
		Public Const Phone As String = "Phone"
		
	End Module
End Namespace
