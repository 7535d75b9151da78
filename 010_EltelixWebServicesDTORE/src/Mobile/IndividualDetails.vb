' Carries the detailed view of one person: id, name, addressee, nickname, birthday, age, position,
' company, school, ClassOf text and a nested spouse relationship. All members are optional on the
' wire because each uses EmitDefaultValue False, and nothing is validated or derived; Age is
' stored independently of Birthday, so the two are not kept consistent by this type.
Imports System.Runtime.Serialization

Namespace Mobile
    <DataContract([Namespace]:="http://eltelix.com/")>
    Public NotInheritable Class IndividualDetails

        Private _IndividualID As Int32?
        Private _Name As String
        Private _Addressee As String
        Private _Nickname As String
        ''' <summary>
        ''' Kept as a string, so no date format is enforced and any text the caller sets is passed
        ''' through unchanged.
        ''' </summary>
        Private _Birthday As String
        ''' <summary>
        ''' Nothing omits the member; 0 is written, because the default of Int32? is Nothing, not 0.
        ''' </summary>
        Private _Age As Int32?
        Private _Position As String
        Private _Company As String
        Private _School As String
        ''' <summary>
        ''' Plain string rather than a number, so values are not range-checked.
        ''' </summary>
        Private _ClassOf As String
        ''' <summary>
        ''' Nested data contract; when Nothing the whole "spouse" member is dropped rather than sent
        ''' as null.
        ''' </summary>
        Private _Spouse As ConstituentRelationship

        ''' <summary>
        ''' Sets nothing; every field starts as Nothing.
        ''' </summary>
        Public Sub New()

        End Sub
        ''' <summary>
        ''' The id and name use the same wire names as Individual, so clients can read them the same
        ''' way from either type.
        ''' </summary>
        <DataMember(Name:="individualId", EmitDefaultValue:=False)>
        Public Property IndividualID() As Int32?
            Get
                Return _IndividualID
            End Get
            Set(value As Int32?)
                _IndividualID = value
            End Set
        End Property
        <DataMember(Name:="name", EmitDefaultValue:=False)>
        Public Property Name() As String
            Get
                Return _Name
            End Get
            Set(value As String)
                _Name = value
            End Set
        End Property
        ''' <summary>
        ''' Each string member is omitted when Nothing but written when empty, so an empty value and
        ''' an absent one look different to the receiver.
        ''' </summary>
        <DataMember(Name:="addressee", EmitDefaultValue:=False)> _
Public Property Addressee() As String
            Get
                Return _Addressee
            End Get
            Set(value As String)
                _Addressee = value
            End Set
        End Property
        <DataMember(Name:="nickname", EmitDefaultValue:=False)> _
        Public Property Nickname() As String
            Get
                Return _Nickname
            End Get
            Set(value As String)
                _Nickname = value
            End Set
        End Property
        <DataMember(Name:="birthday", EmitDefaultValue:=False)> _
        Public Property Birthday() As String
            Get
                Return _Birthday
            End Get
            Set(value As String)
                _Birthday = value
            End Set
        End Property
        <DataMember(Name:="age", EmitDefaultValue:=False)> _
        Public Property Age() As Int32?
            Get
                Return _Age
            End Get
            Set(value As Int32?)
                _Age = value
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
        <DataMember(Name:="company", EmitDefaultValue:=False)> _
        Public Property Company() As String
            Get
                Return _Company
            End Get
            Set(value As String)
                _Company = value
            End Set
        End Property
        <DataMember(Name:="school", EmitDefaultValue:=False)> _
        Public Property School() As String
            Get
                Return _School
            End Get
            Set(value As String)
                _School = value
            End Set
        End Property
        <DataMember(Name:="classOf", EmitDefaultValue:=False)> _
Public Property ClassOf() As String
            Get
                Return _ClassOf
            End Get
            Set(value As String)
                _ClassOf = value
            End Set
        End Property
        <DataMember(Name:="spouse", EmitDefaultValue:=False)>
        Public Property Spouse() As ConstituentRelationship
            Get
                Return _Spouse
            End Get
            Set(value As ConstituentRelationship)
                _Spouse = value
            End Set
        End Property
    End Class
End Namespace
