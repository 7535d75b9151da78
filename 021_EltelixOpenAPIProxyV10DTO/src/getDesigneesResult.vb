' Response listing designees as repeated designee elements placed directly under a
' getDesigneesResponse root element.
Option Strict On
Option Explicit On



<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0"), _
 System.Xml.Serialization.XmlRootAttribute("getDesigneesResponse", [Namespace]:="http://convio.com/crm/v1.0", IsNullable:=False)> _
Public Class getDesigneesResult
    
    Private designeeField() As donationDesignee
    
    ''' <summary>
    ''' Flattened array with no wrapper. A Nothing array writes no designee elements, and each
    ''' element read becomes one entry.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("designee")> _
    Public Property designee() As donationDesignee()
        Get
            Return Me.designeeField
        End Get
        Set(value As donationDesignee())
            Me.designeeField = value
        End Set
    End Property
End Class
