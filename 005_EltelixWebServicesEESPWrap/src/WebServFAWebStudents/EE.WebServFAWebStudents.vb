' Runs the dbo.WebServFAWebStudents stored procedure with three integer inputs and returns its
' rows either as typed ResultRow objects or as a DataSet. CreateSQLCommand puts the return-value
' parameter at index 0, ahead of the inputs. Every execute method reads that slot back into the
' ByRef iReturnValue once the rows have been consumed. The overloads that take a connection leave
' it as they find it, while the string overloads open their own connection and close it in
' Finally. ResultRow copies one reader row into the base class's moData array and reads it back by
' fixed position.
Namespace WebServFAWebStudents
    <Global.System.Serializable()> _
    Public Class ResultRow
        Inherits Global.Eltelix.WebServices.EE.SPWrap.SPResultSetDataRow

        ''' <summary>
        ''' This is the highest index in moData, not a count: 3 gives four slots, 0 to 3, one for
        ''' each ColumnList member. It must match the ReDim bound in the reader constructor and the
        ''' last index the properties use.
        ''' </summary>
        Private Const MAX_COLUMN_INDEX As Integer = 3
        ''' <summary>
        ''' This enum needs to list all columns returned by the stored procedure this class is wrapping.
        ''' </summary>
        <Global.System.ComponentModel.EditorBrowsable(Global.System.ComponentModel.EditorBrowsableState.Never)> _
        Public Enum ColumnList As Integer 'add to this enum any columns that are returned by the SP 
            ''' <summary>
            ''' Member order is the column order, because ColumnIsDBNull passes the member's integer
            ''' value as the position. EA7StudentID is 0 and NameForDisplay is 3, so inserting or
            ''' reordering members shifts every lookup.
            ''' </summary>
            EA7StudentID
            EA7RecordID
            EA7StudentCourseID
            NameForDisplay

        End Enum

        '''<Summary> 
        ''' Initializes a new instance of the ResultRow object with no default values. 
        '''</Summary> 
        Public Sub New()
            Me.New(True)
        End Sub

        Friend Sub New(ByVal bInitDBNull As Boolean)
            MyBase.New(MAX_COLUMN_INDEX, bInitDBNull)
        End Sub

        ''' <summary>
        ''' This reads the reader's current row, so it must only be called after Read has returned
        ''' True, as ExecuteSP does.
        ''' </summary>
        Public Sub New(ByVal rdr As Global.System.Data.SqlClient.SqlDataReader)
            ' ReDim moData(3) allocates four elements. GetValues copies as many values as both the
            ' array and the row hold, so extra procedure columns are dropped and missing ones
            ' leave their slots as Nothing rather than DBNull.
            ReDim moData(3)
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
                Return MyBase.ColumnIsDBNull(CType(col, Integer))
            End Get
        End Property

        <Global.System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property EA7StudentID() As Integer
            Get
                ' DBNull and a stored 0 both read as 0, so use ColumnIsDBNull to tell them apart.
                ' DirectCast only unboxes an Integer, so the column must arrive as SQL int; a
                ' smallint or bigint would throw InvalidCastException.
                Dim oValue As Object = moData(0)
                If oValue Is Global.System.DBNull.Value Then
                    Return 0
                End If
                Return DirectCast(oValue, Integer)
            End Get
            Set(ByVal Value As Integer)
                moData(0) = value
            End Set
        End Property

        ''' <summary>
        ''' This reads slot 0 through the base class's GetValueIfNull with the caller's fallback. It
        ''' then converts with CType, which accepts conversions that the plain getter's DirectCast
        ''' rejects.
        ''' </summary>
        Public ReadOnly Property EA7StudentID(ByVal valueIfNull As Integer) As Integer
            Get
                Return CType(MyBase.GetValueIfNull(0, valueIfNull), Integer)
            End Get
        End Property

        <Global.System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property EA7RecordID() As Integer
            Get
                Dim oValue As Object = moData(1)
                If oValue Is Global.System.DBNull.Value Then
                    Return 0
                End If
                Return DirectCast(oValue, Integer)
            End Get
            Set(ByVal Value As Integer)
                moData(1) = value
            End Set
        End Property

        Public ReadOnly Property EA7RecordID(ByVal valueIfNull As Integer) As Integer
            Get
                Return CType(MyBase.GetValueIfNull(1, valueIfNull), Integer)
            End Get
        End Property

        <Global.System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property EA7StudentCourseID() As Integer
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

        Public ReadOnly Property EA7StudentCourseID(ByVal valueIfNull As Integer) As Integer
            Get
                Return CType(MyBase.GetValueIfNull(2, valueIfNull), Integer)
            End Get
        End Property

        Public Property NameForDisplay() As String
            Get
                ' A NULL name reads as an empty string, the same as a stored empty string, unless
                ' ColumnIsDBNull is checked first.
                Dim oValue As Object = moData(3)
                If oValue Is Global.System.DBNull.Value Then
                    Return ""
                End If
                Return DirectCast(oValue, String)
            End Get
            Set(ByVal Value As String)
                moData(3) = value
            End Set
        End Property

        Public ReadOnly Property NameForDisplay(ByVal valueIfNull As String) As String
            Get
                Return CType(MyBase.GetValueIfNull(3, valueIfNull), String)
            End Get
        End Property
    End Class


    '''<Summary> 
    ''' This module is used to create a SqlCommand object that can be used to execute the stored procedure 
    ''' 'dbo.WebServFAWebStudents'.
    '''</Summary> 
    Public Module WrapperRoutines

#Region "Create SQLCommand Methods"

        '''<Summary> 
        ''' Creates a new SqlCommand object that wraps the dbo.WebServFAWebStudents
        ''' stored procedure. A new new SqlConnection object is created and stored 
        ''' inside the command object.
        '''</Summary> 
        Public Function CreateSQLCommand(ByVal sConnString As String, ByVal iea7ClassID As Integer, ByVal iea7SessionID As Integer, ByVal iea7MarkingColumnID As Integer) As Global.System.Data.SqlClient.SqlCommand
            ' The connection is created but not opened and stays attached to the command, so the
            ' caller must open it before executing and close it afterwards.
            Dim sqlConn As Global.System.Data.SqlClient.SqlConnection
            sqlConn = New Global.System.Data.SqlClient.SqlConnection(sConnString)
            Return CreateSQLCommand(sqlConn, iea7ClassID, iea7SessionID, iea7MarkingColumnID)
        End Function

        '''<Summary> 
        ''' Creates a new SqlCommand object that wraps the dbo.WebServFAWebStudents
        ''' stored procedure. 
        '''</Summary> 
        Public Function CreateSQLCommand(ByVal conn As Global.System.Data.SqlClient.SqlConnection, ByVal iea7ClassID As Integer, ByVal iea7SessionID As Integer, ByVal iea7MarkingColumnID As Integer) As Global.System.Data.SqlClient.SqlCommand
            Dim cmd As Global.System.Data.SqlClient.SqlCommand
            cmd = conn.CreateCommand()
            cmd.CommandType = Global.System.Data.CommandType.StoredProcedure
            cmd.CommandText = "dbo.WebServFAWebStudents"
            Dim parm As Global.System.Data.SqlClient.SqlParameter
            ' The return-value parameter is added first so that it sits at Parameters(0), the
            ' position every execute method reads. Adding a parameter ahead of it would make them
            ' read the wrong value.
            parm = cmd.Parameters.Add("@RETURN_VALUE", Global.System.Data.SqlDbType.Int)
            parm.Direction = Global.System.Data.ParameterDirection.ReturnValue
            parm.Value = 0

            parm = cmd.CreateParameter()
            parm.ParameterName = "@ea7ClassID"
            parm.Direction = Global.System.Data.ParameterDirection.Input
            parm.SqlDbType = Global.System.Data.SqlDbType.Int
            parm.Value = iea7ClassID
            cmd.Parameters.Add(parm)


            parm = cmd.CreateParameter()
            parm.ParameterName = "@ea7SessionID"
            parm.Direction = Global.System.Data.ParameterDirection.Input
            parm.SqlDbType = Global.System.Data.SqlDbType.Int
            parm.Value = iea7SessionID
            cmd.Parameters.Add(parm)


            parm = cmd.CreateParameter()
            parm.ParameterName = "@ea7MarkingColumnID"
            parm.Direction = Global.System.Data.ParameterDirection.Input
            parm.SqlDbType = Global.System.Data.SqlDbType.Int
            parm.Value = iea7MarkingColumnID
            cmd.Parameters.Add(parm)

            Return cmd
        End Function

