' Reports the outcome for a single record: its ID, a RecordStatusType, an optional message and a
' version, as data-contract properties without logic.
Imports System.Runtime.Serialization

Namespace LO
    <DataContract([Namespace]:="http://eltelix.com/")> _
    Public NotInheritable Class RecordStatus

        Private _ID As Int32
        Private _Status As RecordStatusType
        Private _Message As String
        Private _Version As Int32

        Public Sub New()

        End Sub
        ''' <summary>
        ''' Omitted when 0, so a receiver sees no id rather than a zero.
        ''' </summary>
        <DataMember(Name:="id", EmitDefaultValue:=False)> _
Public Property ID() As Int32
            Get
                Return _ID
            End Get
            Set(value As Int32)
                _ID = value
            End Set
        End Property
        ''' <summary>
        ''' Always written, including its zero enum value.
        ''' </summary>
        <DataMember(Name:="status")> _
        Public Property Status() As RecordStatusType
            Get
                Return _Status
            End Get
            Set(value As RecordStatusType)
                _Status = value
            End Set
        End Property
        ''' <summary>
        ''' Nothing is omitted; an empty string is still written.
        ''' </summary>
        <DataMember(Name:="message", EmitDefaultValue:=False)> _
        Public Property Message() As String
            Get
                Return _Message
            End Get
            Set(value As String)
                _Message = value
            End Set
        End Property
        ''' <summary>
        ''' Omitted when 0 as well, unlike the versions in RecordDetails, which are always written;
        ''' a missing version means 0.
        ''' </summary>
        <DataMember(Name:="version", EmitDefaultValue:=False)> _
Public Property Version() As Int32
            Get
                Return _Version
            End Get
            Set(value As Int32)
                _Version = value
            End Set
        End Property
    End Class
End Namespace
