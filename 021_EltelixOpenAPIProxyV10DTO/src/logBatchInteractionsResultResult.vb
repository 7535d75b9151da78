' One entry of a batch interaction log result, holding a sequence of interactionId, code and
' message elements in any mix and order.
Option Strict On
Option Explicit On



<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://convio.com/crm/v1.0")> _
Public Class logBatchInteractionsResultResult
    
    Private itemsField() As String
    
    Private itemsElementNameField() As ItemsChoiceType2
    
    ''' <summary>
    ''' Items and ItemsElementName are parallel arrays. Entry i of ItemsElementName names the
    ''' element for Items(i), so both must have the same length and order. For example, Items {"12",
    ''' "Saved"} needs two names: the first marking interactionId and the second marking message.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("interactionId", GetType(String), DataType:="nonNegativeInteger"), _
     System.Xml.Serialization.XmlElementAttribute("code", GetType(String), DataType:="positiveInteger"), _
     System.Xml.Serialization.XmlElementAttribute("message", GetType(String)), _
     System.Xml.Serialization.XmlChoiceIdentifierAttribute("ItemsElementName")> _
    Public Property Items() As String()
        Get
            Return Me.itemsField
        End Get
        Set(value As String())
            Me.itemsField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Never written as an element itself. The serializer fills and reads it only through the
    ''' choice identifier on Items.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("ItemsElementName"), _
     System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property ItemsElementName() As ItemsChoiceType2()
        Get
            Return Me.itemsElementNameField
        End Get
        Set(value As ItemsChoiceType2())
            Me.itemsElementNameField = value
        End Set
    End Property
End Class
