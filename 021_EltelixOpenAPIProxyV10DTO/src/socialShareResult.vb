' Response to logging a social share, read from logSocialShareResponse and carrying one
' identifier.
Option Strict On
Option Explicit On



<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0"), _
 System.Xml.Serialization.XmlRootAttribute("logSocialShareResponse", [Namespace]:="http://convio.com/crm/v1.0", IsNullable:=false)> _
Public Class socialShareResult
    
    Private idField As String
    
    ''' <summary>
    ''' Typed xs:nonNegativeInteger in the XML but held as text, so no range or format check happens
    ''' here.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")> _
    Public Property id() As String
        Get
            Return Me.idField
        End Get
        Set
            Me.idField = value
        End Set
    End Property
End Class
