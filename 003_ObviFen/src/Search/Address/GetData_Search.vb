' Column-name constants for five search tables: Address, Name, BirthDate, Company and Phone. Each
' module begins with ID, FKID and Type, so code that handles any search row can read those three
' columns with the same strings, while the remaining constants name each table's value columns. It
' holds only constants, with no state or call order.
Namespace Search.Address
    Friend Module FieldNames
        Public Const ID As String = "ID"
        Public Const FKID As String = "FKID"
        Public Const [Type] As String = "Type"
        Public Const Line1 As String = "Line1"
        Public Const Line2 As String = "Line2"
        Public Const StreetNumber As String = "StreetNumber"
        Public Const StreetName As String = "StreetName"
        Public Const UnitNumber As String = "UnitNumber"
        Public Const City As String = "City"
        Public Const State As String = "State"
        Public Const Zip As String = "Zip"
        ''' <summary>
        ''' Address keeps Zip alongside Zip5 and Zip4, whose strings are Z5 and Z4, the same strings
        ''' that EXPERIAN.Address uses.
        ''' </summary>
        Public Const Zip5 As String = "Z5"
        Public Const Zip4 As String = "Z4"
        Public Const Certified As String = "Certified"
    End Module
End Namespace

Namespace Search.Name
    Friend Module FieldNames
        Public Const ID As String = "ID"
        Public Const FKID As String = "FKID"
        Public Const [Type] As String = "Type"
        Public Const FirstName As String = "FN"
        Public Const FirstInitial As String = "FI"
        Public Const MiddleName As String = "MN"
        Public Const MiddleInitial As String = "MI"
        Public Const LastName As String = "LN"
        Public Const FullName As String = "FullName"
    End Module
End Namespace

Namespace Search.BirthDate
    Friend Module FieldNames
        Public Const ID As String = "ID"
        Public Const FKID As String = "FKID"
        Public Const [Type] As String = "Type"
        Public Const DateOfBirth As String = "DOB"
    End Module
End Namespace

Namespace Search.Company
    Friend Module FieldNames
        Public Const ID As String = "ID"
        Public Const FKID As String = "FKID"
        Public Const [Type] As String = "Type"
        Public Const Company As String = "Company"
    End Module
End Namespace

Namespace Search.Phone
    Friend Module FieldNames
        Public Const ID As String = "ID"
        Public Const FKID As String = "FKID"
        Public Const [Type] As String = "Type"
        Public Const Phone As String = "Phone"
    End Module
End Namespace
