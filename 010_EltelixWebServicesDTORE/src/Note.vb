' Carries one note: an optional ConstituentID, descriptive strings, a date, the note text, an
' import id, a MyNote flag and an optional ActionID, as data-contract properties without logic.
' Every member is optional on the wire through EmitDefaultValue False; nullable ones drop out when
' Nothing, while the non-nullable Date drops out only at its default value.
Imports System.Runtime.Serialization

<DataContract([Namespace]:="http://eltelix.com/")> _
Public NotInheritable Class Note

    ''' <summary>
    ''' Nullable ids drop out when Nothing; 0 is still written because it differs from the Nullable
    ''' default.
    ''' </summary>
    Private _ConstituentID As Int32?
    Private _Name As String
    Private _Type As String
    Private _Title As String
    Private _Author As String
    ''' <summary>
    ''' Not nullable, so an unset date equals DateTime.MinValue, which is left out of the output;
    ''' any later value is written.
    ''' </summary>
    Private _Date As DateTime
    Private _Description As String
    Private _Note As String
    Private _ImportID As String
    ''' <summary>
    ''' Three states: Nothing is omitted, False and True are both written.
    ''' </summary>
    Private _MyNote As Boolean?
    Private _ActionID As Int32?

    ''' <summary>
    ''' Sets nothing, so a new Note serializes with no members until properties are assigned.
    ''' </summary>
    Public Sub New()

    End Sub
    <DataMember(Name:="constituentId", EmitDefaultValue:=False)> _
Public Property ConstituentID() As Int32?
        Get
            Return _ConstituentID
        End Get
        Set(value As Int32?)
            _ConstituentID = value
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
    <DataMember(Name:="type", EmitDefaultValue:=False)> _
    Public Property Type() As String
        Get
            Return _Type
        End Get
        Set(value As String)
            _Type = value
        End Set
    End Property
    <DataMember(Name:="title", EmitDefaultValue:=False)> _
    Public Property Title() As String
        Get
            Return _Title
        End Get
        Set(value As String)
            _Title = value
        End Set
    End Property
    <DataMember(Name:="author", EmitDefaultValue:=False)> _
    Public Property Author() As String
        Get
            Return _Author
        End Get
        Set(value As String)
            _Author = value
        End Set
    End Property
    ''' <summary>
    ''' Brackets are needed because Date is a Visual Basic keyword; the property type Date is the
    ''' same as DateTime.
    ''' </summary>
    <DataMember(Name:="date", EmitDefaultValue:=False)> _
    Public Property [Date]() As Date
        Get
            Return _Date
        End Get
        Set(value As Date)
            _Date = value
        End Set
    End Property
    <DataMember(Name:="description", EmitDefaultValue:=False)> _
    Public Property Description() As String
        Get
            Return _Description
        End Get
        Set(value As String)
            _Description = value
        End Set
    End Property
    ''' <summary>
    ''' Holds the note text itself; omitted when Nothing and written when empty.
    ''' </summary>
    <DataMember(Name:="note", EmitDefaultValue:=False)> _
Public Property Note() As String
        Get
            Return _Note
        End Get
        Set(value As String)
            _Note = value
        End Set
    End Property
    <DataMember(Name:="importId", EmitDefaultValue:=False)> _
    Public Property ImportID() As String
        Get
            Return _ImportID
        End Get
        Set(value As String)
            _ImportID = value
        End Set
    End Property
    <DataMember(Name:="myNote", EmitDefaultValue:=False)> _
    Public Property MyNote() As Boolean?
        Get
            Return _MyNote
        End Get
        Set(value As Boolean?)
            _MyNote = value
        End Set
    End Property
    <DataMember(Name:="actionId", EmitDefaultValue:=False)> _
    Public Property ActionID() As Int32?
        Get
            Return _ActionID
        End Get
        Set(value As Int32?)
            _ActionID = value
        End Set
    End Property
End Class
