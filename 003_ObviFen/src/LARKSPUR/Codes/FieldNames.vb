' Holds the five field-name strings of a code table: ID, CodeFieldText, Code, Description and
' CodeFieldNum.
Namespace LARKSPUR.Codes
	
	Module FieldNames
		Public Const ID As String = "ID"
		Public Const CodeFieldText As String = "CodeFieldText"
		Public Const Code As String = "Code"
		Public Const Description As String = "Description"
		Public Const CodeFieldNum As String = "CodeFieldNum"
	End Module
End Namespace
