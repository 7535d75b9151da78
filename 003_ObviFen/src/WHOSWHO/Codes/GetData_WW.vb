' Defines column-name constants for three shapes: Codes, with ID, Tag, Code and Description;
' Individual, the full record with name columns, a second name set prefixed NS_, two address
' blocks, many short-named columns and six occupation pairs; and WW, which pairs identity,
' tracking, MC and hash columns with a subset of Individual's columns under the same strings. The
' file holds only constants, so there is no state and no call order.
Namespace WHOSWHO.Codes
    Friend Module FieldNames
        Public Const ID As String = "ID"
        Public Const Tag As String = "Tag"
        Public Const Code As String = "Code"
        Public Const Description As String = "Description"
    End Module
End Namespace

Namespace WHOSWHO.Individual
    Friend Module FieldNames
        Public Const ID As String = "ID"
        ''' <summary>
        ''' Each two-letter constant in this module holds its own name as its string.
        ''' </summary>
        Public Const RN As String = "RN"
        Public Const UD As String = "UD"
        Public Const LastName As String = "LN"
        Public Const FirstName As String = "FN"
        Public Const MiddleName As String = "MN"
        Public Const Title As String = "Title"
        Public Const Suffix As String = "Suffix"
        Public Const FullName As String = "FullName"
        ''' <summary>
        ''' Each NS_ string is NS_ followed by the string of the matching plain constant, so
        ''' NS_LastName is NS_LN because LastName is LN, and NS_Title is NS_Title.
        ''' </summary>
        Public Const NS_LastName As String = "NS_LN"
        Public Const NS_FirstName As String = "NS_FN"
        Public Const NS_MiddleName As String = "NS_MN"
        Public Const NS_Title As String = "NS_Title"
        Public Const NS_Suffix As String = "NS_Suffix"
        Public Const NS_FullName As String = "NS_FullName"
        Public Const SX As String = "SX"
        Public Const DateOfBirth As String = "DOB"
        Public Const BP As String = "BP"
        Public Const OCC As String = "OCC"
        Public Const DT As String = "DT"
        Public Const PR As String = "PR"
        Public Const CE As String = "CE"
        ''' <summary>
        ''' In the first address block only A1_Type, A1_Org and the three A1_PostCode strings carry
        ''' the A1_ prefix; Line1 to Line3, City, State and Zip are bare, and A1_Block is
        ''' AddressBlock.
        ''' </summary>
        Public Const A1_Type As String = "A1_Type"
        Public Const A1_Org As String = "A1_Org"
        Public Const A1_Line1 As String = "Line1"
        Public Const A1_Line2 As String = "Line2"
        Public Const A1_Line3 As String = "Line3"
        Public Const A1_PostCode1 As String = "A1_PostCode1"
        Public Const A1_City As String = "City"
        Public Const A1_PostCode2 As String = "A1_PostCode2"
        Public Const A1_State As String = "State"
        Public Const A1_Zip As String = "Zip"
        Public Const A1_PostCode3 As String = "A1_PostCode3"
        Public Const A1_Block As String = "AddressBlock"
        ''' <summary>
        ''' The second block keeps A2_ with the underscore only for Type, Org and the PostCode
        ''' strings; A2Line1 to A2Line3, A2City, A2State, A2Zip and A2Block use a bare A2, so no
        ''' single rule derives a string from its constant name.
        ''' </summary>
        Public Const A2_Type As String = "A2_Type"
        Public Const A2_Org As String = "A2_Org"
        Public Const A2_Line1 As String = "A2Line1"
        Public Const A2_Line2 As String = "A2Line2"
        Public Const A2_Line3 As String = "A2Line3"
        Public Const A2_PostCode1 As String = "A2_PostCode1"
        Public Const A2_City As String = "A2City"
        Public Const A2_PostCode2 As String = "A2_PostCode2"
        Public Const A2_State As String = "A2State"
        Public Const A2_Zip As String = "A2Zip"
        Public Const A2_PostCode3 As String = "A2_PostCode3"
        Public Const A2_Block As String = "A2Block"
        Public Const TR As String = "TR"
        Public Const RI As String = "RI"
        Public Const HA As String = "HA"
        Public Const CP As String = "CP"
        Public Const CR As String = "CR"
        Public Const MEMINFO As String = "MEMINFO"
        Public Const AF As String = "AF"
        Public Const LW As String = "LW"
        Public Const ED As String = "ED"
        Public Const PO As String = "PO"
        ''' <summary>
        ''' The six occupation slots are numbered 1 to 6, and each has a ClarifyingElement constant
        ''' whose string is the slot's string plus _ClarifyingElement.
        ''' </summary>
        Public Const CD_Occupation1 As String = "CD_Occupation1"
        Public Const CD_Occupation1_ClarifyingElement As String = "CD_Occupation1_ClarifyingElement"
        Public Const CD_Occupation2 As String = "CD_Occupation2"
        Public Const CD_Occupation2_ClarifyingElement As String = "CD_Occupation2_ClarifyingElement"
        Public Const CD_Occupation3 As String = "CD_Occupation3"
        Public Const CD_Occupation3_ClarifyingElement As String = "CD_Occupation3_ClarifyingElement"
        Public Const CD_Occupation4 As String = "CD_Occupation4"
        Public Const CD_Occupation4_ClarifyingElement As String = "CD_Occupation4_ClarifyingElement"
        Public Const CD_Occupation5 As String = "CD_Occupation5"
        Public Const CD_Occupation5_ClarifyingElement As String = "CD_Occupation5_ClarifyingElement"
        Public Const CD_Occupation6 As String = "CD_Occupation6"
        Public Const CD_Occupation6_ClarifyingElement As String = "CD_Occupation6_ClarifyingElement"
        Public Const TH As String = "TH"
    End Module
End Namespace

Namespace WHOSWHO.WW
    ''' <summary>
    ''' WW uses Individual's strings for every column it shares, including the bare Line1 and the
    ''' underscore-free A2Line1, so one string names a given column in both shapes; unlike the EX,
    ''' FA, VI and WM modules, it defines no valuation columns.
    ''' </summary>
    Friend Module FieldNames
        Public Const ID As String = "ID"
        Public Const CRID As String = "CRID"
        Public Const CDID As String = "CDID"
        Public Const WWID As String = "WWID"
        Public Const Revision As String = "Revision"
        Public Const OriginalID As String = "OriginalID"
        Public Const NewRow As String = "NewRow"
        Public Const LastChangedOn As String = "LastChangedOn"
        Public Const AddedOn As String = "AddedOn"
        Public Const MC As String = "MC"
        Public Const FullHash As String = "FullHash"
        Public Const PartialHash As String = "PartialHash"
        Public Const FullName As String = "FullName"
        Public Const A1_Line1 As String = "Line1"
        Public Const A1_City As String = "City"
        Public Const A1_State As String = "State"
        Public Const A1_Zip As String = "Zip"
        Public Const A2_Line1 As String = "A2Line1"
        Public Const A2_City As String = "A2City"
        Public Const A2_State As String = "A2State"
        Public Const A2_Zip As String = "A2Zip"
        Public Const SX As String = "SX"
        Public Const DateOfBirth As String = "DOB"
        Public Const BP As String = "BP"
        Public Const DT As String = "DT"
        Public Const OCC As String = "OCC"
        Public Const ED As String = "ED"
        Public Const PR As String = "PR"
        Public Const PO As String = "PO"
        Public Const CE As String = "CE"
        Public Const CR As String = "CR"
        Public Const HA As String = "HA"
        Public Const MEMINFO As String = "MEMINFO"
        Public Const RI As String = "RI"
        Public Const AF As String = "AF"
        Public Const CP As String = "CP"
        Public Const TH As String = "TH"
        Public Const LW As String = "LW"
        Public Const TR As String = "TR"
    End Module
End Namespace
