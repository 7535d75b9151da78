' Serializable contract carrying one individual's summary fields as optional members with
' camelCase wire names; each property only stores and returns its field, and any member left at
' Nothing is omitted when serialized.
Imports System
Imports System.Runtime.Serialization

<DataContract()> _
Public NotInheritable Class Individual
	' Private Fields
	Private _IndividualID As Nullable(Of Integer)
	''' <summary>
	''' LastName and Name are stored separately and neither is derived from the other here, so
	''' callers must set both when both are wanted.
	''' </summary>
	Private _LastName As String
	Private _Name As String
	Private _SpouseName As String
	Private _Position As String
	Private _Business As String
	''' <summary>
	''' Address is a single string; no parsing or formatting of its parts happens in this class.
	''' </summary>
	Private _Address As String
	''' <summary>
	''' IsFavorite is a Nullable Boolean, so three states reach the wire: True and False are both
	''' written, and only Nothing drops "isFavorite".
	''' </summary>
	Private _IsFavorite As Nullable(Of Boolean)


	' Public Properties
	<DataMemberAttribute(EmitDefaultValue := False, Name := "individualId")> _
	Public Property IndividualID() As Nullable(Of Integer)
		Get
			Return _IndividualID
		End Get
		Set
			_IndividualID = value
		End Set
	End Property

	<DataMemberAttribute(EmitDefaultValue := False, Name := "lastName")> _
	Public Property LastName() As String
		Get
			Return _LastName
		End Get
		Set
			_LastName = value
		End Set
	End Property

	<DataMemberAttribute(EmitDefaultValue := False, Name := "name")> _
	Public Property Name() As String
		Get
			Return _Name
		End Get
		Set
			_Name = value
		End Set
	End Property

	<DataMemberAttribute(EmitDefaultValue := False, Name := "spouseName")> _
	Public Property SpouseName() As String
		Get
			Return _SpouseName
		End Get
		Set
			_SpouseName = value
		End Set
	End Property

	<DataMemberAttribute(EmitDefaultValue := False, Name := "position")> _
	Public Property Position() As String
		Get
			Return _Position
		End Get
		Set
			_Position = value
		End Set
	End Property

	<DataMemberAttribute(EmitDefaultValue := False, Name := "business")> _
	Public Property Business() As String
		Get
			Return _Business
		End Get
		Set
			_Business = value
		End Set
	End Property

	<DataMemberAttribute(EmitDefaultValue := False, Name := "address")> _
	Public Property Address() As String
		Get
			Return _Address
		End Get
		Set
			_Address = value
		End Set
	End Property

	<DataMemberAttribute(EmitDefaultValue := False, Name := "isFavorite")> _
	Public Property IsFavorite() As Nullable(Of Boolean)
		Get
			Return _IsFavorite
		End Get
		Set
			_IsFavorite = value
		End Set
	End Property

End Class
