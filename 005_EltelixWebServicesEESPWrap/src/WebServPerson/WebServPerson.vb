' Maps the several result sets of a person query into typed objects. SPResultCollection keeps the
' result sets in the inherited moResults array and exposes each slot as an array of its own row
' class. ResultRow (sixteen person columns) and ResultRow1 (five contact columns, also headed by
' EA7RecordID) each hold one row as a positional object array filled from a SqlDataReader. Every
' row class pairs getters that substitute 0, DateTime.MinValue or String.Empty for DBNull with
' valueIfNull overloads and a ColumnIsDBNull indexer for callers that must tell nulls apart.
Imports System.Data.SqlClient
Imports System.Xml.Serialization

Namespace WebServPerson


''' <summary>
''' Sealed, serializable container. Its properties only cast slots of moResults and copy nothing, so
''' callers get the very arrays stored there.
''' </summary>
<Serializable()> _
Public NotInheritable Class SPResultCollection
    Inherits SPResultSetCollection

    ''' <summary>
    ''' Friend, so only code in this assembly creates the collection. It passes 5 to the base
    ''' constructor, and the properties below read slots 0 through 5.
    ''' </summary>
    Friend Sub New()

        MyBase.New(5)

    End Sub


    Public ReadOnly Property ResultSet() As ResultRow()
        Get
            ' CType on an array reference does not copy: it returns Nothing for an empty slot and
            ' throws InvalidCastException if the slot holds an array of another row type.
            Return CType(MyBase.moResults(0), ResultRow())
        End Get
    End Property

    Public ReadOnly Property ResultSet1() As ResultRow1()
        Get
            ' Slot 1 holds the second result set, typed as ResultRow1.
            Return CType(MyBase.moResults(1), ResultRow1())
        End Get
    End Property

    Public ReadOnly Property ResultSet2() As ResultRow2()
        Get
            Return CType(MyBase.moResults(2), ResultRow2())
        End Get
    End Property

    Public ReadOnly Property ResultSet3() As ResultRow3()
        Get
            Return CType(MyBase.moResults(3), ResultRow3())
        End Get
    End Property

    Public ReadOnly Property ResultSet4() As ResultRow4()
        Get
            Return CType(MyBase.moResults(4), ResultRow4())
        End Get
    End Property

    Public ReadOnly Property ResultSet5() As ResultRow5()
        Get
            ' Highest slot read here is 5, the same number handed to the base constructor.
            Return CType(MyBase.moResults(5), ResultRow5())
        End Get
    End Property

    ''' <summary>
    ''' Typed wrapper over the base CloneResult, which returns the base type. The CType narrows it
    ''' back and throws if that object is not an SPResultCollection.
    ''' </summary>
    Public Function Clone() as SPResultCollection
        Return CType(CloneResult(),SPResultCollection)
    End Function

End Class

''' <summary>
''' One row of the first result set, read by position into sixteen slots, indexes 0 to 15.
''' </summary>
<Serializable()> _
Public Class ResultRow
    Inherits SPResultSetDataRow

    ' Constants.
    Private Const MAX_COLUMN_INDEX As Integer = 15

    '  Enum for indexing the columns.
    <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)> _
    Public enum ColumnList As Integer
        ''' <summary>
        ''' Ordinals 0 to 15 must follow the procedure's column order and the moData index each
        ''' property uses; EA7RecordID is 0 and GradeLevel is 15. That is why MAX_COLUMN_INDEX of 15
        ''' gives exactly one slot per member.
        ''' </summary>
        EA7RecordID
        RecordType
        Birthdate
        FirstName
        ImportID
        LastName
        MiddleName
        Nickname
        Suffix
        Title
        UserDefinedID
        NameForDisplay
        OnlineUserID
        DateChanged
        Deceased
        GradeLevel
    End Enum

