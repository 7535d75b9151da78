Imports Eltelix.WebServices.DTO
Imports System.Runtime.Serialization

Namespace RP
  ''' <summary>
  ''' Spouse sync information information returned from RE web service
  ''' </summary>
  <DataContract(Namespace:="http://contracts.example/")> _
  Public NotInheritable Class SpouseSyncInformationListWrapper
    Inherits ServiceCallResponseWrapper


    ''' <summary>
    ''' EmitDefaultValue is False, so only a Nothing list is left out; this empty list is still
    ''' written as an empty element.
    ''' </summary>
    Public Sub New()
      SpouseSyncInformationList = New List(Of SpouseSyncInformationWrapper)
    End Sub


    ''' <summary>
    ''' The key attributes of the Spouse SyncInformation
    ''' </summary>
    <DataMember(EmitDefaultValue:=False, Name:="spouseSyncInformationList")> _
    Public Property SpouseSyncInformationList() As List(Of SpouseSyncInformationWrapper)

  End Class

End Namespace
