' Defines a contact-entry contract and a response wrapper that returns a list of such entries
' under lower- or camel-case wire names. Every ContactInfo member sets EmitDefaultValue False,
' while the wrapper's list member does not.
Imports System.Runtime.Serialization

Namespace RP
    ''' <summary>
    ''' I represent an instance of of Constituent.ContactInfo object.
    ''' </summary>
    <DataContract(Namespace:="http://eltelix.com/")> _
    Public NotInheritable Class ContactInfo

        ''' <summary>
        ''' PhonesId is an Integer, so an id of 0 cannot be told apart from an unset one. It is left
        ''' out of the output and reads back as 0.
        ''' </summary>
        Private _PhonesId As Integer
        <DataMember(Name:="phonesid", EmitDefaultValue:=False)> _
        Public Property PhonesId() As Integer
            Get
                Return _PhonesId
            End Get
            Set(value As Integer)
                _PhonesId = value
            End Set
        End Property

        Private _Type As String
        <DataMember(Name:="type", EmitDefaultValue:=False)> _
        Public Property Type() As String
            Get
                Return _Type
            End Get
            Set(value As String)
                _Type = value
            End Set
        End Property

        Private _Details As String
        <DataMember(Name:="details", EmitDefaultValue:=False)> _
        Public Property Details() As String
            Get
                Return _Details
            End Get
            Set(value As String)
                _Details = value
            End Set
        End Property

        ''' <summary>
        ''' DoNotCall and IsPrimary drop out of the output when False, so only True values appear on
        ''' the wire. A .NET reader that finds no doNotCall or isPrimary key gets False.
        ''' </summary>
        Private _DoNotCall As Boolean
        <DataMember(Name:="doNotCall", EmitDefaultValue:=False)> _
        Public Property DoNotCall() As Boolean
            Get
                Return _DoNotCall
            End Get
            Set(Value As Boolean)
                _DoNotCall = Value
            End Set
        End Property

        Private _IsPrimary As Boolean
        <DataMember(Name:="isPrimary", EmitDefaultValue:=False)> _
        Public Property IsPrimary() As Boolean
            Get
                Return _IsPrimary
            End Get
            Set(Value As Boolean)
                _IsPrimary = Value
            End Set
        End Property

    End Class
    ''' <summary>
    '''8.01: This ListWrapper DTO holds a ContactInfo object.
    ''' </summary>
    <DataContract(Namespace:="http://eltelix.com/")> _
    Public NotInheritable Class ContactInfoListWrapper
        Inherits ServiceCallResponseWrapper

        Private _Contacts As List(Of ContactInfo)
        <DataMember(Name:="contactinfo")> _
        Public Property Contacts() As List(Of ContactInfo)
            Get
                Return _Contacts
            End Get
            Set(ByVal Value As List(Of ContactInfo))
                _Contacts = Value
            End Set
        End Property

        ''' <summary>
        ''' Starts with an empty list, so a response with no contact entries serializes an empty
        ''' collection. A Nothing assigned through the setter is still written, since this member
        ''' keeps the default EmitDefaultValue.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Contacts = New List(Of ContactInfo)
        End Sub
    End Class

End Namespace
