' Gives typed access to the rows of the stored procedure dbo.WebServMarkingColumns, which takes
' one integer class-term argument. ResultRow holds one row as a positional object array (moData,
' inherited from SPResultSetDataRow) of six slots. That array is filled straight from a
' SqlDataReader and exposed through one typed property per column plus a valueIfNull overload. The
' WrapperRoutines module builds the command and runs it, returning either one ResultRow per reader
' row or a DataSet, with the procedure's return code passed back by reference.
Imports System.Data.SqlClient
Imports System.Xml.Serialization

Namespace WebServMarkingColumns


''' <summary>
''' Serializable row class whose column properties all read and write moData by a fixed index, 0 to
''' 5.
''' </summary>
<Serializable()> _
Public Class ResultRow
    Inherits SPResultSetDataRow

    ' Constants.
    Private Const MAX_COLUMN_INDEX As Integer = 5

    '  Enum for indexing the columns.
    <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)> _
    Public enum ColumnList As Integer
        ''' <summary>
        ''' Each member's ordinal equals both the reader column position and the moData index its
        ''' property uses, so EA7MarkingColumnID is 0 and EA7TranslationTableID is 5. Reordering
        ''' members, or the procedure's columns, without changing the property indexes misaligns
        ''' every field.
        ''' </summary>
        EA7MarkingColumnID
        Description
        ShortDescription
        EA7CourseGradingInfoGradeID
        ValuesAllowed
        EA7TranslationTableID
    End Enum

#Region "Constructors."
    ''' <summary>
    ''' Public parameterless constructor, which XmlSerializer needs in order to rebuild rows; it
    ''' forwards True as bInitDBNull.
    ''' </summary>
    Public Sub New()

        Me.New(True)

    End Sub

    Friend Sub New(ByVal bInitDBNull As Boolean)

        MyBase.New(MAX_COLUMN_INDEX, bInitDBNull)

    End Sub

    ''' <summary>
    ''' New Object(MAX_COLUMN_INDEX) {} gives an upper bound, not a length, so with MAX_COLUMN_INDEX
    ''' = 5 the array has six slots. GetValues copies at most that many columns, so extra result
    ''' columns are dropped and slots beyond the reader's column count stay Nothing rather than
    ''' DBNull.
    ''' </summary>
    Public Sub New(ByVal rdr As SqlDataReader)

        ' Create the array big enough and fill it with the values from the reader.
        MyBase.moData = New Object(MAX_COLUMN_INDEX) {}
        rdr.GetValues(MyBase.moData)

    End Sub
#End Region

    Protected Overrides ReadOnly Property ColumnListEnumType() As System.Type
        Get
            Return GetType(ColumnList)
        End Get
    End Property

