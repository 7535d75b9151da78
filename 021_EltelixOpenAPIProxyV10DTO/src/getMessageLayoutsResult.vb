' Deserializes getMessageLayoutsResponse into an array of layout objects, one for each repeated
' layout child.
Imports System.Xml.Serialization

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
System.SerializableAttribute(), _
System.Diagnostics.DebuggerStepThroughAttribute(), _
System.ComponentModel.DesignerCategoryAttribute("code"), _
System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0"), _
System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://convio.com/crm/v1.0", ElementName:="getMessageLayoutsResponse", IsNullable:=False)> _
Public Class getMessageLayoutsResult

    Private layoutField() As layout

    ''' <summary>
    ''' There is no wrapper element around the list, and a response with no layout elements leaves
    ''' the array Nothing rather than zero-length.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("layout")> _
    Public Property layout() As layout()
        Get
            Return Me.layoutField
        End Get
        Set(ByVal value() As layout)
            Me.layoutField = value
        End Set
    End Property
End Class
