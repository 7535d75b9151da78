Imports Eltelix.WebServices.DTO
Imports System.Runtime.Serialization

Namespace RP
  ''' <summary>
  ''' SolicitorInfo for an Solicitor
  ''' </summary>
  <DataContract(Namespace:="http://contracts.example/")> _
  Public NotInheritable Class SolicitorInfo

    ''' <summary>
    ''' Assignment id
    ''' </summary>
    <DataMember(Name:="re7recordid", EmitDefaultValue:=False)> _
    Public Property RE7RecordID() As Integer

    ''' <summary>
    ''' Solicitor full name
    ''' </summary>
    <DataMember(Name:="fullName", EmitDefaultValue:=False)> _
    Public Property FullName() As String 

    ''' <summary>
    ''' Is the constituent primary or secondary solicitor?
    ''' </summary>
    <DataMember(Name:="type", EmitDefaultValue:=False)> _
    Public Property Type() As String


    ''' <summary>
    ''' Start date of assignment
    ''' </summary>
    <DataMember(Name:="startDate", EmitDefaultValue:=False)> _
    Public Property StartDate() As DateTime

    ''' <summary>
    ''' End date of assignment
    ''' </summary>
    <DataMember(Name:="endDate", EmitDefaultValue:=False)> _
    Public Property EndDate() As DateTime


  End Class
End Namespace
