' Holds the field-name strings for individual filing rows, from filer and report identifiers
' through name, location, occupation, date and amount.
Namespace FEC.Individual
	
	Module FieldNames
		Public Const ID As String = "ID"
		Public Const FilerID as String = "FilerID"
		Public Const AmendmentIndicator As String = "AmendmentIndicator"
		Public Const ReportType As String = "ReportType"
		Public Const PrimaryGeneralIndicator As String = "PrimaryGeneralIndicator"
		Public Const MicrofilmLocation As String = "MicrofilmLocation"
		Public Const TransactionType As String = "TransactionType"
		Public Const FullName As String = "FullName"
		Public Const City As String = "City"
		Public Const State As String = "State"
		Public Const Zip As String = "Zip"
		Public Const Occupation As String = "Occupation"
		Public Const TransactionDate As String = "TransactionDate"
		Public Const Amount As String = "Amount"
		Public Const OtherIdNumber As String = "OtherIdNumber"
		Public Const FECRecordNumber As String = "FECRecordNumber"
		''' <summary>
		''' DN_FilingYear is the only constant here whose value differs from its name: it maps to
		''' "BB_Year".
		''' </summary>
		Public Const DN_FilingYear as String = "BB_Year"
		Public Const DN_OrganizationName as String = "DN_OrganizationName"
	End Module
End Namespace
