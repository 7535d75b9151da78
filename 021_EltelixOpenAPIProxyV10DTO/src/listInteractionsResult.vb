' Response listing interactions as repeated interaction elements directly under a
' listInteractionsResponse root.
Option Strict On
Option Explicit On


<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0"), _
 System.Xml.Serialization.XmlRootAttribute("listInteractionsResponse", [Namespace]:="http://convio.com/crm/v1.0", IsNullable:=False)> _
Public Class listInteractionsResult

    Private interactionField() As interaction

    ''' <summary>
    ''' No wrapper element surrounds the list. A Nothing array writes no interaction elements, and
    ''' the name must stay interaction to match incoming XML.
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
