' Returns a list of IndividualProfile items under "profiles" in a ServiceCallResponseWrapper
' response.
Imports System.Collections.Generic
Imports System.Runtime.Serialization

Namespace Mobile
    <DataContract([Namespace]:="http://eltelix.com/")> _
    Public NotInheritable Class IndividualProfileListWrapper
        Inherits ServiceCallResponseWrapper

        Private _Profiles As List(Of IndividualProfile)

        ''' <summary>
        ''' Starts the list empty so callers can Add directly; the member is always written, so no
        ''' results serialize as an empty list.
        ''' </summary>
        Public Sub New()
            Profiles = New List(Of IndividualProfile)
        End Sub
        <DataMember(Name:="profiles")> _
        Public Property Profiles() As List(Of IndividualProfile)
            Get
                Return _Profiles
            End Get
            Set(value As List(Of IndividualProfile))
                _Profiles = value
            End Set
        End Property
    End Class
End Namespace
