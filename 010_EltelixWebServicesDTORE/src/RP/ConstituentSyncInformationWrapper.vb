Imports Eltelix.WebServices.DTO
Imports System.Collections.Generic
Imports System.Runtime.Serialization

Namespace RP
  ''' <summary>
  ''' Contains the sync information of a constituent
  ''' </summary>
  <DataContract(Namespace:="http://contracts.example/")> _
  Public NotInheritable Class ConstituentSyncInformationWrapper
    Inherits ServiceCallResponseWrapper

    ''' <summary>
    ''' Code-built instances start with an empty object; deserialization skips constructors, so a
    ''' reply lacking this member leaves it Nothing.
    ''' </summary>
    Public Sub New()
      Me.ConstituentSyncInformation = New ConstituentSyncInformation
    End Sub

    ''' <summary>
    ''' Constituent sync information dto
    ''' </summary>
    <DataMember(Name:="constituentSyncInformation")> _
    Public Property ConstituentSyncInformation() As ConstituentSyncInformation

  End Class

  ''' <summary>
  ''' Contains a collection of constituents
  ''' </summary>
  <DataContract(Namespace:="http://contracts.example/")> _
  Public NotInheritable Class ConstituentSyncInformationListWrapper
    Inherits ServiceCallResponseWrapper

    ''' <summary>
    ''' Callers can Add at once; a deserialized reply bypasses this and may hold Nothing.
    ''' </summary>
    Public Sub New()
      ConstituentSyncInformationList = New List(Of ConstituentSyncInformation)
    End Sub

    ''' <summary>
    ''' The sync information of the constituents
    ''' </summary>
    <DataMember(Name:="constituentSyncInformationList")> _
    Public Property ConstituentSyncInformationList() As List(Of ConstituentSyncInformation)

  End Class
End Namespace
