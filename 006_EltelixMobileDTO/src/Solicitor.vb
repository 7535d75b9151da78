' Serializable contract pairing a constituent ID with a name and a type string; each property
' simply stores its field, and members left at Nothing are omitted when serialized, so a Solicitor
' with nothing set serializes with no members.
Imports System
Imports System.Runtime.Serialization

<DataContract()> _
Public NotInheritable Class Solicitor
	' Private Fields
	Private _ConstituentID As Nullable(Of Integer)
	Private _Name As String
	Private _Type As String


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

	<DataMemberAttribute(EmitDefaultValue := False, Name := "name")> _
	Public Property Name() As String
		Get
			Return _Name
		End Get
		Set
			_Name = value
		End Set
	End Property

	<DataMemberAttribute(EmitDefaultValue := False, Name := "type")> _
	Public Property Type() As String
		Get
			Return _Type
		End Get
		Set
			_Type = value
		End Set
	End Property

End Class
