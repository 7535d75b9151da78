' Response describing constituent fields as repeated field elements directly under a
' listConsFieldsResponse root.
Option Strict On
Option Explicit On



<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0"), _
 System.Xml.Serialization.XmlRootAttribute("listConsFieldsResponse", [Namespace]:="http://convio.com/crm/v1.0", IsNullable:=False)> _
Public Class listConsFieldsResult
    
    Private fieldField() As consFieldDescription
    
    ''' <summary>
    ''' Flattened array: one consFieldDescription entry per field element. A Nothing array writes no
    ''' field elements.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("field")> _
    Public Property field() As consFieldDescription()
        Get
            Return Me.fieldField
        End Get
        Set(value As consFieldDescription())
            Me.fieldField = value
        End Set
    End Property
End Class
