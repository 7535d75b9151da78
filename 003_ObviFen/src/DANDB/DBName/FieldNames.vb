' Holds the field-name strings for name rows, sharing ID, DUNS, BioID, ExecutiveID and MarketID
' with DANDB.DBAddress and adding DBPersonType, Title, Percentage and Bio.
Namespace DANDB.DBName
	Module FieldNames
		Public Const ID As String = "ID"
		Public Const BioId As String = "BioID"
		Public Const ExecutiveId As String = "ExecutiveID"
		Public Const MarketId As String = "MarketID"
		Public Const DUNS As String = "DUNS"
		Public Const DBPersonType As String = "DBPersonType"
		Public Const Title As String = "Title"
		Public Const Percentage As String = "Percentage"
		Public Const Bio As String = "Bio"
	End Module
End Namespace
