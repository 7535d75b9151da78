Imports Eltelix.WebServices.DTO
Imports System.Runtime.Serialization

Namespace RP
  ''' <summary>
  ''' RatingInfo for an element
  ''' </summary>
  <DataContract(Namespace:="http://contracts.example/")> _
  Public NotInheritable Class RatingInfo

    ''' <summary>
    ''' Rating ID
    ''' </summary>
    <DataMember(Name:="ratingid", EmitDefaultValue:=False)> _
    Public Property RatingID() As Integer

    ''' <summary>
    ''' Rating code type value
    ''' </summary>
    <DataMember(Name:="codetypevalue", EmitDefaultValue:=False)> _
    Public Property CodeTypeValue() As Integer

    ''' <summary>
    ''' Rating code description
    ''' </summary>
    <DataMember(Name:="codedescription", EmitDefaultValue:=False)> _
    Public Property CodeDescription() As String

    ''' <summary>
    ''' Rating value
    ''' </summary>
    <DataMember(Name:="ratingvalue", EmitDefaultValue:=False)> _
    Public Property RatingValue() As String

    ''' <summary>
    ''' Source
    ''' </summary>
    <DataMember(Name:="source", EmitDefaultValue:=False)> _
    Public Property [Source]() As String

    ''' <summary>
    ''' Rating data Type. Ex: Amount, Text.. etc
    ''' </summary>
    <DataMember(Name:="ratingdatatype", EmitDefaultValue:=False)> _
    Public Property RatingDataType() As String

    ''' <summary>
    ''' Notes regarding rating
    ''' </summary>
    <DataMember(Name:="notes", EmitDefaultValue:=False)> _
    Public Property Notes() As String

  End Class
End Namespace