#Region "Constructors."
    ''' <summary>
    ''' XmlSerializer builds rows through this public parameterless constructor, which forwards True
    ''' to the Friend one.
    ''' </summary>
    Public Sub New()

        Me.New(True)

    End Sub

    ''' <summary>
    ''' Hands MAX_COLUMN_INDEX and bInitDBNull to the base constructor. The reader constructor below
    ''' does not call this one and assigns moData itself.
    ''' </summary>
    Friend Sub New(ByVal bInitDBNull As Boolean)

        MyBase.New(MAX_COLUMN_INDEX, bInitDBNull)

    End Sub

    ''' <summary>
    ''' New Object(15) {} has sixteen elements, which GetValues fills in column order. Result
    ''' columns past the sixteenth are ignored, and slots past the reader's column count remain
    ''' Nothing, not DBNull.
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
    ''' Indexer taking a ColumnList member, for example row(ResultRow.ColumnList.Birthdate),
    ''' converted to its ordinal for the base DBNull check. It matters for Birthdate, whose getter
    ''' returns DateTime.MinValue both for DBNull and for a stored DateTime.MinValue.
    ''' </summary>
    Default ReadOnly Property ColumnIsDBNull(ByVal col As ColumnList) As Boolean
        Get
            Return MyBase.ColumnIsDBNull(CType(col, Int32))
        End Get
    End Property

    ''' <summary>
    ''' Written as an XML attribute like the other value-typed columns; the string columns have no
    ''' XmlAttribute and serialize as child elements.
    ''' </summary>
    <XmlAttribute()>
    Public Property EA7RecordID As Int32
        Get
            Dim tmp As Object = moData(0)
            If tmp IsNot DBNull.Value Then
                Return DirectCast(tmp, Int32)
            End If
            ' Nothing converts to 0 for Int32, so a DBNull EA7RecordID reads as 0, the same as a
            ' stored 0.
            Return Nothing
        End Get
        Set(ByVal Value As Int32)
            moData(0) = Value
        End Set
    End Property
    ''' <summary>
    ''' Each valueIfNull overload uses the base GetValueIfNull with the same slot index as its plain
    ''' getter. SoapIgnore keeps these overloads out of SOAP output.
    ''' </summary>
    <SoapIgnore()> Public ReadOnly Property EA7RecordID(ByVal valueIfNull As Int32) As Int32
        Get
            Return CType(MyBase.GetValueIfNull(0, valueIfNull), Int32)
        End Get
    End Property

    <XmlAttribute()>
    Public Property RecordType As Int32
        Get
            Dim tmp As Object = moData(1)
            If tmp IsNot DBNull.Value Then
                Return DirectCast(tmp, Int32)
            End If
            Return Nothing
        End Get
        Set(ByVal Value As Int32)
            moData(1) = Value
        End Set
    End Property
    <SoapIgnore()> Public ReadOnly Property RecordType(ByVal valueIfNull As Int32) As Int32
        Get
            Return CType(MyBase.GetValueIfNull(1, valueIfNull), Int32)
        End Get
    End Property

    <XmlAttribute()>
    Public Property Birthdate As DateTime
        Get
            Dim tmp As Object = moData(2)
            If tmp IsNot DBNull.Value Then
                Return DirectCast(tmp, DateTime)
            End If
            ' DBNull reads as DateTime.MinValue. DirectCast needs the slot to hold a boxed
            ' DateTime, so a date returned as text would throw.
            Return DateTime.MinValue
        End Get
        Set(ByVal Value As DateTime)
            ' Value-typed setters box the value into the slot, so once set the column is no longer
            ' DBNull; none of these setters can store DBNull again.
            moData(2) = Value
        End Set
    End Property
    <SoapIgnore()> Public ReadOnly Property Birthdate(ByVal valueIfNull As DateTime) As DateTime
        Get
            Return CType(MyBase.GetValueIfNull(2, valueIfNull), DateTime)
        End Get
    End Property

    Public Property FirstName As String
        Get
            Dim tmp As Object = moData(3)
            If tmp IsNot DBNull.Value Then
                Return DirectCast(tmp, String)
            End If
            ' Each string getter returns String.Empty for DBNull, so an empty FirstName and a
            ' missing one look alike here.
            Return string.Empty
        End Get
        Set(ByVal Value As String)
            ' Setting Nothing stores Nothing, which the getter returns as Nothing rather than
            ' String.Empty, since only DBNull triggers the fallback.
            moData(3) = Value
        End Set
    End Property
    <SoapIgnore()> Public ReadOnly Property FirstName(ByVal valueIfNull As String) As String
        Get
            Return CType(MyBase.GetValueIfNull(3, valueIfNull), String)
        End Get
    End Property

    Public Property ImportID As String
        Get
            Dim tmp As Object = moData(4)
            If tmp IsNot DBNull.Value Then
                Return DirectCast(tmp, String)
            End If
            Return string.Empty
        End Get
        Set(ByVal Value As String)
            moData(4) = Value
        End Set
    End Property
    <SoapIgnore()> Public ReadOnly Property ImportID(ByVal valueIfNull As String) As String
        Get
            Return CType(MyBase.GetValueIfNull(4, valueIfNull), String)
        End Get
    End Property

    Public Property LastName As String
        Get
            Dim tmp As Object = moData(5)
            If tmp IsNot DBNull.Value Then
                Return DirectCast(tmp, String)
            End If
            Return string.Empty
        End Get
        Set(ByVal Value As String)
            moData(5) = Value
        End Set
    End Property
    <SoapIgnore()> Public ReadOnly Property LastName(ByVal valueIfNull As String) As String
        Get
            Return CType(MyBase.GetValueIfNull(5, valueIfNull), String)
        End Get
    End Property

    Public Property MiddleName As String
        Get
            Dim tmp As Object = moData(6)
            If tmp IsNot DBNull.Value Then
                Return DirectCast(tmp, String)
            End If
            Return string.Empty
        End Get
        Set(ByVal Value As String)
            moData(6) = Value
        End Set
    End Property
    <SoapIgnore()> Public ReadOnly Property MiddleName(ByVal valueIfNull As String) As String
        Get
            Return CType(MyBase.GetValueIfNull(6, valueIfNull), String)
        End Get
    End Property

    Public Property Nickname As String
        Get
            Dim tmp As Object = moData(7)
            If tmp IsNot DBNull.Value Then
                Return DirectCast(tmp, String)
            End If
            Return string.Empty
        End Get
        Set(ByVal Value As String)
            moData(7) = Value
        End Set
    End Property
    <SoapIgnore()> Public ReadOnly Property Nickname(ByVal valueIfNull As String) As String
        Get
            Return CType(MyBase.GetValueIfNull(7, valueIfNull), String)
        End Get
    End Property

    Public Property Suffix As String
        Get
            Dim tmp As Object = moData(8)
            If tmp IsNot DBNull.Value Then
                Return DirectCast(tmp, String)
            End If
            Return string.Empty
        End Get
        Set(ByVal Value As String)
            moData(8) = Value
        End Set
    End Property
    <SoapIgnore()> Public ReadOnly Property Suffix(ByVal valueIfNull As String) As String
        Get
            Return CType(MyBase.GetValueIfNull(8, valueIfNull), String)
        End Get
    End Property

    Public Property Title As String
        Get
            Dim tmp As Object = moData(9)
            If tmp IsNot DBNull.Value Then
                Return DirectCast(tmp, String)
            End If
            Return string.Empty
        End Get
        Set(ByVal Value As String)
            moData(9) = Value
        End Set
    End Property
    <SoapIgnore()> Public ReadOnly Property Title(ByVal valueIfNull As String) As String
        Get
            Return CType(MyBase.GetValueIfNull(9, valueIfNull), String)
        End Get
    End Property

    Public Property UserDefinedID As String
        Get
            Dim tmp As Object = moData(10)
            If tmp IsNot DBNull.Value Then
                Return DirectCast(tmp, String)
            End If
            Return string.Empty
        End Get
        Set(ByVal Value As String)
            moData(10) = Value
        End Set
    End Property
    <SoapIgnore()> Public ReadOnly Property UserDefinedID(ByVal valueIfNull As String) As String
        Get
            Return CType(MyBase.GetValueIfNull(10, valueIfNull), String)
        End Get
    End Property

    Public Property NameForDisplay As String
        Get
            Dim tmp As Object = moData(11)
            If tmp IsNot DBNull.Value Then
                Return DirectCast(tmp, String)
            End If
            Return string.Empty
        End Get
        Set(ByVal Value As String)
            moData(11) = Value
        End Set
    End Property
    <SoapIgnore()> Public ReadOnly Property NameForDisplay(ByVal valueIfNull As String) As String
        Get
            Return CType(MyBase.GetValueIfNull(11, valueIfNull), String)
        End Get
    End Property

    Public Property OnlineUserID As String
        Get
            Dim tmp As Object = moData(12)
            If tmp IsNot DBNull.Value Then
                Return DirectCast(tmp, String)
            End If
            Return string.Empty
        End Get
        Set(ByVal Value As String)
            moData(12) = Value
        End Set
    End Property
    <SoapIgnore()> Public ReadOnly Property OnlineUserID(ByVal valueIfNull As String) As String
        Get
            Return CType(MyBase.GetValueIfNull(12, valueIfNull), String)
        End Get
    End Property

    <XmlAttribute()>
    Public Property DateChanged As DateTime
        Get
            Dim tmp As Object = moData(13)
            If tmp IsNot DBNull.Value Then
                Return DirectCast(tmp, DateTime)
            End If
            Return DateTime.MinValue
        End Get
        Set(ByVal Value As DateTime)
            moData(13) = Value
        End Set
    End Property
    <SoapIgnore()> Public ReadOnly Property DateChanged(ByVal valueIfNull As DateTime) As DateTime
        Get
            Return CType(MyBase.GetValueIfNull(13, valueIfNull), DateTime)
        End Get
    End Property

    <XmlAttribute()>
    Public Property Deceased As Int16
        Get
            Dim tmp As Object = moData(14)
            If tmp IsNot DBNull.Value Then
                ' Read as Int16, so the procedure must send Deceased as smallint; a bit column
                ' would arrive as Boolean and fail this DirectCast.
                Return DirectCast(tmp, Int16)
            End If
            ' DBNull reads as 0, indistinguishable from a stored 0 without ColumnIsDBNull.
            Return Nothing
        End Get
        Set(ByVal Value As Int16)
            moData(14) = Value
        End Set
    End Property
    <SoapIgnore()> Public ReadOnly Property Deceased(ByVal valueIfNull As Int16) As Int16
        Get
            Return CType(MyBase.GetValueIfNull(14, valueIfNull), Int16)
        End Get
    End Property

    Public Property GradeLevel As String
        Get
            ' Slot 15 is the last one, so MAX_COLUMN_INDEX must stay at least 15 for this read to
            ' stay in range.
            Dim tmp As Object = moData(15)
            If tmp IsNot DBNull.Value Then
                Return DirectCast(tmp, String)
            End If
            Return string.Empty
        End Get
        Set(ByVal Value As String)
            moData(15) = Value
        End Set
    End Property
    <SoapIgnore()> Public ReadOnly Property GradeLevel(ByVal valueIfNull As String) As String
        Get
            Return CType(MyBase.GetValueIfNull(15, valueIfNull), String)
        End Get
    End Property

