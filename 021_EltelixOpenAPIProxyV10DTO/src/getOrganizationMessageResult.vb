' Carries the message text returned inside getOrganizationMessageResponse as a single string.
Imports System.Xml.Serialization

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
System.SerializableAttribute(), _
System.Diagnostics.DebuggerStepThroughAttribute(), _
System.ComponentModel.DesignerCategoryAttribute("code"), _
System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0"), _
System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://convio.com/crm/v1.0", ElementName:="getOrganizationMessageResponse", IsNullable:=False)> _
Public Class getOrganizationMessageResult

    ''' <summary>
    ''' Nothing when the message element is absent, while an empty element gives an empty string, so
    ''' callers can tell the two cases apart.
    ''' </summary>
    Private messageField As String

    Public Property message() As String
        Get
            Return Me.messageField
        End Get
        Set(ByVal value As String)
            Me.messageField = value
        End Set
    End Property
End Class
