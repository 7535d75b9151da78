' Holds a team search reply: a total count and a single teamSearchResults object, both read from
' getTeamSearchByInfoResponse.
Imports System.Xml.Serialization
Imports System.ComponentModel

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
System.SerializableAttribute(), _
System.Diagnostics.DebuggerStepThroughAttribute(), _
System.ComponentModel.DesignerCategoryAttribute("code"), _
System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0"), _
System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://convio.com/crm/v1.0", ElementName:="getTeamSearchByInfoResponse", IsNullable:=False)> _
Public Class getTeamSearchByInfoResult

    Private totalNumberResultsField As String

    Private teamField As teamSearchResults

    ''' <summary>
    ''' The XML type is xs:integer, but it is carried as String. Parse it before doing arithmetic,
    ''' and expect Nothing when the element is absent.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")> _
    Public Property totalNumberResults() As String
        Get
            Return Me.totalNumberResultsField
        End Get
        Set(ByVal value As String)
            Me.totalNumberResultsField = value
        End Set
    End Property

    ''' <summary>
    ''' Holds one teamSearchResults object under the team element, not an array, unlike the list
    ''' properties of the other search replies. It is Nothing when no team element appears.
    ''' </summary>
    Public Property team() As teamSearchResults
        Get
            Return Me.teamField
        End Get
        Set(ByVal value As teamSearchResults)
            Me.teamField = value
        End Set
    End Property
End Class
