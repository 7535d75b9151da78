Namespace Services

''' <summary>
''' The scorecard's InvalidAddress finding as a service on offer; its texts, icon and prices come from
''' ServiceBase by the class name.
''' </summary>
Public Class InvalidAddress
    Inherits ServiceBase

    Public Sub New(countValue As Double, totalCount As Integer, totalRecordsForPricing As Integer, similarOrgPercent As Double)
        MyBase.New(countValue, totalCount, totalRecordsForPricing, similarOrgPercent)
    End Sub
End Class

''' <summary>
''' The scorecard's Deceased finding as a service on offer; its texts, icon and prices come from
''' ServiceBase by the class name.
''' </summary>
Public Class Deceased
    Inherits ServiceBase

    Public Sub New(countValue As Double, totalCount As Integer, totalRecordsForPricing As Integer, similarOrgPercent As Double)
        MyBase.New(countValue, totalCount, totalRecordsForPricing, similarOrgPercent)
    End Sub
End Class

''' <summary>
''' The scorecard's MissingPhoneNumber finding as a service on offer; its texts, icon and prices come from
''' ServiceBase by the class name.
''' </summary>
Public Class MissingPhoneNumber
    Inherits ServiceBase

    Public Sub New(countValue As Double, totalCount As Integer, totalRecordsForPricing As Integer, similarOrgPercent As Double)
        MyBase.New(countValue, totalCount, totalRecordsForPricing, similarOrgPercent)
    End Sub
End Class

''' <summary>
''' The scorecard's MissingEmail finding as a service on offer; its texts, icon and prices come from
''' ServiceBase by the class name.
''' </summary>
Public Class MissingEmail
    Inherits ServiceBase

    Public Sub New(countValue As Double, totalCount As Integer, totalRecordsForPricing As Integer, similarOrgPercent As Double)
        MyBase.New(countValue, totalCount, totalRecordsForPricing, similarOrgPercent)
    End Sub
End Class

''' <summary>
''' The scorecard's MissingGender finding as a service on offer; its texts, icon and prices come from
''' ServiceBase by the class name.
''' </summary>
Public Class MissingGender
    Inherits ServiceBase

    Public Sub New(countValue As Double, totalCount As Integer, totalRecordsForPricing As Integer, similarOrgPercent As Double)
        MyBase.New(countValue, totalCount, totalRecordsForPricing, similarOrgPercent)
    End Sub
End Class

''' <summary>
''' The scorecard's MissingBirthday finding as a service on offer; its texts, icon and prices come from
''' ServiceBase by the class name.
''' </summary>
Public Class MissingBirthday
    Inherits ServiceBase

    Public Sub New(countValue As Double, totalCount As Integer, totalRecordsForPricing As Integer, similarOrgPercent As Double)
        MyBase.New(countValue, totalCount, totalRecordsForPricing, similarOrgPercent)
    End Sub
End Class
End Namespace
