Imports System.Runtime.Serialization

#Region " ConstituentPhoneNumber "
''' <summary>(S) Contains general information about a phone number and the constituent associated with that phone number.</summary>
<DataContract([Namespace]:="http://eltelix.com/")> _
Public NotInheritable Class ConstituentPhoneNumber
    Inherits PhoneNumber

    ''' <summary>
    ''' Nullable so that an unset owner is left out of the payload rather than sent as 0. Only
    ''' Nothing is left out; an ID of 0 is still written.
    ''' </summary>
    Private _ConstituentID As System.Nullable(Of Integer)

    ''' <summary>(R) The unique ID of the constituent that owns the specified phone number.</summary>
    <DataMember([EmitDefaultValue]:=False, Name:="constituentId")> _
    Public Property ConstituentID() As System.Nullable(Of Integer)
        Get
            Return _ConstituentID
        End Get
        Set(ByVal Value As System.Nullable(Of Integer))
            _ConstituentID = Value
        End Set
    End Property
End Class

<DataContract([Namespace]:="http://eltelix.com/")> _
Public NotInheritable Class ConstituentPhoneNumberListWrapper
    Inherits Eltelix.WebServices.DTO.ServiceCallResponseWrapper

    Private _PhoneNumbers As List(Of ConstituentPhoneNumber)

    ''' <summary>
    ''' The serializer does not run this constructor when reading, so a payload with no
    ''' phoneNumbers element leaves the list Nothing.
    ''' </summary>
    Public Sub New()
        PhoneNumbers = New List(Of ConstituentPhoneNumber)
    End Sub

    <DataMember(Name:="phoneNumbers")> _
    Public Property PhoneNumbers() As List(Of ConstituentPhoneNumber)
        Get
            Return _PhoneNumbers
        End Get
        Set(ByVal value As List(Of ConstituentPhoneNumber))
            _PhoneNumbers = value
        End Set
    End Property
End Class
#End Region
