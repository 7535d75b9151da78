' Integer constants 1 through 11 naming batch field record fields, declared as an embedded COM
' interop enum that _CBatchField.Fields takes as its index.
Imports Eltelix.WebServices.Adapter.RE
Imports System.Runtime.InteropServices

Namespace Global.Eltelix.PIA.RE7.BatchData
	<Guid("1CED85FD-4D14-11D4-80B5-00B0D0119B1C")>
	<TypeIdentifier("a3464cdb-c74e-11d2-9017-00c04f6489af", "Eltelix.PIA.RE7.BatchData.EBatchFieldFields")>
	Public Enum EBatchFieldFields As Integer
		''' <summary>
		''' Starts at 1, so 0 names no field.
		''' </summary>
		BatchField_fld_BatchFieldId = 1
		BatchField_fld_BatchHeaderId = 2
		BatchField_fld_MetaObjectId = 3
		BatchField_fld_FieldNumber = 4
		BatchField_fld_DefaultData = 5
		BatchField_fld_Hidden = 6
		BatchField_fld_Sequence = 7
		BatchField_fld_ObjectID = 8
		BatchField_fld_ObjectSequence = 9
		BatchField_fld_FieldName = 10
		BatchField_fld_COLWIDTH = 11
	End Enum
End Namespace
