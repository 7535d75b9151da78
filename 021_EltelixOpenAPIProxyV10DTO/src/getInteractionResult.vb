' Response holding one interaction object under a getInteractionResponse root element.
Option Strict On
Option Explicit On


<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0"), _
 System.Xml.Serialization.XmlRootAttribute("getInteractionResponse", [Namespace]:="http://convio.com/crm/v1.0", IsNullable:=False)> _
Public Class getInteractionResult

    Private interactionField As interaction

    ''' <summary>
    ''' Left as Nothing when the response has no interaction element, so check it before use.
    ''' </summary>
    Public Property interaction() As interaction
        Get
            Return Me.interactionField
        End Get
        Set(value As interaction)
            Me.interactionField = value
        End Set
    End Property
End Class
