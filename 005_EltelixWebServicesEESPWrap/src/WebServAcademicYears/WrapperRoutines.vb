' Runs the stored procedure dbo.WebServAcademicYears with one @Year argument and returns its
' output either as typed rows or as a DataSet. CreateSQLCommand builds the command with a
' return-value parameter first and @Year second; ExecuteSP reads up to three result sets through a
' SqlDataReader into ResultRow, ResultRow1 and ResultRow2 arrays held by an SPResultCollection,
' while ExecuteDataSet fills a DataSet instead. Both read the procedure's return value only after
' the reader or adapter has finished, and their connection-string overloads open a connection,
' delegate to the SqlConnection overload and close it afterwards. Each row class maps reader
' columns to typed properties by position.
Imports System.Data.SqlClient
Imports System.ComponentModel
Imports System.Xml.Serialization

Namespace WebServAcademicYears
	<Serializable()> _
	Public NotInheritable Class SPResultCollection
		Inherits SPResultSetCollection

		Friend Sub New()
			' Upper bound 2 gives three result-set slots, indexes 0 to 2, matching ResultSet,
			' ResultSet1 and ResultSet2.
			MyBase.New(2)
		End Sub

		Public ReadOnly Property ResultSet() As ResultRow()
			Get
				' Yields Nothing if slot 0 was never filled; ExecuteSP fills all three slots, with
				' empty arrays when a result set is absent.
				Return CType(moResults(0), ResultRow())
			End Get
		End Property

		Public ReadOnly Property ResultSet1() As ResultRow1()
			Get
				Return CType(moResults(1), ResultRow1())
			End Get
		End Property

		Public ReadOnly Property ResultSet2() As ResultRow2()
			Get
				Return CType(moResults(2), ResultRow2())
			End Get
		End Property

		Public Function Clone() As SPResultCollection
			' CloneResult copies via MemberwiseClone, so the copy's runtime type is
			' SPResultCollection and the cast holds.
			Return CType(CloneResult(), SPResultCollection)
		End Function

	End Class

	<Serializable()> _
	Public Class ResultRow
		Inherits SPResultSetDataRow

