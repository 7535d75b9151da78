' Holds the field-name strings for one record set. It uses the same key, revision, valuation and
' hash strings as DANDB.DB, with FECID in place of DBID. It adds name, transaction date,
' organization, amount, occupation and location fields.
Namespace FEC.FEC
	
	Module FieldNames
		Public Const ID As String = "ID"
		Public Const CRID As String = "CRID"
		Public Const CDID As String = "CDID"
		Public Const FECID As String = "FECID"
		Public Const Revision As String = "Revision"
		Public Const OriginalID As String = "OriginalID"
		Public Const NewRow As String = "NewRow"
		Public Const LastChangedOn As String = "LastChangedOn"
		Public Const AddedOn As String = "AddedOn"

		Public Const ValuationDate As String = "cdate"
		Public Const ValuationValue As String = "cvalue"
		Public Const ValuationNotes As String = "cNotes"
		Public Const ValuationConfirmed As String = "confirmed"
		
		Public Const FullHash As String = "FullHash"
		Public Const PartialHash As String = "PartialHash"
		Public Const MC As String = "MC"
		
		Public Const FullName As String = "FullName"
		Public Const TransactionDate As String = "TransactionDate"
		''' <summary>
		''' DN_OrganizationName has the same value in FEC.Individual, so both modules refer to one
		''' string.
		''' </summary>
		Public Const DN_OrganizationName as String = "DN_OrganizationName"
		Public Const Amount As String = "Amount"
		Public Const Occupation As String = "Occupation"
		Public Const City As String = "City"
		Public Const State As String = "State"
		Public Const Zip As String = "Zip"

	End Module

End Namespace
