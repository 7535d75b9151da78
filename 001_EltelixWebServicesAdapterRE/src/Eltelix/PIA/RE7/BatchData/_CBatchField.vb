' Embedded COM interface whose default property gets or sets one batch field value as a Variant,
' indexed by EBatchFieldFields.
Imports Eltelix.WebServices.Adapter.RE
Imports System.Runtime.InteropServices

Namespace Global.Eltelix.PIA.RE7.BatchData
	<ComImport(), Guid("1CED85FC-4D14-11D4-80B5-00B0D0119B1C"), TypeIdentifier()>
	Public Interface _CBatchField
		<DispId(1745027106)>
		Default Property Fields(<[In]()> ByVal lFieldConstant As EBatchFieldFields) As <MarshalAs(UnmanagedType.Struct)> Object
	End Interface
End Namespace
