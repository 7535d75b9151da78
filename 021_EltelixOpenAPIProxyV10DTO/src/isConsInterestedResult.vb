' Response answering whether a constituent is interested, read from isConsInterestedResponse with
' a single flag.
Option Strict On
Option Explicit On



<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0"), _
 System.Xml.Serialization.XmlRootAttribute("isConsInterestedResponse", [Namespace]:="http://convio.com/crm/v1.0", IsNullable:=False)> _
Public Class isConsInterestedResult
    
    Private interestedField As Boolean
    
    ''' <summary>
    ''' Always written. It reads as False when the element is missing, so a missing answer looks
    ''' like a no.
    ''' </summary>
    Public Property interested() As Boolean
        Get
            Return Me.interestedField
        End Get
        Set(value As Boolean)
            Me.interestedField = value
        End Set
    End Property
End Class
