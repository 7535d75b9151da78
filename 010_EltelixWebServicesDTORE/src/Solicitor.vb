' Describes a solicitor by optional numeric constituent ID, name and type, and adds a response
' wrapper that returns a list of them. The wrapper starts with an empty list, so callers can Add
' entries without a null check.
Imports System.Runtime.Serialization

<DataContract([Namespace]:="http://eltelix.com/")> _
Public NotInheritable Class Solicitor

	''' <summary>
	''' Nullable: Nothing is omitted from output, while 0 is still written.
	''' </summary>
	Private _ConstituentID As Int32?
	<DataMember(EmitDefaultValue:=False, Name:="constituentId")> _
	Public Property ConstituentID() As Int32?
		Get
			Return Me._ConstituentID
		End Get
		Set(ByVal value As Int32?)
			Me._ConstituentID = value
		End Set
	End Property

	Private _Name As String
	<DataMember(EmitDefaultValue:=False, Name:="name")> _
	Public Property Name() As String
		Get
			Return Me._Name
		End Get
		Set(ByVal value As String)
			Me._Name = value
		End Set
	End Property

	Private _Type As String
	<DataMember(EmitDefaultValue:=False, Name:="type")> _
	Public Property Type() As String
		Get
			Return Me._Type
		End Get
		Set(ByVal value As String)
			Me._Type = value
		End Set
	End Property

End Class

<DataContract([Namespace]:="http://eltelix.com/")> _
Public NotInheritable Class SolicitorListWrapper
	Inherits ServiceCallResponseWrapper

	Public Sub New()
		Solicitors = New List(Of Solicitor)()
	End Sub

	Private _Solicitors As List(Of Solicitor)
	''' <summary>
	''' Unlike IndividualListWrapper, EmitDefaultValue is left at its default, so a Nothing list is
	''' written as nil rather than dropped.
	''' </summary>
	<DataMember(Name:="solicitors")> _
	Property Solicitors() As List(Of Solicitor)
		Get
			Return Me._Solicitors
		End Get
		Set(ByVal value As List(Of Solicitor))
			Me._Solicitors = value
		End Set
	End Property
End Class
