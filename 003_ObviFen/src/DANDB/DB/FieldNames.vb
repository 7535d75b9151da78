' Maps readable constant names to short field-name strings for one record set. The strings cover
' key and revision bookkeeping, valuation, hashes, and name, address and company attributes. Each
' member is a String Const in a Module with no access modifier, so it is Friend. Its value is
' copied into calling code at compile time, so changing a value needs a rebuild of every caller.
Namespace DANDB.DB
	Module FieldNames
		Public Const ID As String = "ID"
		Public Const CRID As String = "CRID"
		Public Const CDID As String = "CDID"
		Public Const DBID As String = "DBID"
		Public Const Revision As String = "Revision"
		Public Const OriginalID As String = "OriginalID"
		Public Const NewRow As String = "NewRow"
		Public Const LastChangedOn As String = "LastChangedOn"
		Public Const AddedOn As String = "AddedOn"
		
		''' <summary>
		''' The valuation constants hold lower-case strings that differ from their names, e.g.
		''' ValuationValue is "cvalue", so search by the string rather than the name when tracing
		''' them.
		''' </summary>
		Public Const ValuationDate As String = "cdate"
		Public Const ValuationValue As String = "cvalue"
		Public Const ValuationNotes As String = "cNotes"
		Public Const ValuationConfirmed As String = "confirmed"
		
		Public Const FullHash As String = "FullHash"
		Public Const PartialHash As String = "PartialHash"
		Public Const MC As String = "MC"
		
		Public Const FullName As String = "FullName"
		Public Const Title As String = "Title"

		Public Const A1_Line1 As String = "Line1"
		Public Const A1_City As String = "City"
		Public Const A1_State As String = "State"
		Public Const A1_Zip As String = "Zip"
		
		Public Const PublicPrivate As String = "PublicPrivate"
		Public Const Bio As String = "Bio"
		Public Const Company_Name As String = "Company"
		Public Const Telephone_Number As String = "Phone"
		Public Const Line_of_Business_Description As String = "Line_of_Business_Description"
		Public Const Sales_Volume As String = "Sales_Volume"
		Public Const Year_Started As String = "Year_Started"
		Public Const Employees_Total As String = "Employees_Total"
		Public Const SIC_Code As String = "SIC_Code"
		
		Public Const DUNS as String = "DUNS"
		Public Const Percentage as String = "Percentage"
		Public Const Valuation as String = "Valuation"
	End Module
End Namespace
