' Base for one typed row of a result set: column values sit in moData by position, and each
' derived class names those positions through the enum returned by ColumnListEnumType. ColumnName
' maps a position to its enum name, which ToString uses for labels and ColumnType uses to find the
' typed property of the same name. Reads with a fallback treat Nothing and DBNull alike, while
' Clear and the DBNull-initialising constructor mark every column as DBNull. Rows can be cloned
' with their data, or written out as XML or SOAP text.
Imports System.IO
Imports System.Runtime.Serialization
Imports System.Text
Imports Microsoft.VisualBasic
Imports System.Xml.Serialization
Imports System.Reflection
Imports System.ComponentModel

<Serializable()> _
Public MustInherit Class SPResultSetDataRow
	Implements ICloneable, IResultSetDataRow

#Region "Class Level Fields"

	Protected moData() As Object

#End Region

#Region "construction"

	Protected Sub New()
		'called from derived classes
	End Sub

	''' <summary>
	''' iUpperBound is the last index, so 6 gives seven columns; without bInitDBNull every slot
	''' starts as Nothing.
	''' </summary>
	Protected Sub New(ByVal iUpperBound As Int32, ByVal bInitDBNull As Boolean)
		'called from derived classes
		ReDim moData(iUpperBound)
		If bInitDBNull Then
			Dim i As Int32
			For i = 0 To iUpperBound
				moData(i) = System.DBNull.Value
			Next
		End If
	End Sub

#End Region

#Region "IResultSetDataRow Implementation"

#Region "Helper Methods"

	Private Function ObjIsNull(ByVal o As Object) As Boolean
		If o Is Nothing Then
			Return True
		End If
		If o Is System.DBNull.Value Then
			Return True
		End If
		Return False
	End Function

	''' <summary>
	''' Returns valIfNull when the column holds either Nothing or DBNull; a DBNull column read with
	''' "n/a" gives "n/a".
	''' </summary>
	Protected Function GetValueIfNull(ByVal index As Int32, ByVal valIfNull As Object) As Object
		Dim o As Object = moData(index)
		If o Is Nothing Then
			Return valIfNull
		End If
		If o Is System.DBNull.Value Then
			Return valIfNull
		End If
		Return o
	End Function

#End Region


#Region "Cloning"

	Private ReadOnly Property ColumnCount() As Int32 Implements IResultSetDataRow.ColumnCount
		Get
			Return moData.Length
		End Get
	End Property

	Private ReadOnly Property ColumnType(ByVal index As Int32) As System.Type
		Get
			Dim sName As String
			Dim oProp As PropertyInfo

			sName = ColumnName(index)
			' The empty type array picks the parameterless property, passing over the overload of
			' the same name that takes a valueIfNull argument.
			oProp = Me.GetType.GetProperty(sName, New System.Type() {})
			Return oProp.PropertyType
		End Get
	End Property

	Protected Function CloneData() As SPResultSetDataRow

		'copy the row and its data array; cloneable values
		'such as byte arrays are copied as well
		Dim out As SPResultSetDataRow = _
		 CType(Me.MemberwiseClone(), SPResultSetDataRow)
		If moData IsNot Nothing Then
			' The clone needs its own array, since MemberwiseClone left both rows sharing moData.
			out.moData = CType(moData.Clone(), Object())
			Dim i As Int32
			For i = 0 To UBound(out.moData)
				Dim oValue As ICloneable = TryCast(out.moData(i), ICloneable)
				If oValue IsNot Nothing Then out.moData(i) = oValue.Clone()
			Next
		End If
		Return out

	End Function

	Private Function Clone() As SPResultSetDataRow Implements IResultSetDataRow.Clone
		Return CloneData()
	End Function

#Region "System.ICloneable.Clone"

	Private Function ICloneableClone() As Object Implements ICloneable.Clone
		Return CloneData()
	End Function

