Namespace WebServCourses
    ''' <summary>
    ''' Holds one row of the seventh result set of dbo.WebServCourses. Values live in moData by
    ''' position, so the enum order, MAX_COLUMN_INDEX, the ReDim size and each property's index must
    ''' all agree with the procedure's column order.
    ''' </summary>
    <Global.System.Serializable()> _
    Public Class ResultRow6
        Inherits Global.Eltelix.WebServices.EE.SPWrap.SPResultSetDataRow

        ''' <summary>
        ''' Highest zero-based column index, so a row has four slots (0 to 3). Change it together
        ''' with ColumnList, the ReDim in the reader constructor and the property indexes.
        ''' </summary>
        Private Const MAX_COLUMN_INDEX As Integer = 3
        ''' <summary>
        ''' This enum needs to list all columns returned by the stored procedure this class is wrapping.
        ''' </summary>
        <Global.System.ComponentModel.EditorBrowsable(Global.System.ComponentModel.EditorBrowsableState.Never)> _
        Public Enum ColumnList As Integer 'add to this enum any columns that are returned by the SP 
            ''' <summary>
            ''' Each enum value is the column's position (EA7CourseID = 0 up to TermName = 3).
            ''' Reordering the members changes which column ColumnIsDBNull checks.
            ''' </summary>
            EA7CourseID
            EA7SessionID
            EA7TermID
            TermName

        End Enum

        '''<Summary> 
        ''' Initializes a new instance of the ResultRow6 object with no default values. 
        '''</Summary> 
        Public Sub New()
            ' A public parameterless constructor is needed for serializers to create the row.
            Me.New(True)
        End Sub

        Friend Sub New(ByVal bInitDBNull As Boolean)
            MyBase.New(MAX_COLUMN_INDEX, bInitDBNull)
        End Sub

        Public Sub New(ByVal rdr As Global.System.Data.SqlClient.SqlDataReader)
            ' Four slots, matching MAX_COLUMN_INDEX. The reader must already be on a row, that is,
            ' after Read returned True.
            ReDim moData(3)
            ' GetValues copies only as many values as both the array and the row hold. Extra
            ' columns from the procedure are dropped, and a missing column leaves its slot as
            ' Nothing rather than DBNull.
            rdr.GetValues(moData)
        End Sub

        Protected Overrides ReadOnly Property ColumnListEnumType() As System.Type
            Get
                Return GetType(ColumnList)
            End Get
        End Property

        '''<Summary> 
        ''' Returns true/false whether value in the passed in column equals DBNull.Value.
        '''</Summary> 
        Default Public ReadOnly Property ColumnIsDBNull(ByVal col As ColumnList) As Boolean
            Get
                ' The enum value is passed on as the column position.
                Return MyBase.ColumnIsDBNull(CType(col, Integer))
            End Get
        End Property

        <Global.System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property EA7CourseID() As Integer
            Get
                Dim oValue As Object = moData(0)
                ' A NULL column reads as 0, so it cannot be told apart from a real 0 here. Use
                ' ColumnIsDBNull or the overload below when that matters.
                If oValue Is Global.System.DBNull.Value Then
                    Return 0
                End If
                ' DirectCast only unboxes an exact Integer. If the procedure returns this column
                ' as any SQL type other than int, this throws InvalidCastException.
                Return DirectCast(oValue, Integer)
            End Get
            Set(ByVal Value As Integer)
                ' The setter always stores a value, so it cannot put NULL back into the column.
                moData(0) = value
            End Set
        End Property

        Public ReadOnly Property EA7CourseID(ByVal valueIfNull As Integer) As Integer
            Get
                ' CType converts the value, whereas the property above only unboxes it.
                Return CType(MyBase.GetValueIfNull(0, valueIfNull), Integer)
            End Get
        End Property

        <Global.System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property EA7SessionID() As Integer
            Get
                Dim oValue As Object = moData(1)
                If oValue Is Global.System.DBNull.Value Then
                    Return 0
                End If
                Return DirectCast(oValue, Integer)
            End Get
            Set
                moData(1) = Value
            End Set
        End Property

        Public ReadOnly Property EA7SessionID(ByVal valueIfNull As Integer) As Integer
            Get
                Return CType(MyBase.GetValueIfNull(1, valueIfNull), Integer)
            End Get
        End Property

        <Global.System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property EA7TermID() As Integer
            Get
                Dim oValue As Object = moData(2)
                If oValue Is Global.System.DBNull.Value Then
                    Return 0
                End If
                Return DirectCast(oValue, Integer)
            End Get
            Set(ByVal Value As Integer)
                moData(2) = value
            End Set
        End Property

        Public ReadOnly Property EA7TermID(ByVal valueIfNull As Integer) As Integer
            Get
                Return CType(MyBase.GetValueIfNull(2, valueIfNull), Integer)
            End Get
        End Property

        ''' <summary>
        ''' Unlike the ID properties, this has no XmlAttribute.
        ''' </summary>
        Public Property TermName() As String
            Get
                Dim oValue As Object = moData(3)
                If oValue Is Global.System.DBNull.Value Then
                    ' NULL reads as an empty string, so an empty name and NULL look the same.
                    Return ""
                End If
                Return DirectCast(oValue, String)
            End Get
            Set(ByVal Value As String)
                moData(3) = Value
            End Set
        End Property

        Public ReadOnly Property TermName(ByVal valueIfNull As String) As String
            Get
                Return CType(MyBase.GetValueIfNull(3, valueIfNull), String)
            End Get
        End Property
    End Class


    '''<Summary> 
    ''' This module is used to create a SqlCommand object that can be used to execute the stored procedure 
    ''' 'dbo.WebServCourses'.
    '''</Summary> 
    Public Module WrapperRoutines

#Region "Create SQLCommand Methods"

        '''<Summary> 
        ''' Creates a new SqlCommand object that wraps the dbo.WebServCourses
        ''' stored procedure. A new new SqlConnection object is created and stored 
        ''' inside the command object.
        '''</Summary> 
        Public Function CreateSQLCommand(ByVal sConnString As String, ByVal iea7AcademicYearID As Integer, ByVal iea7SessionID As Integer, ByVal dateChanged As Date, ByVal sattributeName As String, ByVal bonCampusOnly As Boolean) As Global.System.Data.SqlClient.SqlCommand
            ' The new connection is not opened here. Disposing the command does not close it, so
            ' the caller must open cmd.Connection before executing and close it afterwards.
            Dim sqlConn As Global.System.Data.SqlClient.SqlConnection
            sqlConn = New Global.System.Data.SqlClient.SqlConnection(sConnString)
            Return CreateSQLCommand(sqlConn, iea7AcademicYearID, iea7SessionID, dateChanged, sattributeName, bonCampusOnly)
        End Function

        '''<Summary> 
        ''' Creates a new SqlCommand object that wraps the dbo.WebServCourses
        ''' stored procedure. 
        '''</Summary> 
        Public Function CreateSQLCommand(ByVal conn As Global.System.Data.SqlClient.SqlConnection, ByVal iea7AcademicYearID As Integer, ByVal iea7SessionID As Integer, ByVal dateChanged As Date, ByVal sattributeName As String, ByVal bonCampusOnly As Boolean) As Global.System.Data.SqlClient.SqlCommand
            Dim cmd As Global.System.Data.SqlClient.SqlCommand
            cmd = conn.CreateCommand()
            cmd.CommandType = Global.System.Data.CommandType.StoredProcedure
            cmd.CommandText = "dbo.WebServCourses"
            Dim parm As Global.System.Data.SqlClient.SqlParameter
            ' The return-value parameter must stay at index 0, because every Execute method reads
            ' the return code from Parameters(0).
            parm = cmd.Parameters.Add("@RETURN_VALUE", Global.System.Data.SqlDbType.Int)
            parm.Direction = Global.System.Data.ParameterDirection.ReturnValue
            parm.Value = 0

            ' For stored procedures, parameters are bound by name. Their order after the return
            ' value does not matter, but each name must match the procedure's.
            parm = cmd.CreateParameter()
            parm.ParameterName = "@ea7AcademicYearID"
            parm.Direction = Global.System.Data.ParameterDirection.Input
            parm.SqlDbType = Global.System.Data.SqlDbType.Int
            parm.Value = iea7AcademicYearID
            cmd.Parameters.Add(parm)


            parm = cmd.CreateParameter()
            parm.ParameterName = "@ea7SessionID"
            parm.Direction = Global.System.Data.ParameterDirection.Input
            parm.SqlDbType = Global.System.Data.SqlDbType.Int
            parm.Value = iea7SessionID
            cmd.Parameters.Add(parm)


            parm = cmd.CreateParameter()
            parm.ParameterName = "@dateChanged"
            parm.Direction = Global.System.Data.ParameterDirection.Input
            ' A value below the SQL datetime minimum, such as Date.MinValue (the default for
            ' Date), is rejected with SqlTypeException when the command runs.
            parm.SqlDbType = Global.System.Data.SqlDbType.DateTime
            parm.Value = dateChanged
            cmd.Parameters.Add(parm)


            parm = cmd.CreateParameter()
            parm.ParameterName = "@attributeName"
            parm.Direction = Global.System.Data.ParameterDirection.Input
            parm.SqlDbType = Global.System.Data.SqlDbType.VarChar
            ' Strings longer than 50 characters are cut to 50 when sent.
            parm.Size = 50
            ' Nothing is sent as SQL NULL. An empty string is sent as it is, not as NULL.
            If Not IsNothing(sattributeName) Then
                parm.Value = sattributeName
            Else
                parm.Value = Global.System.DBNull.Value
            End If
            cmd.Parameters.Add(parm)


            parm = cmd.CreateParameter()
            parm.ParameterName = "@onCampusOnly"
            parm.Direction = Global.System.Data.ParameterDirection.Input
            ' True is sent as 1 and False as 0.
            parm.SqlDbType = Global.System.Data.SqlDbType.Bit
            parm.Value = bonCampusOnly
            cmd.Parameters.Add(parm)

            Return cmd
        End Function

