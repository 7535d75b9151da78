' Data contract holding basic organization details. Members that are Nothing are left out when
' serialized, and MatchesGifts is passed as free text rather than a Boolean.
Imports System.Runtime.Serialization

<DataContract()> _
Public NotInheritable Class OrganizationDetails
    Public Sub New()
    End Sub

    <DataMember(Name:="organizationId", EmitDefaultValue:=False)> _
    Public Property OrganizationID() As Integer?

    <DataMember(Name:="name", EmitDefaultValue:=False)> _
    Public Property Name() As String

    <DataMember(Name:="industry", EmitDefaultValue:=False)> _
    Public Property Industry() As String

    <DataMember(Name:="matchesGifts", EmitDefaultValue:=False)> _
    Public Property MatchesGifts() As String
End Class
