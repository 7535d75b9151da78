' Serializable contract describing a saved query by ID, name, description, record count and static
' flag, plus four auto-implemented text members; all are optional and omitted from the output when
' at their default.
Imports System
Imports System.Runtime.Serialization

<DataContract()> _
Public NotInheritable Class Query
	' Private Fields
	Private _QueryID As Nullable(Of Integer)
	Private _Name As String
	Private _Description As String
	Private _RecordCount As Nullable(Of Integer)
	''' <summary>
	''' IsStatic False is written explicitly, while Nothing omits "isStatic", so a client can tell
	''' an unknown flag from a false one.
	''' </summary>
	Private _IsStatic As Nullable(Of Boolean)

	' Public Properties
	<DataMemberAttribute(EmitDefaultValue := False, Name := "queryId")> _
	Public Property QueryID() As Nullable(Of Integer)
		Get
			Return _QueryID
		End Get
		Set
			_QueryID = value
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

	<DataMemberAttribute(EmitDefaultValue := False, Name := "description")> _
	Public Property Description() As String
		Get
			Return _Description
		End Get
		Set
			_Description = value
		End Set
	End Property

	''' <summary>
	''' RecordCount 0 is emitted as "recordCount":0; only Nothing leaves it out.
	''' </summary>
	<DataMemberAttribute(EmitDefaultValue := False, Name := "recordCount")> _
	Public Property RecordCount() As Nullable(Of Integer)
		Get
			Return _RecordCount
		End Get
		Set
			_RecordCount = value
		End Set
	End Property

	<DataMemberAttribute(EmitDefaultValue := False, Name := "isStatic")> _
	Public Property IsStatic() As Nullable(Of Boolean)
		Get
			Return _IsStatic
		End Get
		Set
			_IsStatic = value
		End Set
	End Property

	' Filled by the web-services query search (001); left out of the output when Nothing.
	<DataMemberAttribute(EmitDefaultValue := False, Name := "type")> Public Property Type As String
	<DataMemberAttribute(EmitDefaultValue := False, Name := "queryFormat")> Public Property QueryFormat As String
	<DataMemberAttribute(EmitDefaultValue := False, Name := "createdBy")> Public Property CreatedBy As String
	''' <summary>
	''' CreatedOn is a String, not a DateTime, so it is sent exactly as set, with no date parsing or
	''' formatting in this class.
	''' </summary>
	<DataMemberAttribute(EmitDefaultValue := False, Name := "createdOn")> Public Property CreatedOn As String

End Class
