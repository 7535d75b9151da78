' Maps getPersonalPageResponse to the single personalPage object it contains. By contrast,
' updatePersonalPageResult carries only a success flag.
Imports System.Xml.Serialization
Imports System.ComponentModel

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
System.SerializableAttribute(), _
System.Diagnostics.DebuggerStepThroughAttribute(), _
System.ComponentModel.DesignerCategoryAttribute("code"), _
System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0"), _
System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://convio.com/crm/v1.0", ElementName:="getPersonalPageResponse", IsNullable:=False)> _
Public Class getPersonalPageResult

    ''' <summary>
    ''' Nothing when the response has no personalPage element, so callers must check it before
    ''' reading the page.
    ''' </summary>
    Private personalPageField As personalPage

    Public Property personalPage() As personalPage
        Get
            Return Me.personalPageField
        End Get
        Set(ByVal value As personalPage)
            Me.personalPageField = value
        End Set
    End Property
End Class
