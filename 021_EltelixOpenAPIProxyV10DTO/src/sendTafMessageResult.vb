' Reduces the sendTafMessageResponse root element to a single Boolean success flag.
Imports System.Xml.Serialization
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
System.SerializableAttribute(), _
System.Diagnostics.DebuggerStepThroughAttribute(), _
System.ComponentModel.DesignerCategoryAttribute("code"), _
System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0"), _
System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://convio.com/crm/v1.0", ElementName:="sendTafMessageResponse", IsNullable:=False)> _
Public Class sendTafMessageResult

    ''' <summary>
    ''' Defaults to False when the success element is missing, so a missing flag reads the same as a
    ''' reported failure.
    ''' </summary>
    Private successField As Boolean

    Public Property success() As Boolean
        Get
            Return Me.successField
        End Get
        Set(ByVal value As Boolean)
            Me.successField = value
        End Set
    End Property
End Class
