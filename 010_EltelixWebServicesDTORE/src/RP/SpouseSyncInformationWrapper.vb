Imports Eltelix.WebServices.DTO
Imports System.Runtime.Serialization

Namespace RP
  ''' <summary>
  ''' Spouse sync information of a constituent
  ''' </summary>
  <DataContract(Namespace:="http://contracts.example/")> _
  Public NotInheritable Class SpouseSyncInformationWrapper
    Inherits ServiceCallResponseWrapper


    ''' <summary>
    ''' Pre-filled so an empty spouse object is written unless it is set to Nothing, since
    ''' EmitDefaultValue drops only Nothing; deserializing skips this constructor.
    ''' </summary>
    Public Sub New()
      Me.SpouseSyncInformation = New SpouseSyncInformation
    End Sub
    ''' <summary>
    ''' Constituent Id
    ''' </summary>
    <DataMember(Name:="constituentID", EmitDefaultValue:=False)> _
    Public Property constituentID() As String

    ''' <summary>
    ''' Constituent Spouse information dto
    ''' </summary>
    <DataMember(Name:="spouseSyncInformation", EmitDefaultValue:=False)> _
    Public Property SpouseSyncInformation() As SpouseSyncInformation

    ''' <summary>
    ''' Error message. Should be empty if error did not occur.
    ''' </summary>
    <DataMember(Name:="errorMessage", EmitDefaultValue:=False)> _
    Public Property ErrorMessage() As String

  End Class
End Namespace
