' Maps the getCaptainsMessageResponse root element onto two values: the message text and a flag
' saying whether that text can be edited.
Imports System.Xml.Serialization
Imports System.ComponentModel

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
System.SerializableAttribute(), _
System.Diagnostics.DebuggerStepThroughAttribute(), _
System.ComponentModel.DesignerCategoryAttribute("code"), _
System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0"), _
System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://convio.com/crm/v1.0", ElementName:="getCaptainsMessageResponse", IsNullable:=False)> _
Public Class getCaptainsMessageResult

    ''' <summary>
    ''' Nothing when the message element is missing. An empty element yields an empty string
    ''' instead.
    ''' </summary>
    Private messageField As String

    ''' <summary>
    ''' A missing editable element leaves this at the Boolean default False, so absence reads the
    ''' same as a reply saying the message is not editable.
    ''' </summary>
    Private editableField As Boolean

    Public Property message() As String
        Get
            Return Me.messageField
        End Get
        Set(ByVal value As String)
            Me.messageField = value
        End Set
    End Property

    Public Property editable() As Boolean
        Get
            Return Me.editableField
        End Get
        Set(ByVal value As Boolean)
            Me.editableField = value
        End Set
    End Property
End Class
