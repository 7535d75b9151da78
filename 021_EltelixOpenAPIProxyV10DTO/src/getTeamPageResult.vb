' Unwraps getTeamPageResponse into a single teamPage object.
Imports System.Xml.Serialization

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
System.SerializableAttribute(), _
System.Diagnostics.DebuggerStepThroughAttribute(), _
System.ComponentModel.DesignerCategoryAttribute("code"), _
System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0"), _
System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://convio.com/crm/v1.0", ElementName:="getTeamPageResponse", IsNullable:=False)> _
Public Class getTeamPageResult

    ''' <summary>
    ''' Nothing when the teamPage child is missing. By contrast, updateTeamPageResult returns only a
    ''' success flag, not the page.
    ''' </summary>
    Private teamPageField As teamPage

    Public Property teamPage() As teamPage
        Get
            Return Me.teamPageField
        End Get
        Set(ByVal value As teamPage)
            Me.teamPageField = value
        End Set
    End Property
End Class
