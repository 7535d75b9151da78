' Holds a participant search reply: a total count string and an array of participantRecord
' entries, both read from getParticipantsResponse.
Imports System.Xml.Serialization
Imports System.ComponentModel
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
System.SerializableAttribute(), _
System.Diagnostics.DebuggerStepThroughAttribute(), _
System.ComponentModel.DesignerCategoryAttribute("code"), _
System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0"), _
System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://convio.com/crm/v1.0", ElementName:="getParticipantsResponse", IsNullable:=False)> _
Public Class getParticipantsResult

    Private totalNumberResultsField As String

    Private participantField() As participantRecord

    ''' <summary>
    ''' The XML type is xs:integer but it maps to String, so convert it before arithmetic. It is a
    ''' separate element from the list, and nothing here ties it to participant.Length.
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
    ''' Each participant element becomes one entry, and no elements leave the array Nothing. The
    ''' same participantRecord type also fills the captain and member arrays of the team replies.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("participant")> _
    Public Property participant() As participantRecord()
        Get
            Return Me.participantField
        End Get
        Set(ByVal value() As participantRecord)
            Me.participantField = value
        End Set
    End Property
End Class
