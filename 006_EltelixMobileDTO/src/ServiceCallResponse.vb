Imports System.Runtime.Serialization

' Some application services still derive off ServiceCallResponse a services on the client
' typecast the response into ServiceCallResponse - establishing the literal ServiceCallResponse
' here for the sake of the client bits until we remove this
<DataContract()> Public Class ServiceCallResponse

    ''' <summary>
    ''' This is nullable, so a return code of 0 is still sent and only Nothing is dropped.
    ''' </summary>
    <DataMember(Name:="returnCode", EmitDefaultValue:=False)> Public Property ReturnCode As Integer?
    <DataMember(Name:="message", EmitDefaultValue:=False)> Public Property Message As String
    ''' <summary>
    ''' This is a plain Long, so an ID of 0 is never written and reads back as 0 when absent.
    ''' </summary>
    <DataMember(Name:="id", EmitDefaultValue:=False)> Public Property ID As Long
    <DataMember(Name:="tag", EmitDefaultValue:=False)> Public Property Tag As String
    <DataMember(Name:="numberFormatInfo", EmitDefaultValue:=False)> Public Property NumberFormatInfo As NumberFormatInfo
    <DataMember(Name:="version", EmitDefaultValue:=False)> Public Property Version As String

End Class
