' Has the same shape as the add-gift reply but binds to getGiftResponse. It exposes a single
' teamraiserGift read from the gift element.
Imports System.Xml.Serialization

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
System.SerializableAttribute(), _
System.Diagnostics.DebuggerStepThroughAttribute(), _
System.ComponentModel.DesignerCategoryAttribute("code"), _
System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0"), _
System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://convio.com/crm/v1.0", ElementName:="getGiftResponse", IsNullable:=False)> _
Public Class getGiftResult

    ''' <summary>
    ''' Nothing when the response omits the gift element, so callers must check it before reading
    ''' gift details.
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
