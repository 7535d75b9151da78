' Response to a constituent deletion, read from a deleteConsResponse root element and carrying a
' single success flag.
Option Strict On
Option Explicit On



<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0"), _
 System.Xml.Serialization.XmlRootAttribute("deleteConsResponse", [Namespace]:="http://convio.com/crm/v1.0", IsNullable:=False)> _
Public Class deleteConsResult
    
    Private successField As Boolean
    
    ''' <summary>
    ''' A Boolean with no Specified companion is always written. It reads as False when the element
    ''' is missing, so a missing element looks the same as a failure.
    ''' </summary>
    Public Property success() As Boolean
        Get
            Return Me.successField
        End Get
        Set(value As Boolean)
            Me.successField = value
        End Set
    End Property
End Class
