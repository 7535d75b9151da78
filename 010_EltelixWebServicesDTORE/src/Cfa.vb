Imports System.Runtime.Serialization

' Campaign/fund/appeal base, batches and attributes the RE adapter (001) and services (020) use,
' written from their callers.

''' <summary>A campaign, fund, appeal or package: its ID, "Description (code)" and the limits it carries.</summary>
<DataContract(Namespace:="http://eltelix.com/")>
Public Class CfaBase
    ''' <summary>
    ''' ID has no EmitDefaultValue setting, so it is always written, 0 included; Description is left
    ''' out of the payload when it is Nothing.
    ''' </summary>
    <DataMember(Name:="id")> Public Property ID As Integer
    <DataMember(Name:="description", EmitDefaultValue:=False)> Public Property Description As String
    ''' <summary>
    ''' Limits is written even when Nothing, appearing as a nil element.
    ''' </summary>
    <DataMember(Name:="limits")> Public Property Limits As CfaLimits
End Class

''' <summary>
''' Campaign and Appeal add no members; the separate contract types let each list wrapper name its
''' own element type under the same namespace.
''' </summary>
<DataContract(Namespace:="http://eltelix.com/")>
Public NotInheritable Class Campaign
    Inherits CfaBase
End Class

<DataContract(Namespace:="http://eltelix.com/")>
Public NotInheritable Class Appeal
    Inherits CfaBase
End Class

<DataContract(Namespace:="http://eltelix.com/")>
Public NotInheritable Class CampaignListWrapper
    Inherits ServiceCallResponseWrapper
    ''' <summary>
    ''' The initializer gives callers that construct the wrapper an empty list to fill;
    ''' DataContractSerializer does not run constructors when reading, so a reply without this
    ''' member leaves it Nothing.
    ''' </summary>
    <DataMember(Name:="campaigns")> Public Property Campaigns As List(Of Campaign) = New List(Of Campaign)
End Class

<DataContract(Namespace:="http://eltelix.com/")>
Public NotInheritable Class AppealListWrapper
    Inherits ServiceCallResponseWrapper
    <DataMember(Name:="appeals")> Public Property Appeals As List(Of Appeal) = New List(Of Appeal)
End Class

''' <summary>An open gift batch.</summary>
<DataContract(Namespace:="http://eltelix.com/")>
Public NotInheritable Class Batch
    ''' <summary>
    ''' Nullable ID: an unset ID (Nothing) is omitted, while 0 is still sent.
    ''' </summary>
    <DataMember(Name:="id", EmitDefaultValue:=False)> Public Property ID As Integer?
    <DataMember(Name:="number", EmitDefaultValue:=False)> Public Property Number As String
    <DataMember(Name:="description", EmitDefaultValue:=False)> Public Property Description As String
End Class

<DataContract(Namespace:="http://eltelix.com/")>
Public NotInheritable Class BatchListWrapper
    Inherits ServiceCallResponseWrapper
    <DataMember(Name:="batches")> Public Property Batches As List(Of Batch) = New List(Of Batch)
End Class

<DataContract(Namespace:="http://eltelix.com/")>
Public NotInheritable Class AttributeType
    <DataMember(Name:="id", EmitDefaultValue:=False)> Public Property ID As Integer?
    <DataMember(Name:="name", EmitDefaultValue:=False)> Public Property Name As String
    ''' <summary>
    ''' DataType and RecordType are always written, so an unset value goes out as the enum's default
    ''' value.
    ''' </summary>
    <DataMember(Name:="dataType")> Public Property DataType As AttributeDataType
    <DataMember(Name:="recordType")> Public Property RecordType As AttributeRecordType
End Class

<DataContract(Namespace:="http://eltelix.com/")>
Public NotInheritable Class AttributeTypeListWrapper
    Inherits ServiceCallResponseWrapper
    <DataMember(Name:="attributeTypes")> Public Property AttributeTypes As List(Of AttributeType) = New List(Of AttributeType)
End Class

''' <summary>An attribute of a record: its type, value and details.</summary>
<DataContract(Namespace:="http://eltelix.com/")>
Public NotInheritable Class Attribute
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Sets the two fields needed to add an attribute value; the other members keep their defaults
    ''' and so are omitted on the wire.
    ''' </summary>
    Public Sub New(attributeTypeId As Integer, value As String)
        Me.AttributeTypeID = attributeTypeId
        Me.Value = value
    End Sub

    ''' <summary>
    ''' With EmitDefaultValue False on non-nullable types, a RecordID of 0, an AttributeTypeID of 0
    ''' and a Date of Date.MinValue are all left out, so a receiver cannot tell them from absent
    ''' members.
    ''' </summary>
    <DataMember(Name:="recordId", EmitDefaultValue:=False)> Public Property RecordID As Integer
    <DataMember(Name:="attributeTypeId", EmitDefaultValue:=False)> Public Property AttributeTypeID As Integer
    <DataMember(Name:="category", EmitDefaultValue:=False)> Public Property Category As String
    <DataMember(Name:="value", EmitDefaultValue:=False)> Public Property Value As String
    <DataMember(Name:="comments", EmitDefaultValue:=False)> Public Property Comments As String
    <DataMember(Name:="date", EmitDefaultValue:=False)> Public Property [Date] As Date
End Class
