' Wraps a list of TableEntryMapping items as the "phoneTypes" member of a response, serialized
' alongside whatever ServiceCallResponseWrapper contributes.
Imports System.Collections.Generic
Imports System.Runtime.Serialization

Namespace LO
    <DataContract([Namespace]:="http://eltelix.com/")> _
    Public NotInheritable Class PhoneTypeListWrapper
        Inherits ServiceCallResponseWrapper

        Private _PhoneTypes As List(Of TableEntryMapping)

        ''' <summary>
        ''' Starts empty so callers can Add without a null check; an unfilled response serializes as
        ''' an empty list rather than null.
        ''' </summary>
        Public Sub New()
            PhoneTypes = New List(Of TableEntryMapping)
        End Sub
        <DataMember(Name:="phoneTypes")> _
Public Property PhoneTypes() As List(Of TableEntryMapping)
            Get
                Return _PhoneTypes
            End Get
            Set(value As List(Of TableEntryMapping))
                _PhoneTypes = value
            End Set
        End Property
    End Class
End Namespace
