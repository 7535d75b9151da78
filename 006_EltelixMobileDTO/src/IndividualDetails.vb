' Serializable contract for the detailed view of one individual, pairing scalar text and number
' members with a nested Spouse object. All members are optional, and the serializer skips any
' still at its default, so an object with only IndividualID set serializes with just
' "individualId".
Imports System
Imports System.Runtime.Serialization

<DataContract()> _
Public NotInheritable Class IndividualDetails
	' Private Fields
	Private _IndividualID As Nullable(Of Integer)
	Private _Name As String
	Private _Addressee As String
	Private _Nickname As String
	''' <summary>
	''' Birthday is text, not a date, so it is passed through as received with no parsing or
	''' validation, while Age is a separate Nullable Integer that nothing here computes from
	''' Birthday.
	''' </summary>
	Private _Birthday As String
	Private _Age As Nullable(Of Integer)
	Private _Position As String
	Private _Company As String
	Private _School As String
	''' <summary>
	''' ClassOf is kept as text, so a value such as a year is not range checked.
	''' </summary>
	Private _ClassOf As String
	''' <summary>
	''' Spouse holds a ConstituentRelationship object that is serialized as a nested member under
	''' "spouse"; it is omitted when Nothing, and that type must itself be serializable for this
	''' contract to serialize.
	''' </summary>
	Private _Spouse As ConstituentRelationship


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

	<DataMemberAttribute(EmitDefaultValue := False, Name := "name")> _
	Public Property Name() As String
		Get
			Return _Name
		End Get
		Set
			_Name = value
		End Set
	End Property

	<DataMemberAttribute(EmitDefaultValue := False, Name := "addressee")> _
	Public Property Addressee() As String
		Get
			Return _Addressee
		End Get
		Set
			_Addressee = value
		End Set
	End Property

	<DataMemberAttribute(EmitDefaultValue := False, Name := "nickname")> _
	Public Property Nickname() As String
		Get
			Return _Nickname
		End Get
		Set
			_Nickname = value
		End Set
	End Property

	<DataMemberAttribute(EmitDefaultValue := False, Name := "birthday")> _
	Public Property Birthday() As String
		Get
			Return _Birthday
		End Get
		Set
			_Birthday = value
		End Set
	End Property

	<DataMemberAttribute(EmitDefaultValue := False, Name := "age")> _
	Public Property Age() As Nullable(Of Integer)
		Get
			Return _Age
		End Get
		Set
			_Age = value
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

	<DataMemberAttribute(EmitDefaultValue := False, Name := "company")> _
	Public Property Company() As String
		Get
			Return _Company
		End Get
		Set
			_Company = value
		End Set
	End Property

	<DataMemberAttribute(EmitDefaultValue := False, Name := "school")> _
	Public Property School() As String
		Get
			Return _School
		End Get
		Set
			_School = value
		End Set
	End Property

	<DataMemberAttribute(EmitDefaultValue := False, Name := "classOf")> _
	Public Property ClassOf() As String
		Get
			Return _ClassOf
		End Get
		Set
			_ClassOf = value
		End Set
	End Property

	<DataMemberAttribute(EmitDefaultValue := False, Name := "spouse")> _
	Public Property Spouse() As ConstituentRelationship
		Get
			Return _Spouse
		End Get
		Set
			_Spouse = value
		End Set
	End Property

End Class
