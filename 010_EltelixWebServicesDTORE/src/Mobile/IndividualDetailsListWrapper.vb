' Returns a list of IndividualDetails under the "details" member of a ServiceCallResponseWrapper
' response.
Imports System.Collections.Generic
Imports System.Runtime.Serialization

Namespace Mobile
    <DataContract([Namespace]:="http://eltelix.com/")> _
    Public NotInheritable Class IndividualDetailsListWrapper
        Inherits ServiceCallResponseWrapper

        Private _Details As List(Of IndividualDetails)

        Public Sub New()
            Details = New List(Of IndividualDetails)
        End Sub
        ''' <summary>
        ''' Always emitted; since the constructor fills it with an empty list, an empty result
        ''' serializes as an empty collection.
        ''' </summary>
        <DataMember(Name:="details")> _
Public Property Details() As List(Of IndividualDetails)
            Get
                Return _Details
            End Get
            Set(value As List(Of IndividualDetails))
                _Details = value
            End Set
        End Property
    End Class
End Namespace
