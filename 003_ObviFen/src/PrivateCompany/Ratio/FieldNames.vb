' Column-name constants for a ratio table, in which the SIC code column is stored under the short
' string SIC.
Namespace PrivateCompany.Ratio
    Friend Module FieldNames
        Public Const SICCode As String = "SIC"
        Public Const SalesPriceToRevenue As String = "SalesPriceToRevenue"
        Public Const SellersDiscretionaryCashFlowToRevenue As String = "SellersDiscretionaryCashFlowToRevenue"
    End Module
End Namespace
