' Groups a field list and an attribute list; both start as Nothing.
Imports Eltelix.WebServices.DTO.RE.LO
Namespace LO
	Public Class DebugTransaction

		Public Fields As List(Of Eltelix.WebServices.DTO.RE.LO.Field)
		Public Attributes As List(Of Eltelix.WebServices.DTO.RE.Attribute)

	End Class
End Namespace
