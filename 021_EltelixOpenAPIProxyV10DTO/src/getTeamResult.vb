' Exposes the single team object carried by getTeamResponse.
Imports System.Xml.Serialization
Imports System.ComponentModel

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
System.SerializableAttribute(), _
System.Diagnostics.DebuggerStepThroughAttribute(), _
System.ComponentModel.DesignerCategoryAttribute("code"), _
System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0"), _
System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://convio.com/crm/v1.0", ElementName:="getTeamResponse", IsNullable:=False)> _
Public Class getTeamResult

    ''' <summary>
    ''' Nothing when no team element is present. getTeamSearchByInfoResult uses a different type,
    ''' teamSearchResults, under the same element name.
    ''' </summary>
    Private teamField As team

    Public Property team() As team
        Get
            Return Me.teamField
        End Get
        Set(ByVal value As team)
            Me.teamField = value
        End Set
    End Property
End Class
