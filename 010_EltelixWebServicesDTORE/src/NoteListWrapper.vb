' Returns a list of Note items under "notes" in a ServiceCallResponseWrapper response.
Imports System.Collections.Generic
Imports System.Runtime.Serialization

<DataContract([Namespace]:="http://eltelix.com/")> _
Public NotInheritable Class NoteListWrapper
    Inherits ServiceCallResponseWrapper
    
    Private _Notes As List(Of Note)
    ''' <summary>
    ''' Starts empty, and the member is always written, so no notes serialize as an empty list.
    ''' </summary>
    Public Sub New()
        Notes = New List(Of Note)
    End Sub
    <DataMember(Name:="notes")> _
    Public Property Notes() As List(Of Note)
        Get
            Return _Notes
        End Get
        Set(value As List(Of Note))
            _Notes = value
        End Set
    End Property
End Class
