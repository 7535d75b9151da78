' Defines two serializable data contracts for gift data: a per-constituent giving total and a
' single gift record. Neither type has any behaviour; each property only reads or writes its
' private field. A data contract serializer moves values between those fields and the wire names
' given in each DataMember attribute. Every member sets EmitDefaultValue to False, so members
' still at their type's default are left out of the output, and a client must treat a missing name
' as unset rather than as zero or empty.
Imports System
Imports System.Runtime.Serialization

''' <summary>
''' Only members marked with DataMember are serialized, and they go out under their DataMember names
''' through the properties, never under the private field names.
''' </summary>
<DataContract()> _
Public NotInheritable Class GivingSummary
	' Private Fields
	Private _ConstituentID As Nullable(Of Integer)
	''' <summary>
	''' Nullable Single: Nothing is omitted from the output, while 0 is a real value and is written,
	''' so LifetimeGiving = 0 gives "lifetimeGiving":0.
	''' </summary>
	Private _LifetimeGiving As Nullable(Of Single)
	Private _GiftCount As Nullable(Of Integer)


	' Public Properties
	<DataMemberAttribute(EmitDefaultValue := False, Name := "constituentId")> _
	Public Property ConstituentID() As Nullable(Of Integer)
		Get
			Return _ConstituentID
		End Get
		Set
			_ConstituentID = value
		End Set
	End Property

	<DataMemberAttribute(EmitDefaultValue := False, Name := "lifetimeGiving")> _
	Public Property LifetimeGiving() As Nullable(Of Single)
		Get
			Return _LifetimeGiving
		End Get
		Set
			_LifetimeGiving = value
		End Set
	End Property

	''' <summary>
	''' GiftCount = 0 is still emitted because the default of a Nullable is Nothing, not zero; only
	''' an unset count drops the giftCount member.
	''' </summary>
	<DataMemberAttribute(EmitDefaultValue := False, Name := "giftCount")> _
	Public Property GiftCount() As Nullable(Of Integer)
		Get
			Return _GiftCount
		End Get
		Set
			_GiftCount = value
		End Set
	End Property

End Class

