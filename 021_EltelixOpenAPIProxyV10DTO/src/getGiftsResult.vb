' Returns a gift listing. The totalNumberResults value and the repeated gift elements of
' getGiftsResponse are read into a count string and a teamraiserGift array.
Imports System.Xml.Serialization

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
System.SerializableAttribute(), _
System.Diagnostics.DebuggerStepThroughAttribute(), _
System.ComponentModel.DesignerCategoryAttribute("code"), _
System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0"), _
System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://convio.com/crm/v1.0", ElementName:="getGiftsResponse", IsNullable:=False)> _
Public Class getGiftsResult

    Private totalNumberResultsField As String

    Private giftField() As teamraiserGift

    ''' <summary>
    ''' The XML type is xs:integer, but it is carried as String. It is a separate element from the
    ''' list, so parse it before comparing it with gift.Length.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")> _
    Public Property totalNumberResults() As String
        Get
            Return Me.totalNumberResultsField
        End Get
        Set(ByVal value As String)
            Me.totalNumberResultsField = value
        End Set
    End Property

    ''' <summary>
    ''' Repeated gift elements map to array entries with no wrapper. Here the gift element is
    ''' collected as an array, unlike the single gift in getGiftResult. The array is Nothing when no
    ''' gift elements appear.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("gift")> _
    Public Property gift() As teamraiserGift()
        Get
            Return Me.giftField
        End Get
        Set(ByVal value() As teamraiserGift)
            Me.giftField = value
        End Set
    End Property
End Class
