' Response to a donation that holds one of three outcomes under a donationResponse root element:
' errors, a redirect or a donation record.
Option Strict On
Option Explicit On



<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0"), _
 System.Xml.Serialization.XmlRootAttribute("donationResponse", [Namespace]:="http://convio.com/crm/v1.0", IsNullable:=False)> _
Public Class donationResult
    
    Private itemField As Object
    
    ''' <summary>
    ''' On read, the element name picks the type; on write, the object's runtime type picks the
    ''' element name. An object of any other type cannot be serialized, so test Item with TypeOf
    ''' before casting it.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("errors", GetType(donationErrors)), _
     System.Xml.Serialization.XmlElementAttribute("redirect", GetType(donationRedirect)), _
     System.Xml.Serialization.XmlElementAttribute("donation", GetType(donationRecord))> _
    Public Property Item() As Object
        Get
            Return Me.itemField
        End Get
        Set(value As Object)
            Me.itemField = value
        End Set
    End Property
End Class
