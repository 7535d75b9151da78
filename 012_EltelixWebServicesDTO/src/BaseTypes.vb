Imports System.Runtime.Serialization

' The classes linked in from 006 (see the .vbproj) declare no contract namespace; here they take
' this part's namespace, as UserCredentials does.
<Assembly: ContractNamespace("http://eltelix.com/", ClrNamespace:="Eltelix.WebServices.DTO")>

' Base types and list wrappers the RE adapter (001) and services (020) use, written from their callers.

<DataContract([Namespace]:="http://eltelix.com/")>
Public Class Address
    <DataMember(Name:="address", EmitDefaultValue:=False)> Public Property Address As String
    <DataMember(Name:="city", EmitDefaultValue:=False)> Public Property City As String
    <DataMember(Name:="state", EmitDefaultValue:=False)> Public Property State As String
    <DataMember(Name:="zip", EmitDefaultValue:=False)> Public Property Zip As String
    <DataMember(Name:="type", EmitDefaultValue:=False)> Public Property Type As String
    <DataMember(Name:="fullAddress", EmitDefaultValue:=False)> Public Property FullAddress As String
End Class

<DataContract([Namespace]:="http://eltelix.com/")>
Public Class EmailAddress
    <DataMember(Name:="type", EmitDefaultValue:=False)> Public Property Type As String
    <DataMember(Name:="email", EmitDefaultValue:=False)> Public Property Email As String
End Class

<DataContract([Namespace]:="http://eltelix.com/")>
Public Class PhoneNumber
    <DataMember(Name:="type", EmitDefaultValue:=False)> Public Property Type As String
    <DataMember(Name:="phone", EmitDefaultValue:=False)> Public Property Phone As String
End Class

<DataContract([Namespace]:="http://eltelix.com/")>
Public Class TableEntry
    <DataMember(Name:="id")> Public Property ID As Integer
    <DataMember(Name:="name", EmitDefaultValue:=False)> Public Property Name As String
End Class

<DataContract([Namespace]:="http://eltelix.com/")>
Public NotInheritable Class TableEntryListWrapper
    Inherits ServiceCallResponseWrapper
    <DataMember(Name:="tableEntries")> Public Property TableEntries As List(Of TableEntry) = New List(Of TableEntry)
End Class

<DataContract([Namespace]:="http://eltelix.com/")>
Public NotInheritable Class QueryListWrapper
    Inherits ServiceCallResponseWrapper
    <DataMember(Name:="queries")> Public Property Queries As List(Of Query) = New List(Of Query)
End Class

''' <summary>One page of a query's record IDs, and the ID of the stored result to page on.</summary>
<DataContract([Namespace]:="http://eltelix.com/")>
Public NotInheritable Class PagedQueryResultsWrapper
    Inherits ServiceCallResponseWrapper
    <DataMember(Name:="ids")> Public Property IDs As Integer()
    <DataMember(Name:="queryResultId")> Public Property QueryResultId As Integer
End Class
