' Column-name constants for a link table: ID and CDID, the RE7ID and REDBID columns, and
' FirstUpdatedOn/By and LastUpdatedOn/By pairs.
Namespace RE7Integration.RE7IntegLinks
    Friend Module FieldNames
        Public Const ID As String = "ID"
        Public Const CDID As String = "CDID"
        Public Const RE7ID As String = "RE7ID"
        Public Const REDBID As String = "REDBID"
        Public Const FirstUpdatedOn As String = "FirstUpdatedOn"
        Public Const FirstUpdatedBy As String = "FirstUpdatedBy"
        Public Const LastUpdatedOn As String = "LastUpdatedOn"
        Public Const LastUpdatedBy As String = "LastUpdatedBy"
    End Module
End Namespace
