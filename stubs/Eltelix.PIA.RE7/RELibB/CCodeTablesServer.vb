' Stand-in for the RE7 host's code tables (RELibB7.CCodeTablesServer, CTableEntry): the entries of
' each code table in TABLEENTRIES (TABLEENTRIESID, CODETABLESID = the table number, LONGDESCRIPTION,
' SHORTDESCRIPTION, ACTIVE, SEQUENCE, PHONETYPE, FORMAT, PARENTID, DATATYPE), and the host's
' static tables in STATICTABLEENTRIES (TABLENUMBER, ITEMID, DESCRIPTION, LOCALTABLE).

Namespace RELibB

    Public Enum ETableEntryFields
        TE_TABLEENTRYID = 1
        eTableEntryID = 1
        TABLEENTRY_fld_CODETABLESID = 2
        ETableEntryFields_TABLE_NUMBER = 2
        TE_Table_no = 2
        TE_TABLEENTRYNUMBER = 2
        eTableEntryTableCode = 2
        TABLEENTRY_fld_LONGDESCRIPTION = 3
        TE_Description = 3
        TE_TABLEENTRYDESCRIPTION = 3
        bbTEF_Description = 3
        eTableEntryDescription = 3
        eTableEntryTableEntry = 3
        ETableEntryFields_SHORT_DESCRIPTION = 4
        TE_SHORTDESCRIPTION = 4
        TE_Short_Desc = 4
        bbTEF_ShortDesc = 4
        eTableEntryShortDesc = 4
        bbTEF_Active = 5
        eTableEntryActive = 5
        bbTEF_SortOrder = 14
        TE_Parent = 7
        TE_Display_IN = 15
        bbTEF_DataType = 15
        bbTEF_Format = 9
        TABLEENTRY_fld_SYSTEM_TYPE = 10
        ETableEntryFields_GLOBAL_CHANGE = 11
        eTableEntryCategory = 12
        eTableEntryUserDefined = 13
    End Enum

    Public Enum ECodeTableFields
        eCodeTableUseShortDesc = 1
        eCodeTableShortDescChars = 2
    End Enum

    Public Class _CCodeTablesServer
        Private _sc As Object

        Public Sub Init(ByVal oSessionContext As Object)
            _sc = oSessionContext
        End Sub

        Public Sub CloseDown()
            _sc = Nothing
        End Sub

        ''' <summary>The entry of this table with this description (short or long); 0 when none.</summary>
        Public Function GetTableEntryID(ByVal sDescription As Object, ByVal lTableNumber As Object, Optional ByVal mdbUseShort As Boolean = False) As Integer
            Dim col As String = If(mdbUseShort, "SHORTDESCRIPTION", "LONGDESCRIPTION")
            Dim v As Object = Host.Scalar(_sc, "SELECT TABLEENTRIESID FROM TABLEENTRIES WHERE CODETABLESID = @p0 AND " & col & " = @p1", CInt(lTableNumber), CStr(sDescription))
            Return If(v Is Nothing, 0, CInt(v))
        End Function

        ''' <summary>Whether the entry of this table with this description is active (False when none).</summary>
        Public Function GetTableEntryActiveStatus(ByVal sDescription As Object, ByVal lTableNumber As Object, Optional ByVal mdbUseShort As Boolean = False) As Boolean
            Dim col As String = If(mdbUseShort, "SHORTDESCRIPTION", "LONGDESCRIPTION")
            Dim v As Object = Host.Scalar(_sc, "SELECT ACTIVE FROM TABLEENTRIES WHERE CODETABLESID = @p0 AND " & col & " = @p1", CInt(lTableNumber), CStr(sDescription))
            Return v IsNot Nothing AndAlso CInt(v) <> 0
        End Function

        Public Function GetTableEntryDescription(ByVal lTableEntryID As Integer, Optional ByVal lTableNumber As Object = Nothing, Optional ByVal bUseShort As Boolean = False) As String
            Return If(bUseShort, GetTableEntryShortDescription(lTableEntryID), GetTableEntryLongDescription(lTableEntryID))
        End Function

        Public Function GetTableEntryLongDescription(ByVal lTableEntryID As Integer) As String
            Return CStr(Host.Scalar(_sc, "SELECT LONGDESCRIPTION FROM TABLEENTRIES WHERE TABLEENTRIESID = @p0", lTableEntryID))
        End Function

        Public Function GetTableEntryShortDescription(ByVal lTableEntryID As Integer) As String
            Return CStr(Host.Scalar(_sc, "SELECT SHORTDESCRIPTION FROM TABLEENTRIES WHERE TABLEENTRIESID = @p0", lTableEntryID))
        End Function

        Public Function GetTableEntryCount(ByVal lTableNumber As Object) As Integer
            Return CInt(Host.Scalar(_sc, "SELECT COUNT(*) FROM TABLEENTRIES WHERE CODETABLESID = @p0", CInt(lTableNumber)))
        End Function

        Public Function TableHasShortDescription(ByVal lTableNumber As Object) As Boolean
            Return CInt(Host.Scalar(_sc, "SELECT COUNT(*) FROM TABLEENTRIES WHERE CODETABLESID = @p0 AND SHORTDESCRIPTION IS NOT NULL AND SHORTDESCRIPTION <> ''", CInt(lTableNumber))) > 0
        End Function

        ''' <summary>The table's entries in order: (0, i) = ID, (1, i) = description.</summary>
        Public Function CodeTableGetDataArray(ByVal lTableNumber As Object, Optional ByVal bUseShort As Boolean = False, Optional ByVal bActiveOnly As Boolean = True) As Object
            Dim t As DataTable = Host.Query(_sc, "SELECT TABLEENTRIESID, " & If(bUseShort, "SHORTDESCRIPTION", "LONGDESCRIPTION") &
                                            " FROM TABLEENTRIES WHERE CODETABLESID = @p0" & If(bActiveOnly, " AND ACTIVE <> 0", "") & " ORDER BY SEQUENCE, TABLEENTRIESID", CInt(lTableNumber))
            If t.Rows.Count = 0 Then Return Nothing
            Dim a(1, t.Rows.Count - 1) As Object
            For i As Integer = 0 To t.Rows.Count - 1
                a(0, i) = t.Rows(i)(0)
                a(1, i) = If(t.Rows(i)(1) Is DBNull.Value, "", t.Rows(i)(1))
            Next
            Return a
        End Function

        ''' <summary>The phone type (PHONETYPE) and format (FORMAT) of a phone-type entry, given by
        ''' description or ID.</summary>
        Public Sub GetPhoneTypeAndFormat(ByVal vPhoneType As Object, ByRef lPhoneType As Object, ByRef lPhoneFormat As Object)
            Dim t As DataTable
            If IsNumeric(vPhoneType) Then
                t = Host.Query(_sc, "SELECT PHONETYPE, FORMAT FROM TABLEENTRIES WHERE TABLEENTRIESID = @p0", CInt(vPhoneType))
            Else
                t = Host.Query(_sc, "SELECT PHONETYPE, FORMAT FROM TABLEENTRIES WHERE CODETABLESID = @p0 AND LONGDESCRIPTION = @p1", PhoneTypesTable, CStr(vPhoneType))
            End If
            If t.Rows.Count = 0 Then
                lPhoneType = 0
                lPhoneFormat = 0
            Else
                lPhoneType = If(t.Rows(0)(0) Is DBNull.Value, 0, CInt(t.Rows(0)(0)))
                lPhoneFormat = If(t.Rows(0)(1) Is DBNull.Value, 0, CInt(t.Rows(0)(1)))
            End If
        End Sub

        ''' <summary>The description of an item of a static table (STATICTABLEENTRIES); "" when none.</summary>
        Public Function StaticTableTranslation(ByVal lTableNumber As Object, ByVal lItem As Object) As String
            Return StaticText(lTableNumber, lItem, 0)
        End Function

        Public Function StaticGetItemID(ByVal lTableNumber As Object, ByVal sDescription As Object) As Integer
            Return StaticID(lTableNumber, sDescription, 0)
        End Function

        ''' <summary>The static table's item IDs, in order (callers translate each with StaticTableTranslation).</summary>
        Public Function StaticGetItemDataArray(ByVal lTableNumber As Object) As Object
            Dim t As DataTable = Host.Query(_sc, "SELECT ITEMID FROM STATICTABLEENTRIES WHERE TABLENUMBER = @p0 AND LOCALTABLE = 0 ORDER BY ITEMID", CInt(lTableNumber))
            Return t.Rows.Cast(Of DataRow)().Select(Function(r) CInt(r(0))).ToArray()
        End Function

        ''' <summary>The same for the host's local (report) static tables.</summary>
        Public Function StaticLocalTableTranslation(ByVal lTableNumber As Object, ByVal lItem As Object, Optional ByVal oReportInstance As Object = Nothing) As String
            Return StaticText(lTableNumber, lItem, -1)
        End Function

        Public Function StaticLocalGetItemID(ByVal lTableNumber As Object, ByVal sDescription As Object, Optional ByVal oReportInstance As Object = Nothing) As Integer
            Return StaticID(lTableNumber, sDescription, -1)
        End Function

        Private Function StaticText(ByVal table As Object, ByVal item As Object, ByVal local As Integer) As String
            Return CStr(Host.Scalar(_sc, "SELECT DESCRIPTION FROM STATICTABLEENTRIES WHERE TABLENUMBER = @p0 AND ITEMID = @p1 AND LOCALTABLE = @p2", CInt(table), CInt(item), local))
        End Function

        Private Function StaticID(ByVal table As Object, ByVal description As Object, ByVal local As Integer) As Integer
            Dim v As Object = Host.Scalar(_sc, "SELECT ITEMID FROM STATICTABLEENTRIES WHERE TABLENUMBER = @p0 AND DESCRIPTION = @p1 AND LOCALTABLE = @p2", CInt(table), CStr(description), local)
            Return If(v Is Nothing, 0, CInt(v))
        End Function

        ''' <summary>Code table of phone types.</summary>
        Friend Const PhoneTypesTable As Integer = 5014
    End Class

    Public Class CCodeTablesServer
        Inherits _CCodeTablesServer
    End Class

    ''' <summary>A code table's own settings (CODETABLES: CODETABLESID = the table number, NAME,
    ''' USESHORT, SHORTCHARS).</summary>
    Public Class CCodeTableClass
        Inherits Host.CDataObject

        Private Shared ReadOnly Columns As New Dictionary(Of Integer, String) From {{ECodeTableFields.eCodeTableUseShortDesc, "USESHORT"}, {ECodeTableFields.eCodeTableShortDescChars, "SHORTCHARS"}}

        Public Sub New()
            MyBase.New("CODETABLES", "CODETABLESID", Columns)
        End Sub
    End Class

    Public Class CCodeTablesServerClass
        Inherits CCodeTablesServer
    End Class

    ''' <summary>One code table entry.</summary>
    Public Class CTableEntry
        Inherits Host.CDataObject

        Private Shared ReadOnly Columns As New Dictionary(Of Integer, String) From {
            {1, "TABLEENTRIESID"}, {2, "CODETABLESID"}, {3, "LONGDESCRIPTION"}, {4, "SHORTDESCRIPTION"}, {5, "ACTIVE"},
            {6, "CODETABLESID"}, {7, "PARENTID"}, {8, "LONGDESCRIPTION"}, {9, "FORMAT"}, {10, "PHONETYPE"}, {11, "GLOBALCHANGE"},
            {12, "CATEGORY"}, {13, "USERDEFINED"}, {14, "SEQUENCE"}, {15, "DATATYPE"}}

        Public Sub New()
            MyBase.New("TABLEENTRIES", "TABLEENTRIESID", Columns)
        End Sub

        Public Overloads Sub Init(ByVal oSessionContext As Object, ByVal bLoadDefaults As Boolean)
            Init(oSessionContext)
        End Sub

        ''' <summary>The code table the entry belongs to.</summary>
        Public Property TableNumber As Integer
            Get
                Return CInt(Val(Fields(ETableEntryFields.TABLEENTRY_fld_CODETABLESID)))
            End Get
            Set(ByVal value As Integer)
                Fields(ETableEntryFields.TABLEENTRY_fld_CODETABLESID) = value
            End Set
        End Property

        ''' <summary>A new entry is active unless the caller says otherwise.</summary>
        Public Overrides Sub Save()
            If ID = 0 AndAlso Column("ACTIVE") Is Nothing Then SetColumn("ACTIVE", -1)
            MyBase.Save()
        End Sub
    End Class

    Public Class CTableEntryClass
        Inherits CTableEntry
    End Class

End Namespace
