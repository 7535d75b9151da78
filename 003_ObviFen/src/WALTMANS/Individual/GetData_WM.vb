' Column-name constants for two shapes, Individual and WM. Both define Organization, Location,
' GiftYear, GiftRange, Type, Category, Lo, Hi and Name with the same strings. WM adds the
' identity, tracking, valuation, hash and MC columns, while Individual adds name, address, phone
' and match columns. The file holds only constants, with no state or call order.
Namespace WALTMANS.Individual
    Friend Module FieldNames
        Public Const ID As String = "ID"
        Public Const WID As String = "WID"
        Public Const [Type] As String = "Type"
        Public Const Name As String = "Name"
        Public Const Organization As String = "Organization"
        Public Const GiftRange As String = "GiftRange"
        Public Const Category As String = "Category"
        Public Const Location As String = "Location"
        Public Const GraduationYear As String = "GraduationYear"
        Public Const GiftYear As String = "GiftYear"
        Public Const Lo As String = "Lo"
        Public Const Hi As String = "Hi"
        Public Const Flags As String = "Flags"
        ''' <summary>
        ''' The second-address strings keep the A2 prefix (A2State, A2Zip), while the A1_ constants
        ''' below drop it (Line1, City, Zip); none of these strings keeps the underscore from the
        ''' constant name.
        ''' </summary>
        Public Const A2_State As String = "A2State"
        Public Const A2_Zip As String = "A2Zip"
        Public Const FirstName As String = "FN"
        Public Const MiddleName As String = "MN"
        Public Const LastName As String = "LN"
        Public Const Suffix As String = "Suffix"
        Public Const MatchField As String = "MatchField"
        Public Const A1_Line1 As String = "Line1"
        Public Const A1_City As String = "City"
        Public Const A1_Zip As String = "Zip"
        Public Const Phone As String = "Phone"
    End Module
End Namespace

Namespace WALTMANS.WM
    Friend Module FieldNames
        Public Const ID As String = "ID"
        Public Const CRID As String = "CRID"
        Public Const CDID As String = "CDID"
        Public Const WMID As String = "WMID"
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
        Public Const Organization As String = "Organization"
        Public Const Location As String = "Location"
        Public Const GiftYear As String = "GiftYear"
        Public Const GiftRange As String = "GiftRange"
        Public Const [Type] As String = "Type"
        Public Const Category As String = "Category"
        Public Const Lo As String = "Lo"
        Public Const Hi As String = "Hi"
        Public Const Name As String = "Name"
    End Module
End Namespace