#End Region

#Region "Execute SP Methods"

        '''<Summary> 
        ''' Executes the dbo.WebServFAWebStudents() and returns the result rows
        ''' </Summary> 
        Public Function ExecuteSP(ByVal conn As Global.System.Data.SqlClient.SqlConnection, ByVal iea7ClassID As Integer, ByVal iea7SessionID As Integer, ByVal iea7MarkingColumnID As Integer, Optional ByRef iReturnValue As Integer = 0) As ResultRow()
            Dim cmd As Global.System.Data.SqlClient.SqlCommand
            cmd = CreateSQLCommand(conn, iea7ClassID, iea7SessionID, iea7MarkingColumnID)
            Dim rdr As Global.System.Data.SqlClient.SqlDataReader
            ' ExecuteReader needs conn to be open already, and this overload neither opens nor
            ' closes it.
            rdr = cmd.ExecuteReader()
            Dim al As Global.System.Collections.Generic.List(Of ResultRow)
            al = New Global.System.Collections.Generic.List(Of ResultRow)

            Try
                Do While rdr.Read()
                    al.Add(New ResultRow(rdr))
                Loop
            Catch ex As System.Exception
                Throw
            Finally
                ' The reader is closed before Parameters(0) is read because SqlClient fills in the
                ' return value only after the reader is closed.
                rdr.Close()
            End Try
            Dim oReturnValue As Object
            oReturnValue = cmd.Parameters(0).Value
            ' A DBNull return code is reported as 0, the same as an explicit zero.
            If Not IsDBNull(oReturnValue) Then
                iReturnValue = CType(oReturnValue, Integer)
            Else
                iReturnValue = 0
            End If
            cmd.Dispose()

            ' An empty result set gives a zero-length array, not Nothing.
            Return al.ToArray()
        End Function

        '''<Summary> 
        ''' Executes the dbo.WebServFAWebStudents() and returns the result rows
        ''' </Summary> 
        Public Function ExecuteSP(ByVal sConnString As String, ByVal iea7ClassID As Integer, ByVal iea7SessionID As Integer, ByVal iea7MarkingColumnID As Integer, Optional ByRef iReturnValue As Integer = 0) As ResultRow()
            Dim conn As Global.System.Data.SqlClient.SqlConnection
            conn = New Global.System.Data.SqlClient.SqlConnection(sConnString)
            ' The connection is closed in Finally even if execution throws. The Return expression
            ' is evaluated before Finally runs, so the rows are already copied into ResultRow
            ' objects.
            conn.Open()
            Try
                Return ExecuteSP(conn, iea7ClassID, iea7SessionID, iea7MarkingColumnID, iReturnValue)
            Finally
                conn.Close()
            End Try

        End Function

