Imports System.Runtime.Serialization

' Attribute, code and e-mail rows of a constituent. Written from what the adapters set and read;
' also built into Eltelix.WebServices.DTO (012 links this file).

<DataContract()> Public NotInheritable Class ConstituentAttribute
    ''' <summary>
    ''' ConstituentID is nullable, so a row built without a key omits "constituentId" entirely
    ''' rather than sending 0.
    ''' </summary>
    <DataMember(Name:="constituentId", EmitDefaultValue:=False)> Public Property ConstituentID As Integer?
    <DataMember(Name:="category", EmitDefaultValue:=False)> Public Property Category As String
    <DataMember(Name:="comments", EmitDefaultValue:=False)> Public Property Comments As String
    ''' <summary>
    ''' The date is not nullable. An unset value is Date.MinValue, which is omitted, and a reader
    ''' that finds the member missing gets Date.MinValue back.
    ''' </summary>
    <DataMember(Name:="date", EmitDefaultValue:=False)> Public Property [Date] As Date
    <DataMember(Name:="description", EmitDefaultValue:=False)> Public Property Description As String
End Class

<DataContract()> Public NotInheritable Class ConstituentCode
    <DataMember(Name:="constituentId", EmitDefaultValue:=False)> Public Property ConstituentID As Integer?
    <DataMember(Name:="description", EmitDefaultValue:=False)> Public Property Description As String
    ''' <summary>
    ''' FromDate and ToDate follow the same rule. A range with no end can only be expressed as
    ''' Date.MinValue, and that value never appears in the serialized output.
    ''' </summary>
    <DataMember(Name:="fromDate", EmitDefaultValue:=False)> Public Property FromDate As Date
    <DataMember(Name:="toDate", EmitDefaultValue:=False)> Public Property ToDate As Date
End Class

<DataContract()> Public NotInheritable Class ConstituentEmailAddress
    ''' <summary>
    ''' Type and Email are written only when not Nothing. An empty string is still sent as "".
    ''' </summary>
    <DataMember(Name:="constituentId", EmitDefaultValue:=False)> Public Property ConstituentID As Integer?
    <DataMember(Name:="type", EmitDefaultValue:=False)> Public Property Type As String
    <DataMember(Name:="email", EmitDefaultValue:=False)> Public Property Email As String
End Class
