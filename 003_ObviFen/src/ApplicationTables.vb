''' <summary>
''' Holds dotted three-part table names, where TableNames keeps the same two tables under bare
''' names.
''' </summary>
Module ApplicationTables
    Public Const GeoData As String = "Daytona2.dbo.GeoData"
    Public Const NickName As String = "Daytona2.dbo.NickName"
End Module
