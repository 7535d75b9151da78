' Response listing the allowed choices for a constituent field as repeated choice elements under
' listConsFieldChoicesResponse.
Option Strict On
Option Explicit On



<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0"), _
 System.Xml.Serialization.XmlRootAttribute("listConsFieldChoicesResponse", [Namespace]:="http://convio.com/crm/v1.0", IsNullable:=False)> _
Public Class listConsFieldChoicesResult
    
    Private choiceField() As String
    
    ''' <summary>
    ''' Each choice is its own element typed xs:normalizedString in the schema. Duplicates and empty
    ''' strings are not filtered by this class.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("choice", DataType:="normalizedString")> _
    Public Property choice() As String()
        Get
            Return Me.choiceField
        End Get
        Set(value As String())
            Me.choiceField = value
        End Set
    End Property
End Class
