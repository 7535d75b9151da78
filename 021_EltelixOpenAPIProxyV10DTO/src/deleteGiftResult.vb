' Carries the reply to a gift deletion, exposing the giftId value read from the deleteGiftResponse
' root element.
Imports System.Xml.Serialization

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
System.SerializableAttribute(), _
System.Diagnostics.DebuggerStepThroughAttribute(), _
System.ComponentModel.DesignerCategoryAttribute("code"), _
System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0"), _
System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://convio.com/crm/v1.0", ElementName:="deleteGiftResponse", IsNullable:=False)> _
Public Class deleteGiftResult
    
    Private giftIdField As String
    
    ''' <summary>
    ''' The XML marks this as xs:integer, but it is held as String, so values of any size pass
    ''' through unchanged. Callers parse it themselves, and Nothing means the element was absent.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")> _
    Public Property giftId() As String
        Get
            Return Me.giftIdField
        End Get
        Set(ByVal value As String)
            Me.giftIdField = value
        End Set
    End Property
End Class
