' Response listing a user's interactions as repeated interaction elements directly under
' getUserInteractionsResponse.
Option Strict On
Option Explicit On



<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0"), _
 System.Xml.Serialization.XmlRootAttribute("getUserInteractionsResponse", [Namespace]:="http://convio.com/crm/v1.0", IsNullable:=False)> _
Public Class getUserInteractionsResult
    
    Private interactionField() As interaction
    
    ''' <summary>
    ''' Flattened array: a Nothing value writes no interaction elements, and the element name must
    ''' stay interaction for incoming XML to match.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("interaction")> _
    Public Property interaction() As interaction()
        Get
            Return Me.interactionField
        End Get
        Set(value As interaction())
            Me.interactionField = value
        End Set
    End Property
End Class
