Imports System.Runtime.Serialization

''' <summary>
''' An action recorded against a constituent. Written from what the adapters set and read;
''' also built into Eltelix.WebServices.DTO (012 links this file).
''' </summary>
<DataContract()> Public NotInheritable Class Action
    ''' <summary>
    ''' Nullable IDs let an unset key be told apart from zero. With EmitDefaultValue False, an ID
    ''' left as Nothing is left out of the serialized output rather than written as null.
    ''' </summary>
    <DataMember(Name:="actionId", EmitDefaultValue:=False)> Public Property ActionID As Integer?
    <DataMember(Name:="constituentId", EmitDefaultValue:=False)> Public Property ConstituentID As Integer?
    <DataMember(Name:="individualId", EmitDefaultValue:=False)> Public Property IndividualID As Integer?
    <DataMember(Name:="organizationId", EmitDefaultValue:=False)> Public Property OrganizationID As Integer?
    <DataMember(Name:="name", EmitDefaultValue:=False)> Public Property Name As String
    <DataMember(Name:="category", EmitDefaultValue:=False)> Public Property Category As String
    <DataMember(Name:="type", EmitDefaultValue:=False)> Public Property Type As String
    ''' <summary>
    ''' Complete is a plain Boolean, so False is its default and is never written. A reader that
    ''' finds no "complete" member gets False again, so the value still round-trips.
    ''' </summary>
    <DataMember(Name:="complete", EmitDefaultValue:=False)> Public Property Complete As Boolean
    ''' <summary>
    ''' The brackets are needed because Date is a Visual Basic keyword. An unset value holds
    ''' Date.MinValue, which is the type default, so it is omitted from the output.
    ''' </summary>
    <DataMember(Name:="date", EmitDefaultValue:=False)> Public Property [Date] As Date
    ''' <summary>Comma-separated solicitor names.</summary>
    <DataMember(Name:="solicitors", EmitDefaultValue:=False)> Public Property Solicitors As String
    <DataMember(Name:="note", EmitDefaultValue:=False)> Public Property Note As String
    ''' <summary>
    ''' MyAction follows the same rule as Complete: only True appears on the wire.
    ''' </summary>
    <DataMember(Name:="myAction", EmitDefaultValue:=False)> Public Property MyAction As Boolean
End Class
