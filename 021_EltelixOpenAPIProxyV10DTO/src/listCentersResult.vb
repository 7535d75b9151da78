' Response listing centers as repeated center elements directly under a listCentersResponse root
' element.
Option Strict On
Option Explicit On



<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0"), _
 System.Xml.Serialization.XmlRootAttribute("listCentersResponse", [Namespace]:="http://convio.com/crm/v1.0", IsNullable:=False)> _
Public Class listCentersResult
    
    Private centerField() As centerSummary
    
    ''' <summary>
    ''' Flattened array with no wrapper element. A Nothing array writes no center elements, and each
    ''' one read becomes one centerSummary entry.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("center")> _
    Public Property center() As centerSummary()
        Get
            Return Me.centerField
        End Get
        Set(value As centerSummary())
            Me.centerField = value
        End Set
    End Property
End Class