#Region "Class Level Fields"

		''' <summary>
		''' Last column index, not a count: seven columns, one per ColumnList member.
		''' </summary>
		Private Const MAX_COLUMN_INDEX As Int32 = 6

#End Region

#Region "construction"
		''' <summary>
		''' Public parameterless constructor, as XmlSerializer needs for deserialising; it starts
		''' every column as DBNull.
		''' </summary>
		Public Sub New()
			Me.New(True)
		End Sub

		Friend Sub New(ByVal bInitDBNull As Boolean)
			MyBase.New(MAX_COLUMN_INDEX, bInitDBNull)
		End Sub


		Public Sub New(ByVal rdr As SqlDataReader)

			' GetValues copies the current reader row into the array in column order, as many
			' values as the array holds, so the procedure's column order must match ColumnList;
			' any slot left unfilled stays Nothing.
			ReDim moData(6)
			rdr.GetValues(moData)

		End Sub


#End Region

#Region "IResultSetDataRow Implementations"

		Protected Overrides ReadOnly Property ColumnListEnumType() As System.Type
			Get
				Return GetType(ColumnList)
			End Get
		End Property

		''' <summary>
		''' Default property, so row(ResultRow.ColumnList.ShortDesc) is True when that column holds
		''' Nothing or DBNull.
		''' </summary>
		Default Public Overloads ReadOnly Property ColumnIsDBNull(ByVal col As ColumnList) As Boolean
			Get
				Return MyBase.ColumnIsDBNull(CType(col, Int32))
			End Get
		End Property
#End Region

#Region "ColumnList Enumeration"

		<EditorBrowsable(EditorBrowsableState.Never)> _
		Public Enum ColumnList As Int32
			EA7AcademicYearID
			ShortDesc
			Description
			SchoolPK
			SchoolID
			StartDate
			EndDate
		End Enum

#End Region
		<XmlAttribute()> _
		Public Overloads Property EA7AcademicYearID() As Integer
			Get
				Dim vValue As Object = moData(0)
				' A DBNull column reads as Nothing converted to Integer, which is 0, so check
				' ColumnIsDBNull or use the valueIfNull overload to tell a null apart from 0.
				If vValue Is System.DBNull.Value Then
					Return (Nothing)
				Else
					Return DirectCast(vValue, Integer)
				End If
			End Get
			Set(ByVal Value As Integer)
				moData(0) = Value
			End Set
		End Property

		''' <summary>
		''' Returns the supplied valueIfNull when the column holds Nothing or DBNull;
		''' EA7AcademicYearID(-1) gives -1 for a null ID.
		''' </summary>
		Public Overloads ReadOnly Property EA7AcademicYearID _
		 (ByVal valueIfNull As Integer) As Integer
			Get
				Return CType(Me.GetValueIfNull(0, valueIfNull), _
				 Integer)
			End Get
		End Property

		Public Overloads Property ShortDesc() As String
			Get
				Dim vValue As Object = moData(1)
				If vValue Is System.DBNull.Value Then
					' String columns read DBNull as an empty string rather than Nothing.
					Return ("")
				Else
					Return DirectCast(vValue, String)
				End If
			End Get
			Set(ByVal Value As String)
				moData(1) = Value
			End Set
		End Property

		Public Overloads ReadOnly Property ShortDesc _
		 (ByVal valueIfNull As String) As String
			Get
				Return CType(Me.GetValueIfNull(1, valueIfNull), _
				 String)
			End Get
		End Property

		Public Overloads Property Description() As String
			Get
				Dim vValue As Object = moData(2)
				If vValue Is System.DBNull.Value Then
					Return ("")
				Else
					Return DirectCast(vValue, String)
				End If
			End Get
			Set(ByVal Value As String)
				moData(2) = Value
			End Set
		End Property

		Public Overloads ReadOnly Property Description _
		 (ByVal valueIfNull As String) As String
			Get
				Return CType(Me.GetValueIfNull(2, valueIfNull), _
				 String)
			End Get
		End Property
		''' <summary>
		''' Value-type columns are written by XmlSerializer as XML attributes; the string columns,
		''' lacking the attribute, become child elements.
		''' </summary>
		<XmlAttribute()> _
		Public Overloads Property SchoolPK() As Integer
			Get
				Dim vValue As Object = moData(3)
				If vValue Is System.DBNull.Value Then
					Return (Nothing)
				Else
					Return DirectCast(vValue, Integer)
				End If
			End Get
			Set(ByVal Value As Integer)
				moData(3) = Value
			End Set
		End Property

		Public Overloads ReadOnly Property SchoolPK _
		 (ByVal valueIfNull As Integer) As Integer
			Get
				Return CType(Me.GetValueIfNull(3, valueIfNull), _
				 Integer)
			End Get
		End Property

		Public Overloads Property SchoolID() As String
			Get
				Dim vValue As Object = moData(4)
				If vValue Is System.DBNull.Value Then
					Return ("")
				Else
					Return DirectCast(vValue, String)
				End If
			End Get
			Set(ByVal Value As String)
				moData(4) = Value
			End Set
		End Property

		Public Overloads ReadOnly Property SchoolID _
		 (ByVal valueIfNull As String) As String
			Get
				Return CType(Me.GetValueIfNull(4, valueIfNull), _
				 String)
			End Get
		End Property
		<XmlAttribute()> _
		Public Overloads Property StartDate() As Date
			Get
				Dim vValue As Object = moData(5)
				If vValue Is System.DBNull.Value Then
					' Nothing converted to Date is 1 January 0001 at midnight, which is what a
					' DBNull start date reads as.
					Return (Nothing)
				Else
					Return DirectCast(vValue, Date)
				End If
			End Get
			Set(ByVal Value As Date)
				moData(5) = Value
			End Set
		End Property

		Public Overloads ReadOnly Property StartDate _
		 (ByVal valueIfNull As Date) As Date
			Get
				Return CType(Me.GetValueIfNull(5, valueIfNull), _
				 Date)
			End Get
		End Property
		<XmlAttribute()> _
		Public Overloads Property EndDate() As Date
			Get
				Dim vValue As Object = moData(6)
				If vValue Is System.DBNull.Value Then
					Return (Nothing)
				Else
					Return DirectCast(vValue, Date)
				End If
			End Get
			Set(ByVal Value As Date)
				moData(6) = Value
			End Set
		End Property

		Public Overloads ReadOnly Property EndDate _
		 (ByVal valueIfNull As Date) As Date
			Get
				Return CType(Me.GetValueIfNull(6, valueIfNull), _
				 Date)
			End Get
		End Property

	End Class

	<Serializable()> _
	Public Class ResultRow1
		Inherits SPResultSetDataRow

#Region "Class Level Fields"

		''' <summary>
		''' Last column index: three columns, indexes 0 to 2, one per ColumnList member.
		''' </summary>
		Private Const MAX_COLUMN_INDEX As Int32 = 2

