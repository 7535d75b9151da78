' Stand-in for the RE7 host's attribute types (RELibB7.CAttributeTypeServer, CAttributeTypes,
' CAttributeType): the ATTRIBUTETYPES rows (description, record type, data type, ...).

Namespace RELibB

    Public Enum EAttributeTypeFields
        ATTRIBUTETYPES_fld_ID = 1
        AT_ID = 1
        bbATF_ID = 1
        ATTRIBUTETYPES_fld_DESCRIPTION = 2
        ATTRIBUTETYPE_DESCRIPTION = 2
        AT_Description = 2
        bbATF_Description = 2
        ATTRIBUTETYPES_fld_RECORDTYPE = 3
        ATTRIBUTETYPE_RECORDTYPE = 3
        AT_RecordType = 3
        bbATF_RecordTypes = 3
        ATTRIBUTETYPES_fld_TYPEOFDATA = 4
        ATTRIBUTETYPE_DATATYPE = 4
        AT_Type = 4
        bbATF_Type = 4
        ATTRIBUTETYPES_fld_REQUIRED = 5
        ATTRIBUTETYPES_fld_MUSTBEUNIQUE = 6
        ATTRIBUTETYPE_DISPLAYORDER = 7
        AT_CodeTable = 8
        AT_UserDefined = 9
        bbATF_HasDate = 10
        bbATF_HasCostCode = 11
    End Enum

    Public Class CAttributeType
        Inherits Host.CDataObject

        Private Shared ReadOnly Columns As New Dictionary(Of Integer, String) From {
            {1, "ATTRIBUTETYPESID"}, {2, "DESCRIPTION"}, {3, "RECORDTYPE"}, {4, "TYPEOFDATA"}, {5, "REQUIRED"}, {6, "MUSTBEUNIQUE"},
            {7, "SEQUENCE"}, {8, "CODETABLESID"}, {9, "USERDEFINED"}, {10, "HASDATE"}, {11, "HASCOSTCODE"}}

        Public Sub New()
            MyBase.New("ATTRIBUTETYPES", "ATTRIBUTETYPESID", Columns)
        End Sub
    End Class

    ''' <summary>The attribute types; new ones are written by Save.</summary>
    Public Class CAttributeTypes
        Implements IEnumerable

        Private _sc As Object
        Private ReadOnly _new As New List(Of CAttributeType)

        ''' <summary>018 opens the types of one record type; the new types carry it themselves.</summary>
        Public Sub Init(ByVal oSessionContext As Object, Optional ByVal lRecordType As Object = Nothing)
            _sc = oSessionContext
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return CInt(Host.Scalar(_sc, "SELECT COUNT(*) FROM ATTRIBUTETYPES")) + _new.Count
            End Get
        End Property

        Public Function Add() As CAttributeType
            Dim t As New CAttributeType()
            t.Init(_sc)
            _new.Add(t)
            Return t
        End Function

        Public Sub Save()
            For Each t As CAttributeType In _new
                t.Save()
            Next
            _new.Clear()
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Dim all As New List(Of CAttributeType)
            For Each r As DataRow In Host.Query(_sc, "SELECT ATTRIBUTETYPESID FROM ATTRIBUTETYPES ORDER BY SEQUENCE, ATTRIBUTETYPESID").Rows
                Dim t As New CAttributeType()
                t.Init(_sc)
                t.Load(CInt(r(0)))
                all.Add(t)
            Next
            Return all.GetEnumerator()
        End Function

        Public Sub CloseDown()
            _sc = Nothing
        End Sub
    End Class

    Public Class CAttributeTypeServer
        Private _sc As Object

        Public Sub Init(ByVal oSessionContext As Object, Optional ByVal lRecordType As Object = Nothing)
            _sc = oSessionContext
        End Sub

        ''' <summary>The attribute type of this description for this record type; 0 when none.</summary>
        Public Function GetAttributeTypeID(ByVal sDescription As String, ByVal lRecordType As Object) As Integer
            Dim v As Object = Host.Scalar(_sc, "SELECT ATTRIBUTETYPESID FROM ATTRIBUTETYPES WHERE DESCRIPTION = @p0 AND RECORDTYPE = @p1", sDescription, CInt(lRecordType))
            Return If(v Is Nothing, 0, CInt(v))
        End Function

        Public Function AttributeMustBeUnique(ByVal lAttributeTypeID As Integer) As Boolean
            Dim v As Object = Host.Scalar(_sc, "SELECT MUSTBEUNIQUE FROM ATTRIBUTETYPES WHERE ATTRIBUTETYPESID = @p0", lAttributeTypeID)
            Return v IsNot Nothing AndAlso CInt(v) <> 0
        End Function

        Public ReadOnly Property AttributeTypes As CAttributeTypes
            Get
                Dim t As New CAttributeTypes()
                t.Init(_sc)
                Return t
            End Get
        End Property

        Public Sub CloseDown()
            _sc = Nothing
        End Sub
    End Class

End Namespace
