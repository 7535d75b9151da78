Imports Eltelix.WebServices.DTO
Imports System.Runtime.Serialization

Namespace RP
  ''' <summary>
  ''' A link value and its type
  ''' </summary>
  <DataContract(Namespace:="http://contracts.example/")> _
    Public NotInheritable Class LinkValue

    ''' <summary>
    ''' No parameterless constructor is needed, since DataContractSerializer never calls one;
    ''' Nothing arguments are kept and then left out when serialized.
    ''' </summary>
    Public Sub New(ByVal value As String, ByVal linkType As String)
      Me.Value = value
      Me.LinkType = linkType

    End Sub


    ''' <summary>
    ''' The type of link. E.g. supporting information, descriptor, link, "join text" or "General Info URL"
    ''' </summary>
    <DataMember(Name:="linkType", EmitDefaultValue:=False)> _
    Public Property LinkType() As String

    ''' <summary>
    ''' The link value itself. 
    ''' </summary>
    <DataMember(Name:="value", EmitDefaultValue:=False)> _
    Public Property Value() As String


  End Class

End Namespace