#End Region

#Region "Execute SP Methods"

        '''<Summary> 
        ''' Executes the dbo.WebServCourses() and returns a collection of classes 
        ''' that wrap the results returned by the Stored Procedure. 
        ''' </Summary> 
        Public Function ExecuteSP(ByVal conn As Global.System.Data.SqlClient.SqlConnection, ByVal iea7AcademicYearID As Integer, ByVal iea7SessionID As Integer, ByVal dateChanged As Date, ByVal sattributeName As String, ByVal bonCampusOnly As Boolean, Optional ByRef iReturnValue As Integer = 0) As Global.Eltelix.WebServices.EE.SPWrap.WebServCourses.SPResultCollection
            ' The connection must already be open, because ExecuteReader throws on a closed
            ' connection.
            Dim cmd As Global.System.Data.SqlClient.SqlCommand
            cmd = CreateSQLCommand(conn, iea7AcademicYearID, iea7SessionID, dateChanged, sattributeName, bonCampusOnly)
            Dim rdr As Global.System.Data.SqlClient.SqlDataReader
            ' The reader starts on the first result set, so the first loop needs no NextResult
            ' call.
            rdr = cmd.ExecuteReader()
            ' The collection always receives seven sets, indexed 0 to 6 in this order. A set the
            ' procedure does not return becomes an empty array, never a missing slot.
            Dim res As New Global.Eltelix.WebServices.EE.SPWrap.WebServCourses.SPResultCollection()

            Try
                'Read all rows from the first result set and create an instance of ResultRow 
                'for each row. 
                Dim al As New Global.System.Collections.Generic.List(Of ResultRow)
                Do While rdr.Read()
                    al.Add(New ResultRow(rdr))
                Loop
                res.InitResultSet(0, al.ToArray())

                'Read all rows from the second result set and create an instance of ResultRow1 
                'for each row. 
                Dim al1 As New Global.System.Collections.Generic.List(Of ResultRow1)
                ' NextResult returns False once the procedure has no more sets; from then on every
                ' later set stays empty.
                If rdr.NextResult() Then
                    Do While rdr.Read()
                        al1.Add(New ResultRow1(rdr))
                    Loop
                End If
                res.InitResultSet(1, al1.ToArray())

                'Read all rows from the third result set and create an instance of ResultRow2 
                'for each row. 
                Dim al2 As New Global.System.Collections.Generic.List(Of ResultRow2)
                If rdr.NextResult() Then
                    Do While rdr.Read()
                        al2.Add(New ResultRow2(rdr))
                    Loop
                End If
                res.InitResultSet(2, al2.ToArray())

                'Read all rows from the fourth result set and create an instance of ResultRow3 
                'for each row. 
                Dim al3 As New Global.System.Collections.Generic.List(Of ResultRow3)
                If rdr.NextResult() Then
                    Do While rdr.Read()
                        al3.Add(New ResultRow3(rdr))
                    Loop
                End If
                res.InitResultSet(3, al3.ToArray())

                'Read all rows from the fifth result set and create an instance of ResultRow4 
                'for each row. 
                Dim al4 As New Global.System.Collections.Generic.List(Of ResultRow4)
                If rdr.NextResult() Then
                    Do While rdr.Read()
                        al4.Add(New ResultRow4(rdr))
                    Loop
                End If
                res.InitResultSet(4, al4.ToArray())

                'Read all rows from the sixth result set and create an instance of ResultRow5 
                'for each row. 
                Dim al5 As New Global.System.Collections.Generic.List(Of ResultRow5)
                If rdr.NextResult() Then
                    Do While rdr.Read()
                        al5.Add(New ResultRow5(rdr))
                    Loop
                End If
                res.InitResultSet(5, al5.ToArray())

                'Read all rows from the seventh result set and create an instance of ResultRow6 
                'for each row. 
                Dim al6 As New Global.System.Collections.Generic.List(Of ResultRow6)
                ' The seventh set uses ResultRow6 from this file. Any set after the seventh is
                ' never read.
                If rdr.NextResult() Then
                    Do While rdr.Read()
                        al6.Add(New ResultRow6(rdr))
                    Loop
                End If
                res.InitResultSet(6, al6.ToArray())

            Catch ex As System.Exception
                Throw

            Finally
                ' Closing the reader is what fills the return-value parameter, so the return code
                ' can only be read after this. Closing also discards any unread results.
                rdr.Close()
            End Try
            Dim oReturnValue As Object
            oReturnValue = cmd.Parameters(0).Value
            ' A NULL return code is reported as 0, the same as a procedure that returned 0.
            If Not IsDBNull(oReturnValue) Then
                iReturnValue = CType(oReturnValue, Integer)
            Else
                iReturnValue = 0
            End If
            ' The command is disposed only on this path. Its connection stays open for the caller.
            cmd.Dispose()

            Return res
        End Function

        '''<Summary> 
        ''' Executes the dbo.WebServCourses() and returns a collection of classes 
        ''' that wrap the results returned by the Stored Procedure. 
        ''' </Summary> 
        Public Function ExecuteSP(ByVal sConnString As String, ByVal iea7AcademicYearID As Integer, ByVal iea7SessionID As Integer, ByVal dateChanged As Date, ByVal sattributeName As String, ByVal bonCampusOnly As Boolean, Optional ByRef iReturnValue As Integer = 0) As Global.Eltelix.WebServices.EE.SPWrap.WebServCourses.SPResultCollection
            Dim conn As Global.System.Data.SqlClient.SqlConnection
            ' This overload owns the connection. It opens it here and closes it in Finally, even
            ' when execution throws.
            conn = New Global.System.Data.SqlClient.SqlConnection(sConnString)
            conn.Open()
            Try
                ' All rows are already copied into arrays before Finally closes the connection, so
                ' the result stays usable.
                Return ExecuteSP(conn, iea7AcademicYearID, iea7SessionID, dateChanged, sattributeName, bonCampusOnly, iReturnValue)
            Finally
                conn.Close()
            End Try

        End Function

