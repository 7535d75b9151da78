Imports System.Runtime.Serialization

''' <summary>
''' A constituent as listed to the mobile app. Written from what 014 sets and reads.
''' </summary>
<DataContract()> Public NotInheritable Class Constituent
    ''' <summary>
    ''' For String members, only Nothing counts as the default and is omitted. An empty string is
    ''' still written as "". The Name values, not the property names, form the wire contract.
    ''' Renaming a property leaves the format unchanged, but changing a Name breaks readers of the
    ''' old member name.
    ''' </summary>
    <DataMember(Name:="name", EmitDefaultValue:=False)> Public Property Name As String
    <DataMember(Name:="keyName", EmitDefaultValue:=False)> Public Property KeyName As String
    <DataMember(Name:="position", EmitDefaultValue:=False)> Public Property Position As String
    <DataMember(Name:="business", EmitDefaultValue:=False)> Public Property Business As String
    <DataMember(Name:="address", EmitDefaultValue:=False)> Public Property Address As String
    ''' <summary>
    ''' Unlike Action.Complete, this flag is nullable and has three states. Nothing is omitted,
    ''' while False is written explicitly because it is not the default of Boolean?.
    ''' </summary>
    <DataMember(Name:="isFavorite", EmitDefaultValue:=False)> Public Property IsFavorite As Boolean?
    ''' <summary>
    ''' IndividualID and OrganizationID are independent nullable values. Nothing here requires
    ''' exactly one of them to be set.
    ''' </summary>
    <DataMember(Name:="individualId", EmitDefaultValue:=False)> Public Property IndividualID As Integer?
    <DataMember(Name:="organizationId", EmitDefaultValue:=False)> Public Property OrganizationID As Integer?
    <DataMember(Name:="relationName", EmitDefaultValue:=False)> Public Property RelationName As String
End Class

''' <summary>
''' Each phone row carries its own ConstituentID. A flat list of rows therefore still records which
''' constituent each number belongs to.
''' </summary>
<DataContract()> Public NotInheritable Class ConstituentPhoneNumber
    <DataMember(Name:="constituentId", EmitDefaultValue:=False)> Public Property ConstituentID As Integer?
    <DataMember(Name:="type", EmitDefaultValue:=False)> Public Property Type As String
    <DataMember(Name:="phone", EmitDefaultValue:=False)> Public Property Phone As String
End Class

''' <summary>
''' Unlike the other contracts in this part, Address is not NotInheritable, so other classes can
''' derive from it.
''' </summary>
<DataContract()> Public Class Address
    ''' <summary>
    ''' Address, the three AddressLine members and FullAddress are separate strings. Setting one
    ''' does not fill in or change any other.
    ''' </summary>
    <DataMember(Name:="address", EmitDefaultValue:=False)> Public Property Address As String
    <DataMember(Name:="addressLine1", EmitDefaultValue:=False)> Public Property AddressLine1 As String
    <DataMember(Name:="addressLine2", EmitDefaultValue:=False)> Public Property AddressLine2 As String
    <DataMember(Name:="addressLine3", EmitDefaultValue:=False)> Public Property AddressLine3 As String
    <DataMember(Name:="city", EmitDefaultValue:=False)> Public Property City As String
    <DataMember(Name:="state", EmitDefaultValue:=False)> Public Property State As String
    <DataMember(Name:="zip", EmitDefaultValue:=False)> Public Property Zip As String
    <DataMember(Name:="county", EmitDefaultValue:=False)> Public Property County As String
    <DataMember(Name:="country", EmitDefaultValue:=False)> Public Property Country As String
    ''' <summary>
    ''' These members serialize as "nzCity" and "nzSuburb". Like every string here, they are dropped
    ''' from the output when Nothing.
    ''' </summary>
    <DataMember(Name:="nzCity", EmitDefaultValue:=False)> Public Property NZCity As String
    <DataMember(Name:="nzSuburb", EmitDefaultValue:=False)> Public Property NZSuburb As String
    <DataMember(Name:="type", EmitDefaultValue:=False)> Public Property Type As String
    <DataMember(Name:="fullAddress", EmitDefaultValue:=False)> Public Property FullAddress As String
End Class
