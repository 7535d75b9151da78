Imports System.Runtime.Serialization

''' <summary>
''' Only members marked DataMember take part in DataContract serialization, so ID is neither
''' written nor read by that serializer.
''' </summary>
<DataContract()> Public Class UserCredentials
    Public Sub New()
    End Sub

    <DataMember(Name:="user", EmitDefaultValue:=False)> Public Property User As String
    <DataMember(Name:="password", EmitDefaultValue:=False)> Public Property Password As String
    ''' <summary>
    ''' A database number of 0 is still sent and only Nothing is dropped.
    ''' </summary>
    <DataMember(Name:="databaseNumber", EmitDefaultValue:=False)> Public Property DatabaseNumber As Integer?
    ' Anonymous types (defined by the extension in MobileApp via anonymous type initializers)
    ' come through from devices as actual objects, and not from from a string-based deserialization
    ' stream. As a result, we need to keep these properties unaltered to deserialize
    ' properly. i.e. We can only apply a DataMember attribute for properties that we know
    ' are going to come through as name-based objects/properties (as it is from _our_ string-based
    ' serializers)
    Public Property ID As Long
    <DataMember(Name:="key", EmitDefaultValue:=False)> Public Property Key As String
    <DataMember(Name:="deviceId", EmitDefaultValue:=False)> Public Property DeviceId As String
End Class
