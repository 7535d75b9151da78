' Typed results of the WebServTranslationTables stored procedure, which returns two result sets.
' SPResultCollection exposes them as ResultSet, made of ResultRow rows, and ResultSet1, made of
' ResultRow1 rows, by casting base slots 0 and 1. ResultRow and ResultRow1 each hold one reader
' row as an object array whose positions match their ColumnList enum. Both row types carry
' EA7TranslationTableID at position 0.
Imports System.Data.SqlClient

namespace WebServTranslationTables

	<System.Serializable()> _
	Public NotInheritable Class SPResultCollection
		Inherits SPResultSetCollection
		''' <summary>
		''' The Friend constructor means only code in this assembly can create a collection; outside
		''' callers receive one already filled.
		''' </summary>
		Friend Sub New()
			MyBase.New( 1 )
		End Sub
		''' <summary>
		''' The cast requires slot 0 to hold a ResultRow array. Any other array type in that slot
		''' throws InvalidCastException.
		''' </summary>
		Public ReadOnly Property ResultSet() As ResultRow()
			Get
				Return CType(moResults(0), ResultRow())
			End Get
		End Property
		Public ReadOnly Property ResultSet1() As ResultRow1()
			Get
				Return CType(moResults(1), ResultRow1())
			End Get
		End Property
		''' <summary>
		''' Shadows hides the base Clone, so callers get an SPResultCollection without casting. The
		''' copy comes from CloneResult and is cast back to this type.
		''' </summary>
		Public Shadows Function Clone() As SPResultCollection
			Return CType( CloneResult(), SPResultCollection )
		End Function
	End Class

	<System.Serializable()> _
	Public Class ResultRow
		Inherits SPResultSetDataRow
		''' <summary>
		''' The highest index is 3, which gives four slots, 0 to 3, one for each ColumnList member.
		''' </summary>
		Private Const MAX_COLUMN_INDEX As Integer = 3
		Public Sub New()
			Me.New( True )
		End Sub
		Friend Sub New( bInitDBNull as Boolean )
			MyBase.New( MAX_COLUMN_INDEX, bInitDBNull )
		End Sub
		''' <summary>
		''' GetValues fills moData in reader column order. If the reader has fewer than four
		''' columns, the trailing slots stay Nothing rather than DBNull.Value.
		''' </summary>
		Public Sub New( rdr as SqlDataReader )
			ReDim moData( MAX_COLUMN_INDEX )
			rdr.GetValues( moData )
		End Sub
		<System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)> _
		Public Enum ColumnList As Integer
			EA7TranslationTableID=0
			Name=1
			LowestNumericGradeAllowed=2
			HighestNumericGradeAllowed=3
		End Enum
		Protected Overrides ReadOnly Property ColumnListEnumType() As Type
			Get
				Return GetType( ResultRow.ColumnList )
			End Get
		End Property

		''' <summary>
		''' As the default property, row(ResultRow.ColumnList.Name) reports whether that column is
		''' database null, which the plain getters hide.
		''' </summary>
		Default Public ReadOnly Property ColumnIsDBNull( col as ResultRow.ColumnList ) As Boolean
		  Get
			 Return MyBase.ColumnIsDBNull( col )
		  End Get
		End Property
		<System.Xml.Serialization.XmlAttribute()> _
		Public Property EA7TranslationTableID() as Integer
			Get
				Dim result as Object = moData(0)
				If ( result Is DBNull.Value ) Then
					Return 0
				Else
					Return DirectCast(result, Integer)
				End If
			End Get
			Set(ByVal value As Integer)
				moData(0) = value
			End Set
		End Property
		Public  ReadOnly Property EA7TranslationTableID( valueIfNull as Integer ) as Integer
			Get
				Return MyBase.GetValueIfNull( 0, valueIfNull )
			End Get
		End Property
		''' <summary>
		''' Name has no XmlAttribute, so XML serialization writes it as a child element, while the
		''' numeric columns are written as attributes.
		''' </summary>
		Public Property Name() as String
			Get
				Dim result as Object = moData(1)
				If ( result Is DBNull.Value ) Then
					Return ""
				Else
					Return DirectCast(result, String)
				End If
			End Get
			Set(ByVal value As String)
				moData(1) = value
			End Set
		End Property
		Public  ReadOnly Property Name( valueIfNull as String ) as String
			Get
				Return CType(MyBase.GetValueIfNull( 1, valueIfNull ), String)
			End Get
		End Property
		''' <summary>
		''' DirectCast requires the column to come back as decimal or numeric; a float or int value
		''' throws InvalidCastException. A null bound reads as 0, so use ColumnIsDBNull to tell a
		''' missing bound from a real zero.
		''' </summary>
		<System.Xml.Serialization.XmlAttribute()> _
		Public Property LowestNumericGradeAllowed() as Decimal
			Get
				Dim result as Object = moData(2)
				If ( result Is DBNull.Value ) Then
					Return 0
				Else
					Return DirectCast(result, Decimal)
				End If
			End Get
			Set(ByVal value As Decimal)
				moData(2) = value
			End Set
		End Property
		Public  ReadOnly Property LowestNumericGradeAllowed( valueIfNull as Decimal ) as Decimal
			Get
				Return MyBase.GetValueIfNull( 2, valueIfNull )
			End Get
		End Property
		<System.Xml.Serialization.XmlAttribute()> _
		Public Property HighestNumericGradeAllowed() as Decimal
			Get
				Dim result as Object = moData(3)
				If ( result Is DBNull.Value ) Then
					Return 0
				Else
					Return DirectCast(result, Decimal)
				End If
			End Get
			Set(ByVal value As Decimal)
				moData(3) = value
			End Set
		End Property
		Public  ReadOnly Property HighestNumericGradeAllowed( valueIfNull as Decimal ) as Decimal
			Get
				Return MyBase.GetValueIfNull( 3, valueIfNull )
			End Get
		End Property
	End Class

	<System.Serializable()> _
	Public Class ResultRow1
		Inherits SPResultSetDataRow
		''' <summary>
		''' The highest index is 2, which gives three slots for the three columns of the second
		''' result set.
		''' </summary>
		Private Const MAX_COLUMN_INDEX As Integer = 2
		Public Sub New()
			Me.New( True )
		End Sub
		Friend Sub New( bInitDBNull as Boolean )
			MyBase.New( MAX_COLUMN_INDEX, bInitDBNull )
		End Sub
		''' <summary>
		''' The reader must already be positioned on a row of the second result set, because the
		''' values are copied in column order.
		''' </summary>
		Public Sub New( rdr as SqlDataReader )
			ReDim moData( MAX_COLUMN_INDEX )
			rdr.GetValues( moData )
		End Sub
		<System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)> _
		Public Enum ColumnList As Integer
			EA7TranslationTableID=0
			EA7TranslationTableEntryID=1
			Grade=2
		End Enum
		Protected Overrides ReadOnly Property ColumnListEnumType() As Type
			Get
				Return GetType( ResultRow1.ColumnList )
			End Get
		End Property

		Default Public ReadOnly Property ColumnIsDBNull( col as ResultRow1.ColumnList ) As Boolean
		  Get
			 Return MyBase.ColumnIsDBNull( col )
		  End Get
		End Property
		<System.Xml.Serialization.XmlAttribute()> _
		Public Property EA7TranslationTableID() as Integer
			Get
				Dim result as Object = moData(0)
				If ( result Is DBNull.Value ) Then
					Return 0
				Else
					Return DirectCast(result, Integer)
				End If
			End Get
			Set(ByVal value As Integer)
				moData(0) = value
			End Set
		End Property
		Public  ReadOnly Property EA7TranslationTableID( valueIfNull as Integer ) as Integer
			Get
				Return MyBase.GetValueIfNull( 0, valueIfNull )
			End Get
		End Property
		<System.Xml.Serialization.XmlAttribute()> _
		Public Property EA7TranslationTableEntryID() as Integer
			Get
				Dim result as Object = moData(1)
				If ( result Is DBNull.Value ) Then
					Return 0
				Else
					Return DirectCast(result, Integer)
				End If
			End Get
			Set(ByVal value As Integer)
				moData(1) = value
			End Set
		End Property
		Public  ReadOnly Property EA7TranslationTableEntryID( valueIfNull as Integer ) as Integer
			Get
				Return MyBase.GetValueIfNull( 1, valueIfNull )
			End Get
		End Property
		''' <summary>
		''' Grade is held as a string, unlike the decimal grade bounds in ResultRow. A null reads as
		''' an empty string.
		''' </summary>
		Public Property Grade() as String
			Get
				Dim result as Object = moData(2)
				If ( result Is DBNull.Value ) Then
					Return ""
				Else
					Return DirectCast(result, String)
				End If
			End Get
			Set(ByVal value As String)
				moData(2) = value
			End Set
		End Property
		Public  ReadOnly Property Grade( valueIfNull as String ) as String
			Get
				Return CType(MyBase.GetValueIfNull( 2, valueIfNull ), String)
			End Get
		End Property
	End Class

End namespace