#End Region

#Region "construction"
		Public Sub New()
			Me.New(True)
		End Sub

		Friend Sub New(ByVal bInitDBNull As Boolean)
			MyBase.New(MAX_COLUMN_INDEX, bInitDBNull)
		End Sub


		Public Sub New(ByVal rdr As SqlDataReader)

			ReDim moData(2)
			' Takes the first three reader columns, which must come in ColumnList order.
			rdr.GetValues(moData)

		End Sub


#End Region

#Region "IResultSetDataRow Implementations"

		Protected Overrides ReadOnly Property ColumnListEnumType() As System.Type
			Get
				Return GetType(ColumnList)
			End Get
		End Property

		Default Public Overloads ReadOnly Property ColumnIsDBNull(ByVal col As ColumnList) As Boolean
			Get
				Return MyBase.ColumnIsDBNull(CType(col, Int32))
			End Get
		End Property
#End Region

#Region "ColumnList Enumeration"

		<EditorBrowsable(EditorBrowsableState.Never)> _
		Public Enum ColumnList As Int32
			EA7AcademicYearID
			EA7SessionID
			Description
		End Enum

#End Region
		<XmlAttribute()> _
		Public Overloads Property EA7AcademicYearID() As Integer
			Get
				Dim vValue As Object = moData(0)
				If vValue Is System.DBNull.Value Then
					Return (Nothing)
				Else
					Return DirectCast(vValue, Integer)
				End If
			End Get
			Set(ByVal Value As Integer)
				moData(0) = Value
			End Set
		End Property

		Public Overloads ReadOnly Property EA7AcademicYearID _
		 (ByVal valueIfNull As Integer) As Integer
			Get
				Return CType(Me.GetValueIfNull(0, valueIfNull), _
				 Integer)
			End Get
		End Property
		<XmlAttribute()> _
		Public Overloads Property EA7SessionID() As Integer
			Get
				Dim vValue As Object = moData(1)
				If vValue Is System.DBNull.Value Then
					Return (Nothing)
				Else
					Return DirectCast(vValue, Integer)
				End If
			End Get
			Set(ByVal Value As Integer)
				moData(1) = Value
			End Set
		End Property

		Public Overloads ReadOnly Property EA7SessionID _
		 (ByVal valueIfNull As Integer) As Integer
			Get
				Return CType(Me.GetValueIfNull(1, valueIfNull), _
				 Integer)
			End Get
		End Property

		Public Overloads Property Description() As String
			Get
				Dim vValue As Object = moData(2)
				If vValue Is System.DBNull.Value Then
					Return ("")
				Else
					Return DirectCast(vValue, String)
				End If
			End Get
			Set(ByVal Value As String)
				moData(2) = Value
			End Set
		End Property

		Public Overloads ReadOnly Property Description _
		 (ByVal valueIfNull As String) As String
			Get
				Return CType(Me.GetValueIfNull(2, valueIfNull), _
				 String)
			End Get
		End Property

	End Class

	<Serializable()> _
	Public Class ResultRow2
		Inherits SPResultSetDataRow