#End Region

#Region "Execute Dataset Methods"
        '''<Summary> 
        ''' Executes the dbo.WebServCourses() using a DataAdapter and 
        ''' returns the resulting DataSet. 
        ''' </Summary> 
        Public Function ExecuteDataSet(ByVal conn As Global.System.Data.SqlClient.SqlConnection, ByVal iea7AcademicYearID As Integer, ByVal iea7SessionID As Integer, ByVal dateChanged As Date, ByVal sattributeName As String, ByVal bonCampusOnly As Boolean, Optional ByRef iReturnValue As Integer = 0) As Global.System.Data.DataSet
            ' Fill opens a closed connection itself and closes it again afterwards. A connection
            ' that is already open is left open.
            Dim cmd As Global.System.Data.SqlClient.SqlCommand
            cmd = CreateSQLCommand(conn, iea7AcademicYearID, iea7SessionID, dateChanged, sattributeName, bonCampusOnly)
            Dim da As Global.System.Data.SqlClient.SqlDataAdapter
            Dim ds As New Global.System.Data.DataSet()
            da = New Global.System.Data.SqlClient.SqlDataAdapter()
            da.SelectCommand = cmd
            Try
                ' Fill adds one table per result set, named Table, Table1 and so on. A procedure
                ' that returns no rows still yields tables with their columns.
                da.Fill(ds)
            Catch ex As System.Exception
                Throw
            Finally
                da.Dispose()
            End Try

            Dim oReturnValue As Object
            ' Fill has closed its reader by now, so the return value is already set.
            oReturnValue = cmd.Parameters(0).Value
            If Not IsDBNull(oReturnValue) Then
                iReturnValue = CType(oReturnValue, Integer)
            Else
                iReturnValue = 0
            End If
            cmd.Dispose()
            Return ds
        End Function

        '''<Summary> 
        ''' Executes the dbo.WebServCourses() using a DataAdapter and 
        ''' returns the resulting DataSet. 
        ''' </Summary> 
        Public Function ExecuteDataSet(ByVal sConnString As String, ByVal iea7AcademicYearID As Integer, ByVal iea7SessionID As Integer, ByVal dateChanged As Date, ByVal sattributeName As String, ByVal bonCampusOnly As Boolean, Optional ByRef iReturnValue As Integer = 0) As Global.System.Data.DataSet
            Dim conn As Global.System.Data.SqlClient.SqlConnection
            ' This overload owns the connection and closes it in Finally, even on failure.
            conn = New Global.System.Data.SqlClient.SqlConnection(sConnString)
            conn.Open()
            Try
                Return ExecuteDataSet(conn, iea7AcademicYearID, iea7SessionID, dateChanged, sattributeName, bonCampusOnly, iReturnValue)

            Finally
                conn.Close()
            End Try

        End Function

#End Region

    End Module
End Namespace
