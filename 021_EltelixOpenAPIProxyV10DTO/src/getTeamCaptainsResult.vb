' Reads the captain elements of getTeamCaptainsResponse into participantRecord entries. The same
' type is used for team members and participant search results.
Imports System.Xml.Serialization
Imports System.ComponentModel


<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
System.SerializableAttribute(), _
System.Diagnostics.DebuggerStepThroughAttribute(), _
System.ComponentModel.DesignerCategoryAttribute("code"), _
System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0"), _
System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://convio.com/crm/v1.0", ElementName:="getTeamCaptainsResponse", IsNullable:=False)> _
Public Class getTeamCaptainsResult

    Private captainField() As participantRecord

    ''' <summary>
    ''' The XML element is named captain although the type is participantRecord. There is no
    ''' wrapper, and the array is Nothing when no captains are listed.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("captain")> _
    Public Property captain() As participantRecord()
        Get
            Return Me.captainField
        End Get
        Set(ByVal value() As participantRecord)
            Me.captainField = value
        End Set
    End Property
End Class
