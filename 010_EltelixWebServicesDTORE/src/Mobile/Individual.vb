' Holds a summary of one person for list responses: an optional id, name parts, spouse, position,
' business, a single address string and a favorite flag. Every member uses EmitDefaultValue False,
' so unset values simply disappear from the serialized output.
Imports System.Runtime.Serialization

Namespace Mobile
    <DataContract([Namespace]:="http://eltelix.com/")> _
    Public NotInheritable Class Individual

        ''' <summary>
        ''' Nullable so an unknown id can be left out; a real 0 is not the Nullable default and is
        ''' still written.
        ''' </summary>
        Private _IndividualID As Int32?
        Private _LastName As String
        Private _Name As String
        Private _SpouseName As String
        Private _Position As String
        Private _Business As String
        ''' <summary>
        ''' A single free-form string, unlike IndividualProfile, which carries structured Address
        ''' objects.
        ''' </summary>
        Private _Address As String
        ''' <summary>
        ''' Three states on the wire: Nothing omits the member, while False and True are both
        ''' written, so a receiver can tell "not known" from "not a favorite".
        ''' </summary>
        Private _IsFavorite As Boolean?

        ''' <summary>
        ''' Leaves every field at its default, so a fresh instance serializes with no members at
        ''' all.
        ''' </summary>
        Public Sub New()

        End Sub
        <DataMember(Name:="individualId", EmitDefaultValue:=False)> _
Public Property IndividualID() As Int32?
            Get
                Return _IndividualID
            End Get
            Set(value As Int32?)
                _IndividualID = value
            End Set
        End Property
        ''' <summary>
        ''' Each string is omitted when Nothing; an empty string still appears.
        ''' </summary>
        <DataMember(Name:="lastName", EmitDefaultValue:=False)> _
        Public Property LastName() As String
            Get
                Return _LastName
            End Get
            Set(value As String)
                _LastName = value
            End Set
        End Property
        <DataMember(Name:="name", EmitDefaultValue:=False)> _
        Public Property Name() As String
            Get
                Return _Name
            End Get
            Set(value As String)
                _Name = value
            End Set
        End Property
        <DataMember(Name:="spouseName", EmitDefaultValue:=False)> _
        Public Property SpouseName() As String
            Get
                Return _SpouseName
            End Get
            Set(value As String)
                _SpouseName = value
            End Set
        End Property
        <DataMember(Name:="position", EmitDefaultValue:=False)> _
        Public Property Position() As String
            Get
                Return _Position
            End Get
            Set(value As String)
                _Position = value
            End Set
        End Property
        <DataMember(Name:="business", EmitDefaultValue:=False)> _
        Public Property Business() As String
            Get
                Return _Business
            End Get
            Set(value As String)
                _Business = value
            End Set
        End Property
        <DataMember(Name:="address", EmitDefaultValue:=False)> _
        Public Property Address() As String
            Get
                Return _Address
            End Get
            Set(value As String)
                _Address = value
            End Set
        End Property
        <DataMember(Name:="isFavorite", EmitDefaultValue:=False)> _
        Public Property IsFavorite() As Boolean?
            Get
                Return _IsFavorite
            End Get
            Set(value As Boolean?)
                _IsFavorite = value
            End Set
        End Property
    End Class
End Namespace
