' Returns a list of Individual summaries under "individuals" in a ServiceCallResponseWrapper
' response.
Imports System.Collections.Generic
Imports System.Runtime.Serialization

Namespace Mobile
    <DataContract([Namespace]:="http://eltelix.com/")> _
    Public NotInheritable Class IndividualListWrapper
        Inherits ServiceCallResponseWrapper

        Private _Individuals As List(Of Individual)
        Public Sub New()
            Individuals = New List(Of Individual)
        End Sub
        ''' <summary>
        ''' Unlike most list wrappers here, this member is dropped when set to Nothing; the
        ''' constructor's empty list is still written.
        ''' </summary>
        <DataMember(Name:="individuals", EmitDefaultValue:=False)> _
        Public Property Individuals() As List(Of Individual)
            Get
                Return _Individuals
            End Get
            Set(value As List(Of Individual))
                _Individuals = value
            End Set
        End Property
    End Class
End Namespace
