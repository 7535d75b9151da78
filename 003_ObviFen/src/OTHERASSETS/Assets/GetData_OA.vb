' Holds column-name constants for two shapes: Assets, with four columns, and OA, which adds
' identity, change-tracking and MC columns to the same ID, Description, Value and Notes strings.
' It holds only constants, with no state.
Namespace OTHERASSETS.Assets
    Friend Module Fieldnames
        Public Const ID As String = "ID"
        Public Const Description As String = "Description"
        Public Const Value As String = "Value"
        Public Const Notes As String = "Notes"
    End Module
End Namespace

Namespace OTHERASSETS.OA
    Friend Module Fieldnames
        Public Const ID As String = "ID"
        Public Const CRID As String = "CRID"
        Public Const CDID As String = "CDID"
        Public Const OAID As String = "OAID"
        Public Const Revision As String = "Revision"
        Public Const OriginalID As String = "OriginalID"
        Public Const NewRow As String = "NewRow"
        Public Const LastChangedOn As String = "LastChangedOn"
        Public Const AddedOn As String = "AddedOn"
        Public Const MC As String = "MC"
        Public Const Description As String = "Description"
        Public Const Value As String = "Value"
        Public Const Notes As String = "Notes"
    End Module
End Namespace