''' <summary>
''' One gift row as sent to the client; the constituent, individual and organization IDs are each
''' optional and carried side by side.
''' </summary>
<DataContract()> _
Public NotInheritable Class RecentGift
	' Private Fields
	Private _ConstituentID As Nullable(Of Integer)
	Private _IndividualID As Nullable(Of Integer)
	Private _OrganizationID As Nullable(Of Integer)
	Private _ConstituentName As String
	''' <summary>
	''' _Date and _AcknowledgeDate are plain DateTime, not Nullable, so an unset date holds
	''' DateTime.MinValue; with EmitDefaultValue False that value is dropped from the output, and on
	''' input a missing date leaves MinValue in place.
	''' </summary>
	Private _Date As Date
	Private _Type As String
	Private _Amount As Nullable(Of Single)
	Private _Balance As Nullable(Of Single)
	Private _Fund As String
	Private _Campaign As String
	Private _Appeal As String
	Private _Reference As String
	Private _Acknowledge As String
	Private _AcknowledgeDate As Date
	Private _HardCreditName As String
	Private _AmountPaid As Nullable(Of Single)
	Private _AmountWrittenOff As Nullable(Of Single)

	' Public Properties
	<DataMemberAttribute(EmitDefaultValue:=False, Name:="constituentId")> _
	Public Property ConstituentID() As Nullable(Of Integer)
		Get
			Return _ConstituentID
		End Get
		Set(ByVal value As Nullable(Of Integer))
			_ConstituentID = value
		End Set
	End Property

	<DataMemberAttribute(EmitDefaultValue:=False, Name:="individualId")> _
	Public Property IndividualID() As Nullable(Of Integer)
		Get
			Return _IndividualID
		End Get
		Set(ByVal value As Nullable(Of Integer))
			_IndividualID = value
		End Set
	End Property

	<DataMemberAttribute(EmitDefaultValue:=False, Name:="organizationId")> _
	Public Property OrganizationID() As Nullable(Of Integer)
		Get
			Return _OrganizationID
		End Get
		Set(ByVal value As Nullable(Of Integer))
			_OrganizationID = value
		End Set
	End Property

	<DataMemberAttribute(EmitDefaultValue:=False, Name:="constituentName")> _
	Public Property ConstituentName() As String
		Get
			Return _ConstituentName
		End Get
		Set(ByVal value As String)
			_ConstituentName = value
		End Set
	End Property

	''' <summary>
	''' Date is bracketed because it is a Visual Basic keyword; the wire name stays "date".
	''' </summary>
	<DataMemberAttribute(EmitDefaultValue:=False, Name:="date")> _
	Public Property [Date]() As DateTime
		Get
			Return _Date
		End Get
		Set(ByVal value As DateTime)
			_Date = value
		End Set
	End Property

	<DataMemberAttribute(EmitDefaultValue:=False, Name:="type")> _
	Public Property Type() As String
		Get
			Return _Type
		End Get
		Set(ByVal value As String)
			_Type = value
		End Set
	End Property

	''' <summary>
	''' Amount, Balance, AmountPaid and AmountWrittenOff are independent values; nothing here
	''' computes or checks one from the others, so any relationship between them is up to whoever
	''' fills the object.
	''' </summary>
	<DataMemberAttribute(EmitDefaultValue:=False, Name:="amount")> _
	Public Property Amount() As Nullable(Of Single)
		Get
			Return _Amount
		End Get
		Set(ByVal value As Nullable(Of Single))
			_Amount = value
		End Set
	End Property

	<DataMemberAttribute(EmitDefaultValue:=False, Name:="balance")> _
	Public Property Balance() As Nullable(Of Single)
		Get
			Return _Balance
		End Get
		Set(ByVal value As Nullable(Of Single))
			_Balance = value
		End Set
	End Property

	<DataMemberAttribute(EmitDefaultValue:=False, Name:="fund")> _
	Public Property Fund() As String
		Get
			Return _Fund
		End Get
		Set(ByVal value As String)
			_Fund = value
		End Set
	End Property

	<DataMemberAttribute(EmitDefaultValue:=False, Name:="campaign")> _
	Public Property Campaign() As String
		Get
			Return _Campaign
		End Get
		Set(ByVal value As String)
			_Campaign = value
		End Set
	End Property

	<DataMemberAttribute(EmitDefaultValue:=False, Name:="appeal")> _
	Public Property Appeal() As String
		Get
			Return _Appeal
		End Get
		Set(ByVal value As String)
			_Appeal = value
		End Set
	End Property

	<DataMemberAttribute(EmitDefaultValue:=False, Name:="reference")> _
	Public Property Reference() As String
		Get
			Return _Reference
		End Get
		Set(ByVal value As String)
			_Reference = value
		End Set
	End Property

	''' <summary>
	''' Acknowledge is free text and is not tied to AcknowledgeDate by any check in this class.
	''' </summary>
	<DataMemberAttribute(EmitDefaultValue:=False, Name:="acknowledge")> _
	Public Property Acknowledge() As String
		Get
			Return _Acknowledge
		End Get
		Set(ByVal value As String)
			_Acknowledge = value
		End Set
	End Property

	<DataMemberAttribute(EmitDefaultValue:=False, Name:="acknowledgeDate")> _
	Public Property AcknowledgeDate() As DateTime
		Get
			Return _AcknowledgeDate
		End Get
		Set(ByVal value As DateTime)
			_AcknowledgeDate = value
		End Set
	End Property

	<DataMemberAttribute(EmitDefaultValue:=False, Name:="hardCreditName")> _
	Public Property HardCreditName() As String
		Get
			Return _HardCreditName
		End Get
		Set(ByVal value As String)
			_HardCreditName = value
		End Set
	End Property

	<DataMemberAttribute(EmitDefaultValue:=False, Name:="amountPaid")> _
	Public Property AmountPaid() As Nullable(Of Single)
		Get
			Return _AmountPaid
		End Get
		Set(ByVal value As Nullable(Of Single))
			_AmountPaid = value
		End Set
	End Property

	<DataMemberAttribute(EmitDefaultValue:=False, Name:="amountWrittenOff")> _
	Public Property AmountWrittenOff() As Nullable(Of Single)
		Get
			Return _AmountWrittenOff
		End Get
		Set(ByVal value As Nullable(Of Single))
			_AmountWrittenOff = value
		End Set
	End Property

End Class
