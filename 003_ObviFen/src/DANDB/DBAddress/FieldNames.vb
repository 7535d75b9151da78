' Holds the field-name strings for address rows: ID, DUNS, Type and the BioID, ExecutiveID and
' MarketID strings.
Namespace DANDB.DBAddress
	Module FieldNames
		Public Const ID As String = "ID"
		Public Const DUNS As String = "DUNS"
		Public Const Type As String = "Type"
		Public Const BioId As String = "BioID"
		Public Const ExecutiveId As String = "ExecutiveID"
		Public Const MarketId As String = "MarketID"
	End Module
End Namespace
