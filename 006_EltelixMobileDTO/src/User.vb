Imports System.Runtime.Serialization

<DataContract()> Public NotInheritable Class User
    ' DataContract serialized properties
    <DataMember(Name:="firstName", EmitDefaultValue:=False)> Public Property FirstName As String
    <DataMember(Name:="lastName", EmitDefaultValue:=False)> Public Property LastName As String
    <DataMember(Name:="userName", EmitDefaultValue:=False)> Public Property UserName As String
    ''' <summary>
    ''' A count of 0 is still sent, so a missing field means Nothing rather than zero.
    ''' </summary>
    ' Set by the web-services user lists (001); left out when 0.
    <DataMember(Name:="userId", EmitDefaultValue:=False)> Public Property UserID As Integer
    <DataMember(Name:="alertCount", EmitDefaultValue:=False)> Public Property AlertCount As Integer?
End Class