#End Region
#End Region

	Private Overloads Property Value(ByVal index As Int32) As Object Implements IResultSetDataRow.ColumnValue
		Get
			Return moData(index)
		End Get
		Set(ByVal Value As Object)
			moData(index) = Value
		End Set
	End Property

	Protected Overloads _
	ReadOnly Property ColumnIsDBNull(ByVal index As Int32) As Boolean
		Get
			Dim oData As Object = moData(index)
			Return ObjIsNull(oData)
		End Get
	End Property

	Private Overloads ReadOnly Property Value(ByVal index As Int32, ByVal valueIfNull As Object) As Object _
	 Implements IResultSetDataRow.ColumnValue
		Get
			Return GetValueIfNull(index, valueIfNull)
		End Get
	End Property

	Private ReadOnly Property ColumnName(ByVal index As Int32) As String
		Get
			' Relies on the enum declaring its members in column order with values 0, 1, 2 and so
			' on; GetName gives Nothing for an index with no member.
			Return [Enum].GetName(ColumnListEnumType, index)
		End Get
	End Property

	Private Function ToXML(Optional ByVal bUTF8 As Boolean = False) As String Implements IResultSetDataRow.ToXML
		Dim oSer As New XmlSerializer([GetType]())
		Dim oMS As New MemoryStream
		Dim oSW As StreamWriter
		If bUTF8 Then
			oSW = New StreamWriter(oMS, System.Text.Encoding.UTF8)
		Else
			oSW = New StreamWriter(oMS)
		End If
		oSer.Serialize(oSW, Me)
		oMS.Position = 0
		Dim sr As New StreamReader(oMS)
		Dim sXml As String = sr.ReadToEnd
		sr.Close()
		oMS.Close()
		Return sXml
	End Function

	<XmlIgnore()> _
	Public ReadOnly Property UtilityMethods() As IResultSetDataRow
		Get
			Return Me
		End Get
	End Property

	Private Function ToXMLSoap() As String Implements IResultSetDataRow.ToXMLSoap
		Dim assm As System.Reflection.Assembly = _
		 Assembly.Load("System.Runtime.Serialization.Formatters.Soap")
		Dim t As Type = _
		 assm.GetType("System.Runtime.Serialization.Formatters.Soap.SoapFormatter", True, True)
		Dim oSer As IFormatter = CType(Activator.CreateInstance(t), IFormatter)
		Dim oMS As New MemoryStream
		oSer.Serialize(oMS, Me)
		oMS.Position = 0
		Dim sr As New StreamReader(oMS)
		Dim sSoapXml As String = sr.ReadToEnd
		sr.Close()
		oMS.Close()
		Return sSoapXml
	End Function

	Private Function PadN(ByVal s As String, ByVal n As Int32) As String
		If Len(s) >= n Then Return s
		' Pads on the right only and never truncates: "ShortDesc" padded to 18 gains nine spaces.
		Return s & Space(n - Len(s))
	End Function

	<EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)> _
	Public Overrides Function ToString() As String Implements IResultSetDataRow.ToString
		Dim sb As New StringBuilder
		Dim i As Int32
		Dim sColName As String
		Dim iLongestColName As Int32
		Dim oItem As Object

		sb.Append([GetType].FullName)
		sb.Append(":")

		'find the longest column name
		For i = 0 To ColumnCount - 1
			sColName = ColumnName(i)
			If Len(sColName) > iLongestColName Then
				iLongestColName = Len(sColName)
			End If
		Next

		For i = 0 To ColumnCount - 1
			sb.Append(vbNewLine)
			sb.Append(vbTab)
			' Padding to one past the longest name lines up the colons; with EA7AcademicYearID (17
			' characters) longest, every name is padded to 18.
			sb.Append(PadN(ColumnName(i), iLongestColName + 1))
			sb.Append(" : ")
			oItem = moData(i)
			' IsDBNull is False for Nothing, so the two markers stay distinct.
			If IsDBNull(oItem) Then
				sb.Append("{System.DBNull}")
			ElseIf IsNothing(oItem) Then
				sb.Append("{Nothing}")
			Else
				sb.Append(oItem.ToString)
			End If
		Next
		Return sb.ToString
	End Function

	Private Function IsAllDBNull() As Boolean Implements IResultSetDataRow.IsAllDBNull
		Dim e As Object
		For Each e In moData
			' A Nothing value counts as not DBNull, so a row built without DBNull initialisation
			' returns False; a row with no columns returns True.
			If Not IsDBNull(e) Then Return False
		Next
		Return True
	End Function

	Private Sub Clear() Implements IResultSetDataRow.Clear
		Dim i As Int32
		For i = 0 To UBound(moData)
			moData(i) = DBNull.Value
		Next
	End Sub

#End Region

#Region "Abstract Members"

	Protected MustOverride ReadOnly Property ColumnListEnumType() As System.Type

#End Region

End Class