#Region "Properties for each column."
    ''' <summary>
    ''' Default indexer, so row(ResultRow.ColumnList.Description) reports whether that column holds
    ''' DBNull; the enum value is converted to its ordinal for the base check. Use it where the
    ''' plain getters' fallback of 0 or an empty string could also be a real value.
    ''' </summary>
    Default ReadOnly Property ColumnIsDBNull(ByVal col As ColumnList) As Boolean
        Get
            Return MyBase.ColumnIsDBNull(CType(col, Int32))
        End Get
    End Property

    ''' <summary>
    ''' Value-typed columns carry XmlAttribute, so XmlSerializer writes them as attributes. String
    ''' columns lack it and are written as child elements.
    ''' </summary>
    <XmlAttribute()>
    Public Property EA7MarkingColumnID As Int32
        Get
            Dim tmp As Object = moData(0)
            ' For Int32, Return Nothing below yields 0. DirectCast unboxes only an exact Int32, so
            ' a column of another numeric SQL type would throw InvalidCastException.
            If tmp IsNot DBNull.Value Then
                Return DirectCast(tmp, Int32)
            End If
            Return Nothing
        End Get
        Set(ByVal Value As Int32)
            moData(0) = Value
        End Set
    End Property
    ''' <summary>
    ''' Takes the caller's own fallback, resolved through the base GetValueIfNull on slot 0.
    ''' SoapIgnore keeps this overload out of SOAP serialization.
    ''' </summary>
    <SoapIgnore()> Public ReadOnly Property EA7MarkingColumnID(ByVal valueIfNull As Int32) As Int32
        Get
            Return CType(MyBase.GetValueIfNull(0, valueIfNull), Int32)
        End Get
    End Property

    Public Property Description As String
        Get
            Dim tmp As Object = moData(1)
            If tmp IsNot DBNull.Value Then
                Return DirectCast(tmp, String)
            End If
            ' Strings fall back to String.Empty, so a DBNull Description and an empty one look the
            ' same here; the valueIfNull overload or ColumnIsDBNull tells them apart.
            Return string.Empty
        End Get
        Set(ByVal Value As String)
            ' Assigning Nothing stores Nothing, and the getter then returns Nothing rather than
            ' String.Empty, because only DBNull triggers the fallback.
            moData(1) = Value
        End Set
    End Property
    <SoapIgnore()> Public ReadOnly Property Description(ByVal valueIfNull As String) As String
        Get
            Return CType(MyBase.GetValueIfNull(1, valueIfNull), String)
        End Get
    End Property

    Public Property ShortDescription As String
        Get
            Dim tmp As Object = moData(2)
            If tmp IsNot DBNull.Value Then
                Return DirectCast(tmp, String)
            End If
            Return string.Empty
        End Get
        Set(ByVal Value As String)
            moData(2) = Value
        End Set
    End Property
    <SoapIgnore()> Public ReadOnly Property ShortDescription(ByVal valueIfNull As String) As String
        Get
            Return CType(MyBase.GetValueIfNull(2, valueIfNull), String)
        End Get
    End Property

    <XmlAttribute()>
    Public Property EA7CourseGradingInfoGradeID As Int32
        Get
            Dim tmp As Object = moData(3)
            If tmp IsNot DBNull.Value Then
                Return DirectCast(tmp, Int32)
            End If
            Return Nothing
        End Get
        Set(ByVal Value As Int32)
            moData(3) = Value
        End Set
    End Property
    <SoapIgnore()> Public ReadOnly Property EA7CourseGradingInfoGradeID(ByVal valueIfNull As Int32) As Int32
        Get
            Return CType(MyBase.GetValueIfNull(3, valueIfNull), Int32)
        End Get
    End Property

    <XmlAttribute()>
    Public Property ValuesAllowed As Int16
        Get
            Dim tmp As Object = moData(4)
            If tmp IsNot DBNull.Value Then
                ' Read as Int16, so the procedure must return this column as smallint; DirectCast
                ' will not convert a boxed Int32 or Byte.
                Return DirectCast(tmp, Int16)
            End If
            Return Nothing
        End Get
        Set(ByVal Value As Int16)
            moData(4) = Value
        End Set
    End Property
    <SoapIgnore()> Public ReadOnly Property ValuesAllowed(ByVal valueIfNull As Int16) As Int16
        Get
            Return CType(MyBase.GetValueIfNull(4, valueIfNull), Int16)
        End Get
    End Property

    <XmlAttribute()>
    Public Property EA7TranslationTableID As Int32
        Get
            Dim tmp As Object = moData(5)
            If tmp IsNot DBNull.Value Then
                Return DirectCast(tmp, Int32)
            End If
            Return Nothing
        End Get
        Set(ByVal Value As Int32)
            moData(5) = Value
        End Set
    End Property
    <SoapIgnore()> Public ReadOnly Property EA7TranslationTableID(ByVal valueIfNull As Int32) As Int32
        Get
            Return CType(MyBase.GetValueIfNull(5, valueIfNull), Int32)
        End Get
    End Property

#End Region

End Class


Public Module WrapperRoutines


''' <summary>
''' Returns a command whose connection is created but not opened; the caller must open
''' cmd.Connection and later close it.
''' </summary>
Public Function CreateSQLCommand(ByVal sConnString As String, ByVal iea7ClassTermID As Integer) As SqlCommand

    Dim conn As New SqlConnection(sConnString)

    Return CreateSQLCommand(conn, iea7ClassTermID)

End Function


Public Function CreateSQLCommand(ByVal conn As SqlConnection, ByVal iea7ClassTermID As Integer) As SqlCommand

    Dim cmd As SqlCommand = conn.CreateCommand()

    ' Set up for a stored procedure.
    cmd.CommandType = CommandType.StoredProcedure
    cmd.CommandText = "dbo.WebServMarkingColumns"

    ' Add the return value.
    Dim prm As SqlParameter = cmd.Parameters.Add("@RETURN_VALUE", SqlDbType.Int)
    ' Must remain the first parameter, since both ExecuteSP and ExecuteDataSet read the return
    ' code as Parameters(0).
    prm.Direction = ParameterDirection.ReturnValue
    prm.Value = 0

    ' Add the parameters.
    prm = cmd.CreateParameter()
    prm.ParameterName = "@ea7ClassTermID"
    prm.Direction = ParameterDirection.Input
    prm.SqlDbType = SqlDbType.Int
    prm.Value = iea7ClassTermID
    cmd.Parameters.Add(prm)


    Return cmd

End Function


''' <summary>
''' conn must already be open. One ResultRow is built per reader row, so an empty result yields a
''' zero-length array, not Nothing.
''' </summary>
Public Function ExecuteSP(ByVal conn As SqlConnection, ByVal iea7ClassTermID As Integer, Optional ByRef iReturnValue As Int32 = 0) As WebServMarkingColumns.ResultRow()

    'Create Command
    Dim cmd As System.Data.SqlClient.SqlCommand = CreateSQLCommand(conn, iea7ClassTermID)

    'Execute query
    Dim rdr As SqlDataReader = cmd.ExecuteReader
    Dim reterrorValue As Object

    Dim results As New List(Of ResultRow)

    Try
        Do While rdr.Read
            results.Add(New ResultRow(rdr))
        Loop
    Catch ex As System.Exception
        Throw
    Finally
        rdr.Close()
    End Try

    ' Read after the reader is closed, because SqlClient fills return parameters only then; a
    ' DBNull return becomes 0.
    reterrorValue = cmd.Parameters(0).Value
    If Not IsDBNull(reterrorValue) Then
        iReturnValue = CInt(reterrorValue)
    Else
        iReturnValue = 0
    End If

    cmd.Dispose()

    Return results.ToArray

End Function


''' <summary>
''' Owns its connection: it opens it, delegates, and closes it in Finally even when the query
''' throws. The Return inside Try still runs Finally after the array is produced.
''' </summary>
Public Function ExecuteSP(ByVal sConnString As String, ByVal iea7ClassTermID As Integer, Optional ByRef iReturnValue As Int32 = 0) As WebServMarkingColumns.ResultRow()

    Dim conn As New SqlConnection(sConnString)
    conn.Open()


    Try

        Return ExecuteSP(conn, iea7ClassTermID, iReturnValue)

    Finally
        conn.Close()
    End Try

End Function


''' <summary>
''' Fill opens conn itself if it is closed and restores that state afterwards. Each result set
''' becomes one table in the returned DataSet.
''' </summary>
Public Function ExecuteDataSet(ByVal conn As SqlConnection, ByVal iea7ClassTermID As Integer, Optional ByRef iReturnValue As Int32 = 0) As DataSet

    'Create Command
    Dim cmd As SqlCommand = CreateSQLCommand(conn, iea7ClassTermID)

    Dim ds As System.Data.DataSet = New System.Data.DataSet()
    Dim da As System.Data.SqlClient.SqlDataAdapter = New System.Data.SqlClient.SqlDataAdapter()
    da.SelectCommand = cmd
    Dim errorValue As Object

    Try
        da.Fill(ds)
    Catch ex As System.Exception
        Throw
    Finally
        da.Dispose()
    End Try

    errorValue = cmd.Parameters(0).Value
    If Not IsDBNull(errorValue) Then
        iReturnValue = CInt(errorValue)
    Else
        iReturnValue = 0
    End If

    cmd.Dispose()

    Return ds

End Function


Public Function ExecuteDataSet(ByVal sConnString As String, ByVal iea7ClassTermID As Integer, Optional ByRef iReturnValue As Int32 = 0) As DataSet

    Dim conn As New SqlConnection(sConnString)
    conn.Open()


    Try

        Return ExecuteDataSet(conn, iea7ClassTermID, iReturnValue)

    Finally
        conn.Close()
    End Try

End Function


End Module


End Namespace
