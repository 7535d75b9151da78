' Pairs a numeric QueryTypesId with a Type string as a plain data contract.
Imports System.Runtime.Serialization

<DataContract([Namespace]:="http://eltelix.com/")> _
Public NotInheritable Class QueryType

    Private _QueryTypesId As Int32
    Private _Type As String

    Public Sub New()

    End Sub
    ''' <summary>
    ''' Serialized as lowercase "querytypesid"; omitted when 0, so a receiver cannot tell 0 from an
    ''' absent id.
    ''' </summary>
    <DataMember(Name:="querytypesid", EmitDefaultValue:=False)> _
    Public Property QueryTypesId() As Int32
        Get
            Return _QueryTypesId
        End Get
        Set(value As Int32)
            _QueryTypesId = value
        End Set
    End Property
    ''' <summary>
    ''' Omitted when Nothing; an empty string is still written.
    ''' </summary>
    <DataMember(Name:="type", EmitDefaultValue:=False)> _
    Public Property Type() As String
        Get
            Return _Type
        End Get
        Set(value As String)
            _Type = value
        End Set
    End Property
End Class
