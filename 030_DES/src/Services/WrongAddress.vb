Namespace Services
''' <summary>
''' Subclass of Service specifically for wrong address service
''' Overrides AvailableText to replace fixed value of 15% with the 
''' user configurable parameter
''' </summary>
Public Class WrongAddress
    Inherits ServiceBase

    Public Sub New(countValue As Double, totalCount As Integer, totalRecordsForPricing As Integer, similarOrgPercent As Double)
        MyBase.New(countValue, totalCount, totalRecordsForPricing, similarOrgPercent)
    End Sub

    ''' <summary>
    ''' Replace the 15% in the strings that were already inserted
    ''' </summary>
    ''' <value>The available text.</value>
    Public Overrides ReadOnly Property AvailableText() As String
        Get
            ' Example: 12,000 records processed gives "1,800", so the text shows a record count
            ' where it had the percentage.
            Dim fixedValStr As String = (Me.RecordsProcessed * 0.15).ToString("#,0.")
            ' Every "15%" is replaced. Text without it is returned unchanged.
            Return OrigAvailableText.Replace("15%", fixedValStr)
        End Get
    End Property
End Class
End Namespace
