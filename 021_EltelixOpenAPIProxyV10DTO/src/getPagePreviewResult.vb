' Holds the preview address returned for a page. It binds to the root element
' getPersonalPagePreviewResponse, whose name differs from the class name.
Imports System.Xml.Serialization
Imports System.ComponentModel

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
System.SerializableAttribute(), _
System.Diagnostics.DebuggerStepThroughAttribute(), _
System.ComponentModel.DesignerCategoryAttribute("code"), _
System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0"), _
System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://convio.com/crm/v1.0", ElementName:="getPersonalPagePreviewResponse", IsNullable:=False)> _
Public Class getPagePreviewResult

    ''' <summary>
    ''' Kept as a plain String and not parsed or checked as a URI here. It is Nothing when the
    ''' element is missing.
    ''' </summary>
    Private previewUrlField As String

    Public Property previewUrl() As String
        Get
            Return Me.previewUrlField
        End Get
        Set(ByVal value As String)
            Me.previewUrlField = value
        End Set
    End Property
End Class
