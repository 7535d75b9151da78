Imports Eltelix.WebServices.DTO
Imports System.Runtime.Serialization

Namespace RP
  ''' <summary>
  ''' Contains a list of solicitors
  ''' </summary>
  <DataContract(Namespace:="http://contracts.example/")> _
  Public NotInheritable Class SolicitorInfoListWrapper
    Inherits ServiceCallResponseWrapper

    ''' <summary>
    ''' An empty list is written as an empty element; deserialization skips this constructor, so a
    ''' missing element yields Nothing.
    ''' </summary>
    Public Sub New()
      Me.Solicitors = New List(Of SolicitorInfo)
    End Sub

    ''' <summary>
    ''' List of SolicitorInfo
    ''' </summary>
    <DataMember(Name:="solicitorinfo")> _
    Public Property Solicitors() As List(Of SolicitorInfo)

  End Class
End Namespace
