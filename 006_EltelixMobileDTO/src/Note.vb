' Serializable contract for one note record tied to a constituent, written with the shorter
' Integer? and Boolean? syntax, which means the same as Nullable(Of ...). Each property reads or
' writes only its own field. The serializer maps them to camelCase names and leaves out any still
' at its default, so members missing on input keep Nothing or, for the date, DateTime.MinValue.
Imports System.Runtime.Serialization

<DataContract()>
Public NotInheritable Class Note

    ' Private Fields
    Private _ConstituentID As Integer?
    Private _Name As String
    Private _Type As String
    Private _Title As String
    Private _Author As String
    ''' <summary>
    ''' _Date is a non-nullable DateTime, so a note with no date set carries DateTime.MinValue,
    ''' which EmitDefaultValue False drops from the output.
    ''' </summary>
    Private _Date As Date
    Private _Description As String
    ''' <summary>
    ''' _Note, _Title and _Description are independent strings; the class applies no length limit or
    ''' trimming to any of them.
    ''' </summary>
    Private _Note As String
    Private _ImportID As String
    ''' <summary>
    ''' MyNote is three-state: False is written as "myNote":false, and only Nothing leaves it out.
    ''' </summary>
    Private _MyNote As Boolean?
    ''' <summary>
    ''' ActionID, like ConstituentID, is optional; an ID of 0 is still emitted, since only Nothing
    ''' matches the Nullable default.
    ''' </summary>
    Private _ActionID As Integer?


    ' Public Properties
    <DataMemberAttribute(EmitDefaultValue:=False, Name:="constituentId")>
    Public Property ConstituentID() As Integer?
        Get
            Return _ConstituentID
        End Get
        Set(ByVal value As Integer?)
            _ConstituentID = value
        End Set
    End Property

    <DataMemberAttribute(EmitDefaultValue:=False, Name:="name")>
    Public Property Name() As String
        Get
            Return _Name
        End Get
        Set(ByVal value As String)
            _Name = value
        End Set
    End Property

    <DataMemberAttribute(EmitDefaultValue:=False, Name:="type")>
    Public Property Type() As String
        Get
            Return _Type
        End Get
        Set(ByVal value As String)
            _Type = value
        End Set
    End Property

    <DataMemberAttribute(EmitDefaultValue:=False, Name:="title")>
    Public Property Title() As String
        Get
            Return _Title
        End Get
        Set(ByVal value As String)
            _Title = value
        End Set
    End Property

    <DataMemberAttribute(EmitDefaultValue:=False, Name:="author")>
    Public Property Author() As String
        Get
            Return _Author
        End Get
        Set(ByVal value As String)
            _Author = value
        End Set
    End Property

    ''' <summary>
    ''' Date is escaped because it is a Visual Basic keyword; the serialized name is "date".
    ''' </summary>
    <DataMemberAttribute(EmitDefaultValue:=False, Name:="date")>
    Public Property [Date]() As DateTime
        Get
            Return _Date
        End Get
        Set(ByVal value As DateTime)
            _Date = value
        End Set
    End Property

    <DataMemberAttribute(EmitDefaultValue:=False, Name:="description")>
    Public Property Description() As String
        Get
            Return _Description
        End Get
        Set(ByVal value As String)
            _Description = value
        End Set
    End Property

    <DataMemberAttribute(EmitDefaultValue:=False, Name:="note")>
    Public Property Note() As String
        Get
            Return _Note
        End Get
        Set(ByVal value As String)
            _Note = value
        End Set
    End Property

    <DataMemberAttribute(EmitDefaultValue:=False, Name:="importId")>
    Public Property ImportID() As String
        Get
            Return _ImportID
        End Get
        Set(ByVal value As String)
            _ImportID = value
        End Set
    End Property

    <DataMemberAttribute(EmitDefaultValue:=False, Name:="myNote")>
    Public Property MyNote() As Boolean?
        Get
            Return _MyNote
        End Get
        Set(ByVal value As Boolean?)
            _MyNote = value
        End Set
    End Property

    <DataMemberAttribute(EmitDefaultValue:=False, Name:="actionId")>
    Public Property ActionID() As Integer?
        Get
            Return _ActionID
        End Get
        Set(ByVal value As Integer?)
            _ActionID = value
        End Set
    End Property

End Class
