' Wraps the WebServPerson stored procedure. It builds the command with typed parameters, runs it,
' and returns either typed row arrays or a DataSet, along with the procedure's integer return
' value. ResultRow5 holds one row of the sixth result set as an object array read straight from
' the data reader. Each of its properties reads one fixed array position and maps database null to
' a default. The connection-string overloads of ExecuteSP and ExecuteDataSet open and close their
' own connection and delegate to the connection overloads, which expect an already open
' connection.
Imports System.Data.SqlClient

namespace WebServPerson

	''' <summary>
	''' Each property reads a fixed position from 0 to 12, in the column order of the procedure's
	''' sixth result set. If the procedure reorders its columns, every property reads the wrong
	''' value without any error.
	''' </summary>
	<System.Serializable()> _
	Public Class ResultRow5
		Inherits SPResultSetDataRow
		''' <summary>
		''' This is the highest index, not the count. A value of 12 gives 13 slots, 0 through 12,
		''' one for each ColumnList member.
		''' </summary>
		Private Const MAX_COLUMN_INDEX As Integer = 12
		''' <summary>
		''' XML serialization needs a public parameterless constructor to create rows, so this one
		''' passes True on to the Friend constructor.
		''' </summary>
		Public Sub New()
			Me.New( True )
		End Sub
		Friend Sub New( bInitDBNull as Boolean )
			MyBase.New( MAX_COLUMN_INDEX, bInitDBNull )
		End Sub
		''' <summary>
		''' This constructor sizes moData itself instead of going through the base constructor.
		''' GetValues copies as many values as fit, so extra reader columns are dropped. If the
		''' reader has fewer than 13 columns, the trailing slots stay Nothing rather than
		''' DBNull.Value.
		''' </summary>
		Public Sub New( rdr as SqlDataReader )
			ReDim moData( MAX_COLUMN_INDEX )
			rdr.GetValues( moData )
		End Sub
		''' <summary>
		''' Each enum value doubles as an array position, so each member must equal the index that
		''' its property reads.
		''' </summary>
		<System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)> _
		Public Enum ColumnList As Integer
			EA7RecordID=0
			AddressID=1
			AddressBlock=2
			City=3
			State=4
			Postcode=5
			DateChanged=6
			PrimaryAddress=7
			AddressTypeID=8
			AddressTypeValue=9
			CountryID=10
			CountryName=11
			CountryShortName=12
		End Enum
		Protected Overrides ReadOnly Property ColumnListEnumType() As Type
			Get
				Return GetType( ResultRow5.ColumnList )
			End Get
		End Property

		''' <summary>
		''' As the default property, row(ResultRow5.ColumnList.City) reports whether that column
		''' holds database null. The plain getters hide this by returning 0, "" or
		''' DateTime.MinValue.
		''' </summary>
		Default Public ReadOnly Property ColumnIsDBNull( col as ResultRow5.ColumnList ) As Boolean
		  Get
			 Return MyBase.ColumnIsDBNull( col )
		  End Get
		End Property
		''' <summary>
		''' DirectCast unboxes only an exact Integer, so the procedure must return this column as
		''' int; a bigint or smallint value throws InvalidCastException. A null reads as 0, which
		''' can only be told apart from a stored 0 through ColumnIsDBNull or the valueIfNull
		''' overload.
		''' </summary>
		<System.Xml.Serialization.XmlAttribute()> _
		Public Property EA7RecordID() as Integer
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
		''' <summary>
		''' This overload lets the caller choose the substitute for null. It passes position 0 and
		''' that substitute to the base GetValueIfNull.
		''' </summary>
		Public  ReadOnly Property EA7RecordID( valueIfNull as Integer ) as Integer
			Get
				Return MyBase.GetValueIfNull( 0, valueIfNull )
			End Get
		End Property
		<System.Xml.Serialization.XmlAttribute()> _
		Public Property AddressID() as Integer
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
		Public  ReadOnly Property AddressID( valueIfNull as Integer ) as Integer
			Get
				Return MyBase.GetValueIfNull( 1, valueIfNull )
			End Get
		End Property
		''' <summary>
		''' The string columns carry no XmlAttribute, so XML serialization writes them as child
		''' elements, while the numeric and date columns become attributes. A null reads as an empty
		''' string.
		''' </summary>
		Public Property AddressBlock() as String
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
		Public  ReadOnly Property AddressBlock( valueIfNull as String ) as String
			Get
				Return CType(MyBase.GetValueIfNull( 2, valueIfNull ), String)
			End Get
		End Property
		Public Property City() as String
			Get
				Dim result as Object = moData(3)
				If ( result Is DBNull.Value ) Then
					Return ""
				Else
					Return DirectCast(result, String)
				End If
			End Get
			Set(ByVal value As String)
				moData(3) = value
			End Set
		End Property
		Public  ReadOnly Property City( valueIfNull as String ) as String
			Get
				Return CType(MyBase.GetValueIfNull( 3, valueIfNull ), String)
			End Get
		End Property
		Public Property State() as String
			Get
				Dim result as Object = moData(4)
				If ( result Is DBNull.Value ) Then
					Return ""
				Else
					Return DirectCast(result, String)
				End If
			End Get
			Set(ByVal value As String)
				moData(4) = value
			End Set
		End Property
		Public  ReadOnly Property State( valueIfNull as String ) as String
			Get
				Return CType(MyBase.GetValueIfNull( 4, valueIfNull ), String)
			End Get
		End Property
		Public Property Postcode() as String
			Get
				Dim result as Object = moData(5)
				If ( result Is DBNull.Value ) Then
					Return ""
				Else
					Return DirectCast(result, String)
				End If
			End Get
			Set(ByVal value As String)
				moData(5) = value
			End Set
		End Property
		Public  ReadOnly Property Postcode( valueIfNull as String ) as String
			Get
				Return CType(MyBase.GetValueIfNull( 5, valueIfNull ), String)
			End Get
		End Property
		''' <summary>
		''' For a DateTime, Return Nothing yields DateTime.MinValue, so a null date reads as that
		''' value rather than as a missing one.
		''' </summary>
		<System.Xml.Serialization.XmlAttribute()> _
		Public Property DateChanged() as DateTime
			Get
				Dim result as Object = moData(6)
				If ( result Is DBNull.Value ) Then
					Return Nothing
				Else
					Return DirectCast(result, DateTime)
				End If
			End Get
			Set(ByVal value As DateTime)
				moData(6) = value
			End Set
		End Property
		Public  ReadOnly Property DateChanged( valueIfNull as DateTime ) as DateTime
			Get
				Return MyBase.GetValueIfNull( 6, valueIfNull )
			End Get
		End Property
		''' <summary>
		''' The value is unboxed as Short, so the column must come back as smallint; an int or bit
		''' column would throw on read.
		''' </summary>
		<System.Xml.Serialization.XmlAttribute()> _
		Public Property PrimaryAddress() as Short
			Get
				Dim result as Object = moData(7)
				If ( result Is DBNull.Value ) Then
					Return 0
				Else
					Return DirectCast(result, Short)
				End If
			End Get
			Set(ByVal value As Short)
				moData(7) = value
			End Set
		End Property
		Public  ReadOnly Property PrimaryAddress( valueIfNull as Short ) as Short
			Get
				Return MyBase.GetValueIfNull( 7, valueIfNull )
			End Get
		End Property
		<System.Xml.Serialization.XmlAttribute()> _
		Public Property AddressTypeID() as Integer
			Get
				Dim result as Object = moData(8)
				If ( result Is DBNull.Value ) Then
					Return 0
				Else
					Return DirectCast(result, Integer)
				End If
			End Get
			Set(ByVal value As Integer)
				moData(8) = value
			End Set
		End Property
		Public  ReadOnly Property AddressTypeID( valueIfNull as Integer ) as Integer
			Get
				Return MyBase.GetValueIfNull( 8, valueIfNull )
			End Get
		End Property
		Public Property AddressTypeValue() as String
			Get
				Dim result as Object = moData(9)
				If ( result Is DBNull.Value ) Then
					Return ""
				Else
					Return DirectCast(result, String)
				End If
			End Get
			Set(ByVal value As String)
				moData(9) = value
			End Set
		End Property
		Public  ReadOnly Property AddressTypeValue( valueIfNull as String ) as String
			Get
				Return CType(MyBase.GetValueIfNull( 9, valueIfNull ), String)
			End Get
		End Property
		<System.Xml.Serialization.XmlAttribute()> _
		Public Property CountryID() as Integer
			Get
				Dim result as Object = moData(10)
				If ( result Is DBNull.Value ) Then
					Return 0
				Else
					Return DirectCast(result, Integer)
				End If
			End Get
			Set(ByVal value As Integer)
				moData(10) = value
			End Set
		End Property
		Public  ReadOnly Property CountryID( valueIfNull as Integer ) as Integer
			Get
				Return MyBase.GetValueIfNull( 10, valueIfNull )
			End Get
		End Property
		Public Property CountryName() as String
			Get
				Dim result as Object = moData(11)
				If ( result Is DBNull.Value ) Then
					Return ""
				Else
					Return DirectCast(result, String)
				End If
			End Get
			Set(ByVal value As String)
				moData(11) = value
			End Set
		End Property
		Public  ReadOnly Property CountryName( valueIfNull as String ) as String
			Get
				Return CType(MyBase.GetValueIfNull( 11, valueIfNull ), String)
			End Get
		End Property
		''' <summary>
		''' This property uses MAX_COLUMN_INDEX as its position. If the constant is raised to add a
		''' column, this property moves off column 12 unless its position is changed to a literal.
		''' </summary>
		Public Property CountryShortName() as String
			Get
				Dim result as Object = moData(MAX_COLUMN_INDEX)
				If ( result Is DBNull.Value ) Then
					Return ""
				Else
					Return DirectCast(result, String)
				End If
			End Get
			Set(ByVal value As String)
				moData(MAX_COLUMN_INDEX) = value
			End Set
		End Property
		Public  ReadOnly Property CountryShortName( valueIfNull as String ) as String
			Get
				Return CType(MyBase.GetValueIfNull( MAX_COLUMN_INDEX, valueIfNull ), String)
			End Get
		End Property
	End Class

	''' <summary>
	''' Every routine here builds its command through CreateSQLCommand, so the parameter names,
	''' types and sizes are defined in one place.
	''' </summary>
	Public Module WrapperRoutines

		''' <summary>
		''' The new connection is not opened and can only be reached through the returned command's
		''' Connection property. The caller must open it before executing and close it afterwards.
		''' </summary>
		Public  Function CreateSQLCommand( sConnString As String, iea7RecordID As Integer, srelationshipTypes As String, scontactTypes As String, displayDate As DateTime, saddressTypes As String ) As SqlCommand
			Dim conn as New SqlConnection( sConnString )
			Return CreateSQLCommand( conn, iea7RecordID, srelationshipTypes, scontactTypes, displayDate, saddressTypes )
		End Function
		Public  Function CreateSQLCommand( conn As SqlConnection, iea7RecordID As Integer, srelationshipTypes As String, scontactTypes As String, displayDate As DateTime, saddressTypes As String ) As SqlCommand
			Dim cmd as SqlCommand = conn.CreateCommand()
			cmd.CommandType = CommandType.StoredProcedure
			cmd.CommandText = "dbo.WebServPerson"
			Dim param as SqlParameter
			' The return-value parameter is added first because ExecuteSP and ExecuteDataSet read
			' it as Parameters(0). Inserting any parameter ahead of it would make those reads pick
			' up the wrong value.
			param = cmd.Parameters.Add( "@RETURN_VALUE", SqlDbType.Int )
			param.Direction = ParameterDirection.ReturnValue
			param.Value = 0
			param = cmd.CreateParameter()
			param.ParameterName = "@ea7RecordID"
			param.Direction = ParameterDirection.Input
			param.SqlDbType = SqlDbType.Int
			param.Value = iea7RecordID
			cmd.Parameters.Add( param )
			param = cmd.CreateParameter()
			param.ParameterName = "@relationshipTypes"
			param.Direction = ParameterDirection.Input
			param.SqlDbType = SqlDbType.VarChar
			' A VarChar size of 200 makes SqlClient truncate longer strings to 200 characters
			' before sending them.
			param.Size = 200
			' A Nothing string is sent as DBNull.Value so the procedure receives SQL NULL. An
			' empty string "" is sent as an empty varchar, not as NULL.
			If ( Not IsNothing( srelationshipTypes ) ) Then
				param.Value = srelationshipTypes
			Else
				param.Value = DBNull.Value
			End If
			cmd.Parameters.Add( param )
			param = cmd.CreateParameter()
			param.ParameterName = "@contactTypes"
			param.Direction = ParameterDirection.Input
			param.SqlDbType = SqlDbType.VarChar
			param.Size = 200
			If ( Not IsNothing( scontactTypes ) ) Then
				param.Value = scontactTypes
			Else
				param.Value = DBNull.Value
			End If
			cmd.Parameters.Add( param )
			param = cmd.CreateParameter()
			param.ParameterName = "@displayDate"
			param.Direction = ParameterDirection.Input
			param.SqlDbType = SqlDbType.DateTime
			' displayDate is a non-nullable DateTime, so it is always sent. DateTime.MinValue lies
			' below the SQL datetime range and fails when the command executes.
			param.Value = displayDate
			cmd.Parameters.Add( param )
			param = cmd.CreateParameter()
			param.ParameterName = "@addressTypes"
			param.Direction = ParameterDirection.Input
			param.SqlDbType = SqlDbType.VarChar
			param.Size = 200
			If ( Not IsNothing( saddressTypes ) ) Then
				param.Value = saddressTypes
			Else
				param.Value = DBNull.Value
			End If
			cmd.Parameters.Add( param )
			Return cmd
		End Function


		''' <summary>
		''' This overload expects conn to be open. The first result set is read directly, and each
		''' later one only if NextResult returns True. When the procedure returns fewer sets, the
		''' remaining slots still get empty arrays. For example, with two sets returned, slots 2 to
		''' 5 hold zero-length arrays, so every index from 0 to 5 is initialized.
		''' </summary>
		Public  Function ExecuteSP( conn as SqlConnection, iea7RecordID As Integer, srelationshipTypes As String, scontactTypes As String, displayDate As DateTime, saddressTypes As String, Optional ByRef iReturnValue as Integer = Nothing ) As SPResultCollection
			Dim cmd as SqlCommand = CreateSQLCommand( conn, iea7RecordID, srelationshipTypes, scontactTypes, displayDate, saddressTypes )
			' The reader is opened without CommandBehavior.CloseConnection, so closing it leaves
			' conn open and ownership stays with the caller.
			Dim rdr as SqlDataReader = cmd.ExecuteReader()
			Dim setColl as New SPResultCollection()
			Try
				Dim rowList as List(Of ResultRow )
				rowList = new List(Of ResultRow )()
				Do While rdr.Read()
					rowList.Add( New ResultRow( rdr ) )
				Loop
				' Each set is copied into an array before moving on, because the reader is
				' forward-only and cannot return to an earlier set.
				setColl.InitResultSet( 0, rowList.ToArray() )
				Dim rowList1 as List(Of ResultRow1 )
				rowList1 = new List(Of ResultRow1 )()
				If rdr.NextResult () Then
					Do While rdr.Read()
						rowList1.Add( New ResultRow1( rdr ) )
					Loop
				End If
				setColl.InitResultSet( 1, rowList1.ToArray() )
				Dim rowList2 as List(Of ResultRow2 )
				rowList2 = new List(Of ResultRow2 )()
				If rdr.NextResult () Then
					Do While rdr.Read()
						rowList2.Add( New ResultRow2( rdr ) )
					Loop
				End If
				setColl.InitResultSet( 2, rowList2.ToArray() )
				Dim rowList3 as List(Of ResultRow3 )
				rowList3 = new List(Of ResultRow3 )()
				If rdr.NextResult () Then
					Do While rdr.Read()
						rowList3.Add( New ResultRow3( rdr ) )
					Loop
				End If
				setColl.InitResultSet( 3, rowList3.ToArray() )
				Dim rowList4 as List(Of ResultRow4 )
				rowList4 = new List(Of ResultRow4 )()
				If rdr.NextResult () Then
					Do While rdr.Read()
						rowList4.Add( New ResultRow4( rdr ) )
					Loop
				End If
				setColl.InitResultSet( 4, rowList4.ToArray() )
				Dim rowList5 as List(Of ResultRow5 )
				rowList5 = new List(Of ResultRow5 )()
				If rdr.NextResult () Then
					Do While rdr.Read()
						rowList5.Add( New ResultRow5( rdr ) )
					Loop
				End If
				setColl.InitResultSet( 5, rowList5.ToArray() )
			Catch ex as Exception
		Throw
			Finally
				' Closing the reader in Finally frees the connection even if building a row
				' throws. It must also happen before the return value is read, because SqlClient
				' fills return parameters only after the reader is closed.
				rdr.Close()
			End Try
			' Parameters(0) is the return-value parameter that CreateSQLCommand adds first. A
			' DBNull there is reported to the caller as 0.
			Dim returnValue as Object = cmd.Parameters(0).value
			If ( Not ( IsDBNull( returnValue ) ) ) Then
				iReturnValue = CType( returnValue, Integer )
			Else
				iReturnValue = 0
			End IF
			cmd.Dispose()			
			Return setColl
		End Function


		''' <summary>
		''' The connection is closed in Finally after the collection is built. This works because
		''' the collection already holds copied row arrays and the reader is closed.
		''' </summary>
		Public  Function ExecuteSP( sConnString As String, iea7RecordID As Integer, srelationshipTypes As String, scontactTypes As String, displayDate As DateTime, saddressTypes As String, Optional ByRef iReturnValue as Integer = Nothing ) As SPResultCollection
			Dim conn as New SqlConnection( sConnString )
			conn.Open()
			Try
				Return ExecuteSP( conn, iea7RecordID, srelationshipTypes, scontactTypes, displayDate, saddressTypes, iReturnValue )
			Finally
				conn.Close()
			End Try
		End Function


		''' <summary>
		''' Fill puts each result set into its own untyped table, named Table, Table1, Table2 and so
		''' on. If conn is closed, Fill opens it and closes it again itself.
		''' </summary>
		Public  Function ExecuteDataSet( conn as SqlConnection, iea7RecordID As Integer, srelationshipTypes As String, scontactTypes As String, displayDate As DateTime, saddressTypes As String, Optional ByRef iReturnValue as Integer = Nothing ) As DataSet
			Dim cmd as SqlCommand = CreateSQLCommand( conn, iea7RecordID, srelationshipTypes, scontactTypes, displayDate, saddressTypes )
			Dim ds as new DataSet()
			Dim da as new SqlDataAdapter()
			da.SelectCommand = cmd
			Try
				da.Fill( ds )
			Catch ex as Exception
			Throw
			Finally
				da.Dispose()
			End Try
			' The return value is read after Fill, by which point the reader Fill used is closed
			' and the value has been populated.
			Dim returnValue as Object = cmd.Parameters(0).value
			If ( Not ( IsDBNull( returnValue ) ) ) Then
				iReturnValue = CType( returnValue, Integer )
			Else
				iReturnValue = 0
			End IF
			cmd.Dispose()			
			Return ds
		End Function
		''' <summary>
		''' This overload opens its own connection, and the Finally closes it whether Fill succeeds
		''' or throws.
		''' </summary>
		Public  Function ExecuteDataSet( sConnString As String, iea7RecordID As Integer, srelationshipTypes As String, scontactTypes As String, displayDate As DateTime, saddressTypes As String, Optional ByRef iReturnValue as Integer = Nothing ) As DataSet
			Dim conn as New SqlConnection( sConnString )
			conn.Open()
			Try
				Return ExecuteDataSet( conn, iea7RecordID, srelationshipTypes, scontactTypes, displayDate, saddressTypes, iReturnValue )
			Finally
				conn.Close()
			End Try
		End Function
	End Module ' WrapperRoutines 

End namespace
