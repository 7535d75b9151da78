' Column-name constants for three viewer tables: MSA and State share the ID, Short and Description
' strings, with ShortDesc naming Short, and ZipCounty has ID, Zip, County, MSA and MSAText.
Namespace ViewerDataTables.MSA
    Friend Module FieldNames
        Public Const ID As String = "ID"
        Public Const ShortDesc As String = "Short"
        Public Const Description As String = "Description"
    End Module
End Namespace

Namespace ViewerDataTables.State
    Friend Module FieldNames
        Public Const ID As String = "ID"
        Public Const ShortDesc As String = "Short"
        Public Const Description As String = "Description"
    End Module
End Namespace

Namespace ViewerDataTables.ZipCounty
    Friend Module FieldNames
        Public Const ID As String = "ID"
        Public Const Zip As String = "Zip"
        Public Const County As String = "County"
        Public Const MSA As String = "MSA"
        Public Const MSAText As String = "MSAText"
    End Module
End Namespace
