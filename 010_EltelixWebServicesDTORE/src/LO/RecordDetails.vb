' Describes one record for transfer: its Field and Attribute lists, a RecordAction, and two
' version counters, all exposed as plain data-contract properties with no logic. The constructor
' sets nothing, so both lists start as Nothing and must be assigned before items are added.
Imports System.Runtime.Serialization
Imports System.Collections.Generic

Namespace LO
    <DataContract([Namespace]:="http://eltelix.com/")> _
    Public NotInheritable Class RecordDetails

        Private _Fields As List(Of Field)
        Private _Attributes As List(Of Attribute)
        Private _Action As RecordAction
        Private _UniversalVersion As Int32
        Private _LocalVersion As Int32

        Public Sub New()

        End Sub
        ''' <summary>
        ''' Omitted from the output when Nothing; an empty list is not a default value and is still
        ''' written.
        ''' </summary>
        <DataMember(Name:="fields", EmitDefaultValue:=False)> _
        Public Property Fields() As List(Of Field)
            Get
                Return _Fields
            End Get
            Set(value As List(Of Field))
                _Fields = value
            End Set
        End Property
        <DataMember(Name:="attributes", EmitDefaultValue:=False)> _
        Public Property Attributes() As List(Of Attribute)
            Get
                Return _Attributes
            End Get
            Set(value As List(Of Attribute))
                _Attributes = value
            End Set
        End Property
        ''' <summary>
        ''' Always written, even when it holds the enum's zero value.
        ''' </summary>
        <DataMember(Name:="action")> _
        Public Property Action() As RecordAction
            Get
                Return _Action
            End Get
            Set(value As RecordAction)
                _Action = value
            End Set
        End Property
        ''' <summary>
        ''' Both version numbers are always written, so 0 appears explicitly rather than being
        ''' dropped.
        ''' </summary>
        <DataMember(Name:="universalVersion")> _
        Public Property UniversalVersion() As Int32
            Get
                Return _UniversalVersion
            End Get
            Set(value As Int32)
                _UniversalVersion = value
            End Set
        End Property
        <DataMember(Name:="localVersion")> _
        Public Property LocalVersion() As Int32
            Get
                Return _LocalVersion
            End Get
            Set(value As Int32)
                _LocalVersion = value
            End Set
        End Property
    End Class
End Namespace