#End Region

#Region "Execute Dataset Methods"
        '''<Summary> 
        ''' Executes the dbo.WebServFAWebStudents() using a DataAdapter and 
        ''' returns the resulting DataSet. 
        ''' </Summary> 
        Public Function ExecuteDataSet(ByVal conn As Global.System.Data.SqlClient.SqlConnection, ByVal iea7ClassID As Integer, ByVal iea7SessionID As Integer, ByVal iea7MarkingColumnID As Integer, Optional ByRef iReturnValue As Integer = 0) As Global.System.Data.DataSet
            Dim cmd As Global.System.Data.SqlClient.SqlCommand
            cmd = CreateSQLCommand(conn, iea7ClassID, iea7SessionID, iea7MarkingColumnID)
            Dim da As Global.System.Data.SqlClient.SqlDataAdapter
            Dim ds As New Global.System.Data.DataSet()
            da = New Global.System.Data.SqlClient.SqlDataAdapter()
            da.SelectCommand = cmd
            Try
                ' Fill opens and closes conn itself if it is closed and otherwise leaves it open.
                ' It creates one DataTable for each result set, named Table, Table1 and so on, and
                ' it closes its reader before returning, so Parameters(0) can be read afterwards.
                da.Fill(ds)
            Catch ex As System.Exception
                Throw
            Finally
                da.Dispose()
            End Try

            Dim oReturnValue As Object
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
        ''' Executes the dbo.WebServFAWebStudents() using a DataAdapter and 
        ''' returns the resulting DataSet. 
        ''' </Summary> 
        Public Function ExecuteDataSet(ByVal sConnString As String, ByVal iea7ClassID As Integer, ByVal iea7SessionID As Integer, ByVal iea7MarkingColumnID As Integer, Optional ByRef iReturnValue As Integer = 0) As Global.System.Data.DataSet
            Dim conn As Global.System.Data.SqlClient.SqlConnection
            conn = New Global.System.Data.SqlClient.SqlConnection(sConnString)
            ' Because conn is already open here, Fill leaves it open and the Finally block closes
            ' it.
            conn.Open()
            Try
                Return ExecuteDataSet(conn, iea7ClassID, iea7SessionID, iea7MarkingColumnID, iReturnValue)

            Finally
                conn.Close()
            End Try

        End Function

#End Region

    End Module
End Namespace
