' Holds a full profile of one person for transfer: id, split name parts, spouse, position,
' business, a constituency string, two nested Address objects and three flags. Every member is
' optional on the wire through EmitDefaultValue False, but the flags behave differently: the two
' non-nullable validity flags drop out when False, while the nullable favorite flag drops out only
' when Nothing.
Imports System.Runtime.Serialization

Namespace Mobile
    <DataContract([Namespace]:="http://eltelix.com/")> _
    Public NotInheritable Class IndividualProfile

        ''' <summary>
        ''' Nullable so the id can be absent; a real 0 is still written.
        ''' </summary>
        Private _IndividualID As Int32?
        Private _FirstName As String
        Private _MiddleInitial As String
        Private _LastName As String
        Private _Suffix As String
        Private _SpouseName As String
        Private _Position As String
        Private _Business As String
        ''' <summary>
        ''' One string rather than a list, so any separator inside it is left to the caller and the
        ''' receiver to agree on.
        ''' </summary>
        Private _ConstituencyList As String
        ''' <summary>
        ''' Nested Address contracts; each is omitted entirely when Nothing, so a profile with only
        ''' a preferred address sends no alternateAddress member.
        ''' </summary>
        Private _PreferredAddress As Address
        Private _AlternateAddress As Address
        ''' <summary>
        ''' Plain Boolean with EmitDefaultValue False: False is never written, so a receiver must
        ''' read a missing hasValidPhone or hasValidEmail as False.
        ''' </summary>
        Private _HasValidPhone As Boolean
        Private _HasValidEmail As Boolean
        ''' <summary>
        ''' Nullable, so Nothing omits it while False is written; an explicit False is sent as
        ''' false, unlike HasValidPhone = False, which is sent as no member at all.
        ''' </summary>
        Private _IsFavorite As Boolean?

        ''' <summary>
        ''' Sets nothing; both validity flags start False and so are absent from output until set
        ''' True.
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
        ''' Name parts are kept separately and never combined here; each is omitted when Nothing and
        ''' written when empty.
        ''' </summary>
        <DataMember(Name:="firstName", EmitDefaultValue:=False)> _
        Public Property FirstName() As String
            Get
                Return _FirstName
            End Get
            Set(value As String)
                _FirstName = value
            End Set
        End Property
        ''' <summary>
        ''' No length limit is enforced, so the value may hold more than one character.
        ''' </summary>
        <DataMember(Name:="middleInitial", EmitDefaultValue:=False)> _
        Public Property MiddleInitial() As String
            Get
                Return _MiddleInitial
            End Get
            Set(value As String)
                _MiddleInitial = value
            End Set
        End Property
        <DataMember(Name:="lastName", EmitDefaultValue:=False)> _
        Public Property LastName() As String
            Get
                Return _LastName
            End Get
            Set(value As String)
                _LastName = value
            End Set
        End Property
        <DataMember(Name:="suffix", EmitDefaultValue:=False)> _
        Public Property Suffix() As String
            Get
                Return _Suffix
            End Get
            Set(value As String)
                _Suffix = value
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
        <DataMember(Name:="constituencyList", EmitDefaultValue:=False)> _
Public Property ConstituencyList() As String
            Get
                Return _ConstituencyList
            End Get
            Set(value As String)
                _ConstituencyList = value
            End Set
        End Property
        <DataMember(Name:="preferredAddress", EmitDefaultValue:=False)> _
        Public Property PreferredAddress() As Address
            Get
                Return _PreferredAddress
            End Get
            Set(value As Address)
                _PreferredAddress = value
            End Set
        End Property
        <DataMember(Name:="alternateAddress", EmitDefaultValue:=False)> _
Public Property AlternateAddress() As Address
            Get
                Return _AlternateAddress
            End Get
            Set(value As Address)
                _AlternateAddress = value
            End Set
        End Property
        ''' <summary>
        ''' Set only by the caller; this type does not check any phone or email data itself.
        ''' </summary>
        <DataMember(Name:="hasValidPhone", EmitDefaultValue:=False)> _
        Public Property HasValidPhone() As Boolean
            Get
                Return _HasValidPhone
            End Get
            Set(value As Boolean)
                _HasValidPhone = value
            End Set
        End Property
        <DataMember(Name:="hasValidEmail", EmitDefaultValue:=False)> _
        Public Property HasValidEmail() As Boolean
            Get
                Return _HasValidEmail
            End Get
            Set(value As Boolean)
                _HasValidEmail = value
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
