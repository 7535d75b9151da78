' Request carrying new interactions to log in one batch, written as a logBatchInteractionsRequest
' root with interaction children directly beneath it.
Option Strict On
Option Explicit On



<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0"), _
 System.Xml.Serialization.XmlRootAttribute("logBatchInteractionsRequest", [Namespace]:="http://convio.com/crm/v1.0", IsNullable:=False)> _
Public Class logInteractionsList
    
    Private interactionField() As newInteraction
    
    ''' <summary>
    ''' Nothing or an empty array writes no interaction elements, which leaves an empty request
    ''' body.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("interaction")> _
    Public Property interaction() As newInteraction()
        Get
            Return Me.interactionField
        End Get
        Set(value As newInteraction())
            Me.interactionField = value
        End Set
    End Property
End Class
