' Holds one row of an eight-column result set, with properties that read and write positions 0 to
' 7 of the base class's moData array. A row is built either empty through the Boolean constructor
' or from a SqlDataReader's current row, and ColumnList maps column names to the same positions
' for ColumnIsDBNull. Each column has a plain property that turns DBNull into 0, an empty string
' or False. It also has an overload that takes the caller's fallback through the base class's
' GetValueIfNull.
Namespace WebServGetSSOSettings
    <Global.System.Serializable()> _
    Public Class ResultRow
        Inherits Global.Eltelix.WebServices.EE.SPWrap.SPResultSetDataRow

        ''' <summary>
        ''' This is the index of the last of the eight slots. It must change together with ReDim
        ''' moData(7) and the highest index the properties use.
        ''' </summary>
        Private Const MAX_COLUMN_INDEX As Integer = 7
        ''' <summary>
        ''' This enum needs to list all columns returned by the stored procedure this class is wrapping.
        ''' </summary>
        <Global.System.ComponentModel.EditorBrowsable(Global.System.ComponentModel.EditorBrowsableState.Never)> _
        Public Enum ColumnList As Integer 'add to this enum any columns that are returned by the SP 
            ''' <summary>
            ''' Positions must follow the procedure's column order; SharedKey, for example, is
            ''' member 2 and so reads moData(2).
            ''' </summary>
            EA7NetSSOSettingsID
            SignInSystem
            SharedKey
            UserNameParam
            TimeParam
            MD5Param
            Delta
            IncludeIP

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

        Public Sub New(ByVal rdr As Global.System.Data.SqlClient.SqlDataReader)
            ' This allocates eight elements, and GetValues copies only as many as both the array
            ' and the row hold, so any column after the eighth is ignored.
            ReDim moData(7)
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
        Public Property EA7NetSSOSettingsID() As Integer
            Get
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

        Public ReadOnly Property EA7NetSSOSettingsID(ByVal valueIfNull As Integer) As Integer
            Get
                ' Every valueIfNull overload below follows this pattern, so its index and its
                ' CType target must match the plain property above it.
                Return CType(MyBase.GetValueIfNull(0, valueIfNull), Integer)
            End Get
        End Property

        <Global.System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property SignInSystem() As Byte
            Get
                ' DirectCast to Byte succeeds only when the column is boxed as Byte, as SQL
                ' tinyint is, and a wider integer column would throw InvalidCastException.
                Dim oValue As Object = moData(1)
                If oValue Is Global.System.DBNull.Value Then
                    Return 0
                End If
                Return DirectCast(oValue, Byte)
            End Get
            Set(ByVal Value As Byte)
                moData(1) = value
            End Set
        End Property

        Public ReadOnly Property SignInSystem(ByVal valueIfNull As Byte) As Byte
            Get
                Return CType(MyBase.GetValueIfNull(1, valueIfNull), Byte)
            End Get
        End Property

        Public Property SharedKey() As String
            Get
                ' DBNull and a stored empty string both read as an empty string, so use
                ' ColumnIsDBNull(ColumnList.SharedKey) when the difference matters.
                Dim oValue As Object = moData(2)
                If oValue Is Global.System.DBNull.Value Then
                    Return ""
                End If
                Return DirectCast(oValue, String)
            End Get
            Set(ByVal Value As String)
                moData(2) = value
            End Set
        End Property

        Public ReadOnly Property SharedKey(ByVal valueIfNull As String) As String
            Get
                Return CType(MyBase.GetValueIfNull(2, valueIfNull), String)
            End Get
        End Property

        Public Property UserNameParam() As String
            Get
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

        Public ReadOnly Property UserNameParam(ByVal valueIfNull As String) As String
            Get
                Return CType(MyBase.GetValueIfNull(3, valueIfNull), String)
            End Get
        End Property

        Public Property TimeParam() As String
            Get
                Dim oValue As Object = moData(4)
                If oValue Is Global.System.DBNull.Value Then
                    Return ""
                End If
                Return DirectCast(oValue, String)
            End Get
            Set(ByVal Value As String)
                moData(4) = value
            End Set
        End Property

        Public ReadOnly Property TimeParam(ByVal valueIfNull As String) As String
            Get
                Return CType(MyBase.GetValueIfNull(4, valueIfNull), String)
            End Get
        End Property

        Public Property MD5Param() As String
            Get
                Dim oValue As Object = moData(5)
                If oValue Is Global.System.DBNull.Value Then
                    Return ""
                End If
                Return DirectCast(oValue, String)
            End Get
            Set(ByVal Value As String)
                moData(5) = value
            End Set
        End Property

        Public ReadOnly Property MD5Param(ByVal valueIfNull As String) As String
            Get
                Return CType(MyBase.GetValueIfNull(5, valueIfNull), String)
            End Get
        End Property

        <Global.System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property Delta() As Integer
            Get
                ' Delta falls back to 0 on DBNull like the other integer columns, so this getter
                ' cannot tell a missing value from zero.
                Dim oValue As Object = moData(6)
                If oValue Is Global.System.DBNull.Value Then
                    Return 0
                End If
                Return DirectCast(oValue, Integer)
            End Get
            Set(ByVal Value As Integer)
                moData(6) = value
            End Set
        End Property

        Public ReadOnly Property Delta(ByVal valueIfNull As Integer) As Integer
            Get
                Return CType(MyBase.GetValueIfNull(6, valueIfNull), Integer)
            End Get
        End Property

        <Global.System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property IncludeIP() As Boolean
            Get
                ' A NULL IncludeIP reads as False. DirectCast needs a boxed Boolean, which is what
                ' a SQL bit column gives.
                Dim oValue As Object = moData(7)
                If oValue Is Global.System.DBNull.Value Then
                    Return False
                End If
                Return DirectCast(oValue, Boolean)
            End Get
            Set(ByVal Value As Boolean)
                moData(7) = value
            End Set
        End Property

        Public ReadOnly Property IncludeIP(ByVal valueIfNull As Boolean) As Boolean
            Get
                ' CType converts the object from GetValueIfNull more loosely than DirectCast, so a
                ' stored value or fallback of another convertible type still yields a Boolean.
                Return CType(MyBase.GetValueIfNull(7, valueIfNull), Boolean)
            End Get
        End Property
    End Class
End Namespace
