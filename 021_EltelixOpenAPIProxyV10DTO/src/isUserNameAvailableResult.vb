' Response reporting whether a user name is free, read from isUserNameAvailableResponse with one
' flag.
Option Strict On
Option Explicit On


<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0"), _
 System.Xml.Serialization.XmlRootAttribute("isUserNameAvailableResponse", [Namespace]:="http://convio.com/crm/v1.0", IsNullable:=false)> _
Public Class isUserNameAvailableResult
    
    Private availableField As Boolean
    
    ''' <summary>
    ''' Always serialized. It defaults to False when absent, so a missing element reads as
    ''' unavailable.
    ''' </summary>
    Public Property available() As Boolean
        Get
            Return Me.availableField
        End Get
        Set
            Me.availableField = value
        End Set
    End Property
End Class