#Region "Class Level Fields"

		''' <summary>
		''' Last column index: four columns, indexes 0 to 3, one per ColumnList member.
		''' </summary>
		Private Const MAX_COLUMN_INDEX As Int32 = 3

#End Region

#Region "construction"
		Public Sub New()
			Me.New(True)
		End Sub

		Friend Sub New(ByVal bInitDBNull As Boolean)
			MyBase.New(MAX_COLUMN_INDEX, bInitDBNull)
		End Sub


		Public Sub New(ByVal rdr As SqlDataReader)

			ReDim moData(3)
			' Takes the first four reader columns, which must come in ColumnList order.
			rdr.GetValues(moData)

		End Sub


#End Region

#Region "IResultSetDataRow Implementations"

		Protected Overrides ReadOnly Property ColumnListEnumType() As System.Type
			Get
				Return GetType(ColumnList)
			End Get
		End Property

		Default Public Overloads ReadOnly Property ColumnIsDBNull(ByVal col As ColumnList) As Boolean
			Get
				Return MyBase.ColumnIsDBNull(CType(col, Int32))
			End Get
		End Property
#End Region

#Region "ColumnList Enumeration"

		<EditorBrowsable(EditorBrowsableState.Never)> _
		Public Enum ColumnList As Int32
			EA7AcademicYearID
			EA7SessionID
			EA7TermID
			Description
		End Enum

#End Region
		<XmlAttribute()> _
		Public Overloads Property EA7AcademicYearID() As Integer
			Get
				Dim vValue As Object = moData(0)
				If vValue Is System.DBNull.Value Then
					Return (Nothing)
				Else
					Return DirectCast(vValue, Integer)
				End If
			End Get
			Set(ByVal Value As Integer)
				moData(0) = Value
			End Set
		End Property

		Public Overloads ReadOnly Property EA7AcademicYearID _
		 (ByVal valueIfNull As Integer) As Integer
			Get
				Return CType(Me.GetValueIfNull(0, valueIfNull), _
				 Integer)
			End Get
		End Property
		<XmlAttribute()> _
		Public Overloads Property EA7SessionID() As Integer
			Get
				Dim vValue As Object = moData(1)
				If vValue Is System.DBNull.Value Then
					Return (Nothing)
				Else
					Return DirectCast(vValue, Integer)
				End If
			End Get
			Set(ByVal Value As Integer)
				moData(1) = Value
			End Set
		End Property

		Public Overloads ReadOnly Property EA7SessionID _
		 (ByVal valueIfNull As Integer) As Integer
			Get
				Return CType(Me.GetValueIfNull(1, valueIfNull), _
				 Integer)
			End Get
		End Property
		<XmlAttribute()> _
		Public Overloads Property EA7TermID() As Integer
			Get
				Dim vValue As Object = moData(2)
				If vValue Is System.DBNull.Value Then
					Return (Nothing)
				Else
					Return DirectCast(vValue, Integer)
				End If
			End Get
			Set(ByVal Value As Integer)
				moData(2) = Value
			End Set
		End Property

		Public Overloads ReadOnly Property EA7TermID _
		 (ByVal valueIfNull As Integer) As Integer
			Get
				Return CType(Me.GetValueIfNull(2, valueIfNull), _
				 Integer)
			End Get
		End Property

		Public Overloads Property Description() As String
			Get
				Dim vValue As Object = moData(3)
				If vValue Is System.DBNull.Value Then
					Return ("")
				Else
					Return DirectCast(vValue, String)
				End If
			End Get
			Set(ByVal Value As String)
				moData(3) = Value
			End Set
		End Property

		Public Overloads ReadOnly Property Description _
		 (ByVal valueIfNull As String) As String
			Get
				Return CType(Me.GetValueIfNull(3, valueIfNull), _
				 String)
			End Get
		End Property

	End Class
End Namespace

Namespace WebServAcademicYears
	Public Module WrapperRoutines

		Public Function CreateSQLCommand _
		 (ByVal sConnString As String, _
		  ByVal iYear As Integer) As SqlCommand

			' The connection is created but not opened; the caller reaches it through
			' cmd.Connection.
			Dim conn As New SqlConnection(sConnString)
			Return CreateSQLCommand(conn, iYear)

		End Function

		Public Function CreateSQLCommand _
		 (ByVal conn As SqlConnection, _
		  ByVal iYear As Integer) As SqlCommand

			Dim cmd As SqlCommand = conn.CreateCommand
			cmd.CommandType = CommandType.StoredProcedure
			cmd.CommandText = "dbo.WebServAcademicYears"
			Dim rp As SqlParameter

			' Added first so that ExecuteSP and ExecuteDataSet can read it back as Parameters(0).
			rp = cmd.Parameters.Add _
			 ("@RETURN_VALUE", SqlDbType.Int)
			rp.Direction = ParameterDirection.ReturnValue
			rp.Value = 0

			rp = cmd.CreateParameter
			rp.ParameterName = "@Year"
			rp.Direction = ParameterDirection.Input
			rp.SqlDbType = SqlDbType.Int
			rp.Value = iYear
			cmd.Parameters.Add(rp)

			Return cmd

		End Function

		Public Function ExecuteSP _
		 (ByVal conn As SqlConnection, _
		  ByVal iYear As Integer, _
		  Optional ByRef iReturnValue As Int32 = 0 _
		  ) As SPResultCollection

			' ExecuteReader needs conn to be open already; the string overload opens it.
			Dim cmd As SqlCommand = CreateSQLCommand(conn, iYear)
			Dim vReturnValue As Object
			Dim rdr As SqlDataReader = cmd.ExecuteReader()
			Dim Results As New SPResultCollection()

			Try
				Dim ResultList As New _
				 Generic.List(Of ResultRow)()
				While rdr.Read()
					ResultList.Add(New ResultRow(rdr))
				End While
				' Result set 0 is read with no NextResult call, since the reader starts positioned
				' on it.
				Results.InitResultSet(0, ResultList.ToArray)

				Dim ResultList1 As New _
				 Generic.List(Of ResultRow1)()
				' If the procedure returned fewer sets, NextResult is False and this slot gets an
				' empty array, as does slot 2 after it.
				If rdr.NextResult Then
					While rdr.Read()
						ResultList1.Add(New ResultRow1(rdr))
					End While
				End If
				Results.InitResultSet(1, ResultList1.ToArray)

				Dim ResultList2 As New _
				 Generic.List(Of ResultRow2)()
				If rdr.NextResult Then
					While rdr.Read()
						ResultList2.Add(New ResultRow2(rdr))
					End While
				End If
				Results.InitResultSet(2, ResultList2.ToArray)

			Catch ex As Exception
				' Rethrows the original exception unchanged; the Finally block still closes the
				' reader.
				Throw
			Finally
				rdr.Close()
			End Try

			'get the value of the RETURN_VALUE from the 
			'SQL stored procedure
			vReturnValue = cmd.Parameters(0).Value
			' SqlClient sets the return value only once the reader is closed, which is why this
			' runs after the Finally block; a DBNull value reports 0.
			If Not IsDBNull(vReturnValue) Then
				iReturnValue = CType(vReturnValue, Int32)
			Else
				iReturnValue = 0
			End If

			cmd.Dispose()

			Return Results

		End Function

		Public Function ExecuteSP _
		 (ByVal sConnString As String, _
		  ByVal iYear As Integer, _
		  Optional ByRef iReturnValue As Int32 = 0 _
		  ) As SPResultCollection

			Dim conn As SqlConnection
			conn = New SqlConnection(sConnString)
			' Opened here because the SqlConnection overload of ExecuteSP expects an open
			' connection.
			conn.Open()

			Try
				Return ExecuteSP(conn, iYear, iReturnValue)
			Finally
				' Closes the connection whether ExecuteSP returns or throws; iReturnValue is
				' passed on ByRef, so the caller still gets the return value.
				conn.Close()
			End Try

		End Function

		Public Function ExecuteDataSet _
		 (ByVal conn As SqlConnection, _
		  ByVal iYear As Integer, _
		  Optional ByRef iReturnValue As Int32 = 0) As DataSet

			Dim cmd As SqlCommand = CreateSQLCommand(conn, iYear)
			Dim daMain As SqlDataAdapter
			Dim ds As New DataSet()

			daMain = New SqlDataAdapter
			daMain.SelectCommand = cmd

			Try
				' Fill opens a closed connection for the call and closes it again, and adds one
				' table per result set, named Table, Table1 and Table2.
				daMain.Fill(ds)
			Catch ex As Exception
				Throw
			Finally
				daMain.Dispose()
			End Try

			'get the value of the RETURN_VALUE from the 
			'SQL stored procedure
			Dim vReturnValue As Object = cmd.Parameters(0).Value
			' Read after Fill has consumed every result set, when the return value is available.
			If Not IsDBNull(vReturnValue) Then
				iReturnValue = CType(vReturnValue, Int32)
			Else
				iReturnValue = 0
			End If

			cmd.Dispose()

			Return ds

		End Function

		Public Function ExecuteDataSet _
		 (ByVal sConnString As String, _
		  ByVal iYear As Integer, _
		  Optional ByRef iReturnValue As Int32 = 0) As DataSet

			Dim conn As SqlConnection
			conn = New SqlConnection(sConnString)
			conn.Open()

			Try
				' The connection is already open, so Fill leaves it open and the Finally block
				' closes it whether the call returns or throws.
				Return ExecuteDataSet(conn, iYear, iReturnValue)
			Finally
				conn.Close()
			End Try

		End Function

	End Module
End Namespace
