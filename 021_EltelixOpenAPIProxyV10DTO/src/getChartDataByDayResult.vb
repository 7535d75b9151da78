' Deserializes the getChartDataByDayResponse root element into an array of chartDataByDay records,
' one for each repeated child element, in document order.
Imports System.Xml.Serialization
Imports System.ComponentModel

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
System.SerializableAttribute(), _
System.Diagnostics.DebuggerStepThroughAttribute(), _
System.ComponentModel.DesignerCategoryAttribute("code"), _
System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0"), _
System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://convio.com/crm/v1.0", ElementName:="getChartDataByDayResponse", IsNullable:=False)> _
Public Class getChartDataByDayResult

    Private chartDataByDayField() As chartDataByDay

    ''' <summary>
    ''' The repeated chartDataByDay elements sit directly under the root with no wrapper. If none
    ''' appear, the array stays Nothing rather than empty, so check it before looping.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("chartDataByDay")> _
    Public Property chartDataByDay() As chartDataByDay()
        Get
            Return Me.chartDataByDayField
        End Get
        Set(ByVal value() As chartDataByDay)
            Me.chartDataByDayField = value
        End Set
    End Property
End Class
