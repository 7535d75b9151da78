' Holds one string constant, CustomFieldBeginName, whose value is "CustomValue".
Namespace MODELINGDATA.CustomFields
	Module MDCustomFields

		Public Const CustomFieldBeginName As String = "CustomValue"

	End Module
End Namespace
