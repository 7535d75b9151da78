' Holds the reply to an add-gift call. XmlSerializer reads the addGiftResponse root element and
' places its gift child into a single property.
Imports System.Xml.Serialization

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
System.SerializableAttribute(), _
System.Diagnostics.DebuggerStepThroughAttribute(), _
System.ComponentModel.DesignerCategoryAttribute("code"), _
System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0"), _
System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://convio.com/crm/v1.0", ElementName:="addGiftResponse", IsNullable:=False)> _
Public Class addGiftResult
    
    ''' <summary>
    ''' Stays Nothing when the response carries no gift element, so callers must check it before
    ''' reading the gift's members.
    ''' </summary>
    Private giftField As teamraiserGift
    
    Public Property gift() As teamraiserGift
        Get
            Return Me.giftField
        End Get
        Set(ByVal value As teamraiserGift)
            Me.giftField = value
        End Set
    End Property
End Class
