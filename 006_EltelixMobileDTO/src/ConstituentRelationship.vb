' Data contract for one relationship of a constituent, written under the camel-case names given to
' each member. Because every member sets EmitDefaultValue to False, a string or nullable member
' that is Nothing is left out of the serialized output.
Imports System.Runtime.Serialization

<DataContract()> _
Public NotInheritable Class ConstituentRelationship

    Public Sub New()
    End Sub

    <DataMember(Name:="constituentId", EmitDefaultValue:=False)> _
    Public Property ConstituentID() As Integer?

    <DataMember(Name:="relationshipId", EmitDefaultValue:=False)> _
    Public Property RelationshipID() As Integer?

    <DataMember(Name:="isConstituent", EmitDefaultValue:=False)> _
    Public Property IsConstituent() As Boolean?

    <DataMember(Name:="relationship", EmitDefaultValue:=False)> _
    Public Property Relationship() As String

    <DataMember(Name:="name", EmitDefaultValue:=False)> _
    Public Property Name() As String

    <DataMember(Name:="category", EmitDefaultValue:=False)> _
    Public Property Category() As String

    ''' <summary>
    ''' IsContact is a plain Boolean, so a value of False is also left out, while the nullable
    ''' IsConstituent omits only Nothing; a reader should treat a missing isContact as False.
    ''' </summary>
    <DataMember(Name:="isContact", EmitDefaultValue:=False)> _
    Public Property IsContact() As Boolean

    <DataMember(Name:="contactType", EmitDefaultValue:=False)> _
    Public Property ContactType() As String

End Class