#End Region

End Class
''' <summary>
''' One row of the second result set, read into five slots, indexes 0 to 4. Its first column has the
''' same name, EA7RecordID, as ResultRow's first column.
''' </summary>
<Serializable()> _
Public Class ResultRow1
    Inherits SPResultSetDataRow

    ' Constants.
    Private Const MAX_COLUMN_INDEX As Integer = 4

    '  Enum for indexing the columns.
    <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)> _
    Public enum ColumnList As Integer
        ''' <summary>
        ''' Ordinals 0 to 4 match the moData indexes used by the properties below and the bound
        ''' MAX_COLUMN_INDEX of 4.
        ''' </summary>
        EA7RecordID
        PhoneID
        ContactTypeID
        ContactType
        ContactNumber
    End Enum

#Region "Constructors."
    Public Sub New()

        Me.New(True)

    End Sub

    Friend Sub New(ByVal bInitDBNull As Boolean)

        MyBase.New(MAX_COLUMN_INDEX, bInitDBNull)

    End Sub

    ''' <summary>
    ''' Five-slot array (bound 4). A reader positioned on a wider result set would still fill it
    ''' without error, copying only its first five values; the typed getters would then throw on any
    ''' slot whose type does not match.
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
    ''' Indexer over ResultRow1.ColumnList. ContactTypeID, for example, reads as 0 both when DBNull
    ''' and when stored as 0, and this indexer tells the two apart.
    ''' </summary>
    Default ReadOnly Property ColumnIsDBNull(ByVal col As ColumnList) As Boolean
        Get
            Return MyBase.ColumnIsDBNull(CType(col, Int32))
        End Get
    End Property

    <XmlAttribute()>
    Public Property EA7RecordID As Int32
        Get
            Dim tmp As Object = moData(0)
            If tmp IsNot DBNull.Value Then
                Return DirectCast(tmp, Int32)
            End If
            Return Nothing
        End Get
        Set(ByVal Value As Int32)
            moData(0) = Value
        End Set
    End Property
    <SoapIgnore()> Public ReadOnly Property EA7RecordID(ByVal valueIfNull As Int32) As Int32
        Get
            Return CType(MyBase.GetValueIfNull(0, valueIfNull), Int32)
        End Get
    End Property

    <XmlAttribute()>
    Public Property PhoneID As Int32
        Get
            Dim tmp As Object = moData(1)
            If tmp IsNot DBNull.Value Then
                Return DirectCast(tmp, Int32)
            End If
            ' A DBNull PhoneID reads as 0.
            Return Nothing
        End Get
        Set(ByVal Value As Int32)
            moData(1) = Value
        End Set
    End Property
    <SoapIgnore()> Public ReadOnly Property PhoneID(ByVal valueIfNull As Int32) As Int32
        Get
            Return CType(MyBase.GetValueIfNull(1, valueIfNull), Int32)
        End Get
    End Property

    <XmlAttribute()>
    Public Property ContactTypeID As Int32
        Get
            Dim tmp As Object = moData(2)
            If tmp IsNot DBNull.Value Then
                Return DirectCast(tmp, Int32)
            End If
            Return Nothing
        End Get
        Set(ByVal Value As Int32)
            moData(2) = Value
        End Set
    End Property
    <SoapIgnore()> Public ReadOnly Property ContactTypeID(ByVal valueIfNull As Int32) As Int32
        Get
            Return CType(MyBase.GetValueIfNull(2, valueIfNull), Int32)
        End Get
    End Property

    Public Property ContactType As String
        Get
            Dim tmp As Object = moData(3)
            If tmp IsNot DBNull.Value Then
                Return DirectCast(tmp, String)
            End If
            ' ContactType and ContactNumber both fall back to String.Empty on DBNull.
            Return string.Empty
        End Get
        Set(ByVal Value As String)
            moData(3) = Value
        End Set
    End Property
    <SoapIgnore()> Public ReadOnly Property ContactType(ByVal valueIfNull As String) As String
        Get
            Return CType(MyBase.GetValueIfNull(3, valueIfNull), String)
        End Get
    End Property

    Public Property ContactNumber As String
        Get
            Dim tmp As Object = moData(4)
            If tmp IsNot DBNull.Value Then
                Return DirectCast(tmp, String)
            End If
            Return string.Empty
        End Get
        Set(ByVal Value As String)
            moData(4) = Value
        End Set
    End Property
    ''' <summary>
    ''' Last valueIfNull overload; it reads slot 4, the array's final index.
    ''' </summary>
    <SoapIgnore()> Public ReadOnly Property ContactNumber(ByVal valueIfNull As String) As String
        Get
            Return CType(MyBase.GetValueIfNull(4, valueIfNull), String)
        End Get
    End Property

#End Region

End Class


End Namespace
