' Extends TableEntry with one optional string, "universalFieldName", which is left out of the
' serialized form whenever it is Nothing.
Imports System.Runtime.Serialization

Namespace LO
    <DataContract([Namespace]:="http://eltelix.com/")>
    Public NotInheritable Class TableEntryMapping
        Inherits TableEntry

        Private _UniversalFieldName As String

        ''' <summary>
        ''' Sets nothing; the mapping name stays Nothing until assigned.
        ''' </summary>
        Public Sub New()

        End Sub
        <DataMember(Name:="universalFieldName", EmitDefaultValue:=False)>
        Public Property UniversalFieldName() As String
            Get
                Return _UniversalFieldName
            End Get
            Set(value As String)
                _UniversalFieldName = value
            End Set
        End Property

    End Class
End Namespace
