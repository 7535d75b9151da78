' Has the same structure as the captains reply but binds to getTeamMembersResponse and member
' elements.
Imports System.Xml.Serialization
Imports System.ComponentModel
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
System.SerializableAttribute(), _
System.Diagnostics.DebuggerStepThroughAttribute(), _
System.ComponentModel.DesignerCategoryAttribute("code"), _
System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0"), _
System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://convio.com/crm/v1.0", ElementName:="getTeamMembersResponse", IsNullable:=False)> _
Public Class getTeamMembersResult

    Private memberField() As participantRecord

    ''' <summary>
    ''' Each member element yields one participantRecord. A response with no member elements leaves
    ''' the array Nothing rather than empty, so check it before looping.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("member")> _
    Public Property member() As participantRecord()
        Get
            Return Me.memberField
        End Get
        Set(ByVal value() As participantRecord)
            Me.memberField = value
        End Set
    End Property
End Class
