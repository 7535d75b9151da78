' Carries a list of RecordDetails as the "recordDetails" member of a ServiceCallResponseWrapper
' response.
Imports System.Collections.Generic
Imports System.Runtime.Serialization

Namespace LO
    <DataContract([Namespace]:="http://eltelix.com/")>
    Public NotInheritable Class RecordDetailsListWrapper
        Inherits ServiceCallResponseWrapper

        Private _RecordDetails As List(Of RecordDetails)

        ''' <summary>
        ''' Initializes through the property so the list is empty, not Nothing;
        ''' DataContractSerializer skips this constructor when deserializing.
        ''' </summary>
        Public Sub New()
            Me.RecordDetails = New List(Of RecordDetails)
        End Sub
        <DataMember(Name:="recordDetails")>
        Public Property RecordDetails() As List(Of RecordDetails)
            Get
                Return _RecordDetails
            End Get
            Set(value As List(Of RecordDetails))
                _RecordDetails = value
            End Set
        End Property
    End Class
End Namespace
