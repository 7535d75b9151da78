' Stand-in for the RE7 host's constituent relations and child records (ConstitData7.COrganization2,
' COrganizations2, CIndividual2, CAlias, the record's notepads and phones): rows of
' CONSTIT_RELATIONSHIPS (CONSTIT_ID = the record, RELATION_ID = the related record when it is a
' constituent, KIND 'O'/'I'), ALIASES and CONSTITUENTNOTEPADS, fields read by enum member name.

Namespace ConstitData

    Public Enum ECONSTITUENTFields
        ALIAS_fld_ALIAS_TYPE = 1
        ALIAS_fld_KEY_NAME = 2
    End Enum

    Public Enum TopViewFilter_Organization2
        tvf_Org2_All = 0
        tvf_Org2_PrimaryBusiness = 1
    End Enum

    ''' <summary>A relation of a record: an organization (COrganization2) or an individual (CIndividual2).</summary>
    Public MustInherit Class CRelation
        Inherits Host.CDataObject

        Private ReadOnly _kind As String

        Friend Sub New(ByVal map As Host.FieldMap, ByVal kind As String)
            MyBase.New("CONSTIT_RELATIONSHIPS", "ID", AddressOf map.ColumnOf)
            _kind = kind
        End Sub

        Public Property ReadOnlyMode As Boolean
        Public Property OverrideMembershipCheck As Boolean

        Protected Overrides Sub SetReadOnly(ByVal bReadOnly As Boolean)
            ReadOnlyMode = bReadOnly
        End Sub

        Public Overloads Sub Delete(ByVal bConfirmed As Boolean)
            Delete()
        End Sub

        Protected Overrides ReadOnly Property HasDates As Boolean
            Get
                Return True
            End Get
        End Property

        Public Overrides Sub Save()
            SetColumn("KIND", _kind)
            MyBase.Save()
        End Sub

        ''' <summary>The related record's preferred address (Nothing when the relation is not a
        ''' constituent or has no address).</summary>
        Public ReadOnly Property Address As CConstitAddress
            Get
                Dim rel As Object = Column("RELATION_ID")
                If rel Is Nothing OrElse CInt(rel) = 0 Then Return Nothing
                Dim r As New CRecord()
                r.Init(_sc)
                r.Load(CInt(rel))
                Return r.PreferredAddress
            End Get
        End Property

        Protected Overrides Function GetComputed(ByVal name As String) As Object
            If name = "#FULLADDRESS" Then
                Dim cc As New RELibB.CCommonCode()
                cc.Init(_sc)
                Return cc.BuildFullAddressNew(If(Column("ADDRESS_BLOCK"), ""), If(Column("CITY"), ""), If(Column("STATE"), ""), If(Column("POST_CODE"), ""), 0, If(Column("COUNTRY"), 0))
            End If
            Return MyBase.GetComputed(name)
        End Function
    End Class

    Public Class COrganization2
        Inherits CRelation

        Private Shared ReadOnly Map As New Host.FieldMap("EORGANIZATION2FIELDS",
            "ID=ORGANIZATION2_fld_ID;CONSTIT_ID=ORGANIZATION2_fld_CONSTIT_ID;RELATION_ID=ORGANIZATION2_fld_RELATION_ID;" &
            "NAME=ORGANIZATION2_fld_NAME,eorgNAME;IS_EMPLOYEE=ORGANIZATION2_fld_IS_EMPLOYEE;IS_PRIMARY=ORGANIZATION2_fld_IS_PRIMARY;" &
            "IS_CONTACT=ORGANIZATION2_fld_IS_CONTACT;IS_CONSTITUENT=ORGANIZATION2_fld_IS_CONSTITUENT;POSITION=ORGANIZATION2_fld_POSITION;" &
            "PROFESSION=ORGANIZATION2_fld_PROFESSION;BIZDIVISION=eorgBIZDIVISION;CITY=ORGANIZATION2_fld_CITY;STATE=ORGANIZATION2_fld_STATE;" &
            "POST_CODE=ORGANIZATION2_fld_POST_CODE;COUNTRY@5001=ORGANIZATION2_fld_COUNTRY;#FULLADDRESS=ORGANIZATION2_fld_FULL_ADDRESS")

        Public Sub New()
            MyBase.New(Map, "O")
        End Sub

        ''' <summary>Loads the record's primary business (the organization relation marked primary).</summary>
        Public Function LoadPrimaryBusiness(ByVal lRecordID As Object, Optional ByVal bReadOnly As Boolean = False) As Boolean
            Dim id As Object = Host.Scalar(_sc, "SELECT ID FROM CONSTIT_RELATIONSHIPS WHERE CONSTIT_ID = @p0 AND KIND = 'O' AND IS_PRIMARY <> 0", CInt(Val(lRecordID)))
            If id Is Nothing Then Return False
            Load(CInt(id))
            ReadOnlyMode = bReadOnly
            Return True
        End Function
    End Class

    Public Class COrganization2Class
        Inherits COrganization2
    End Class

    Public Class CIndividual2
        Inherits CRelation

        Private Shared ReadOnly Map As New Host.FieldMap("EINDIVIDUAL2Fields",
            "ID=INDIVIDUAL2_fld_ID;CONSTIT_ID=INDIVIDUAL2_fld_CONSTIT_ID;RELATION_ID=INDIVIDUAL2_fld_RELATION_ID;" &
            "FIRST_NAME=INDIVIDUAL2_fld_FIRST_NAME;MIDDLE_NAME=INDIVIDUAL2_fld_MIDDLE_NAME;LAST_NAME=INDIVIDUAL2_fld_LAST_NAME;" &
            "GENDER=INDIVIDUAL2_fld_GENDER;TITLE_1@5007=INDIVIDUAL2_fld_TITLE1;SUFFIX_1@5008=INDIVIDUAL2_fld_SUFFIX1;" &
            "IS_SPOUSE=INDIVIDUAL2_fld_IS_SPOUSE;IS_CONSTITUENT=INDIVIDUAL2_fld_IS_CONSTITUENT")

        Public Sub New()
            MyBase.New(Map, "I")
        End Sub

        ''' <summary>Loads the record's spouse relation; False when it has none.</summary>
        Public Function LoadSpouse(ByVal lRecordID As Object) As Boolean
            Dim id As Object = Host.Scalar(_sc, "SELECT ID FROM CONSTIT_RELATIONSHIPS WHERE CONSTIT_ID = @p0 AND KIND = 'I' AND IS_SPOUSE <> 0", CInt(Val(lRecordID)))
            If id Is Nothing Then Return False
            Load(CInt(id))
            Return True
        End Function
    End Class

    ''' <summary>A record's organization relations (all, or its primary business).</summary>
    Public Class COrganizations2
        Implements IEnumerable

        Private _items As New List(Of COrganization2)

        Public Sub Init(ByVal oSessionContext As Object, ByVal lRecordID As Object, Optional ByVal lFilter As TopViewFilter_Organization2 = TopViewFilter_Organization2.tvf_Org2_All, Optional ByVal vReserved As Object = Nothing, Optional ByVal bReadOnly As Boolean = False)
            Dim sql As String = "SELECT ID FROM CONSTIT_RELATIONSHIPS WHERE CONSTIT_ID = @p0 AND KIND = 'O'" & If(lFilter = TopViewFilter_Organization2.tvf_Org2_PrimaryBusiness, " AND IS_PRIMARY <> 0", "") & " ORDER BY ID"
            _items = New List(Of COrganization2)
            For Each r As DataRow In Host.Query(oSessionContext, sql, CInt(Val(lRecordID))).Rows
                Dim o As New COrganization2()
                o.Init(oSessionContext)
                o.Load(CInt(r(0)))
                o.ReadOnlyMode = bReadOnly
                _items.Add(o)
            Next
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return _items.Count
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _items.GetEnumerator()
        End Function

        Public Sub CloseDown()
            _items.Clear()
        End Sub
    End Class

    ''' <summary>An alias of a record (ALIASES: type, name).</summary>
    Public Class CAlias
        Inherits Host.CDataObject

        Private Shared ReadOnly Columns As New Dictionary(Of Integer, String) From {{ECONSTITUENTFields.ALIAS_fld_ALIAS_TYPE, "ALIAS_TYPE"}, {ECONSTITUENTFields.ALIAS_fld_KEY_NAME, "KEY_NAME"}}

        Public Sub New()
            MyBase.New("ALIASES", "ID", Columns)
        End Sub
    End Class

    Public Class CAliases
        Inherits Host.CChildCollection(Of CAlias)

        Friend Sub New(ByVal sc As Object, ByVal recordId As Integer)
            MyBase.New(sc, "SELECT ID FROM ALIASES WHERE CONSTIT_ID = @p0 ORDER BY ID", recordId)
        End Sub

        Protected Overrides Function LoadItem(ByVal id As Integer) As CAlias
            Dim a As New CAlias()
            a.Init(_sc)
            a.Load(id)
            Return a
        End Function

        Protected Overrides Function NewItem() As CAlias
            Dim a As New CAlias()
            a.Init(_sc)
            Return a
        End Function

        Friend Overloads Sub Save(ByVal recordId As Integer)
            For Each a As CAlias In Me
                a.SetColumn("CONSTIT_ID", recordId)
            Next
            MyBase.Save()
        End Sub
    End Class

    ''' <summary>A notepad of a record (CONSTITUENTNOTEPADS) or of an action (ACTIONNOTEPAD).</summary>
    Public Class CNotepad
        Inherits Host.CDataObject
        Implements IBBNotepad

        Private Property IBBNotepad_Fields(ByVal lField As Integer) As Object Implements IBBNotepad.Fields
            Get
                Return Fields(lField)
            End Get
            Set(ByVal value As Object)
                Fields(lField) = value
            End Set
        End Property

        Private Shared ReadOnly Map As New Host.FieldMap("ENotepadFields",
            "DESCRIPTION=bbnFLD_DESCRIPTION,bbnFLD_SHORT_DESCRIPTION,kFldNPDescription,eNotepadShortText;" &
            "NOTES=ENotepadFields_NOTES,bbnFLD_BODY,eNotepadLongText,kFldNPNote1;ACTUALNOTES=ENotepadFields_ACTUAL_NOTES,kFldNPNote2;" &
            "NOTEPADDATE=ENotepadFields_NOTEPAD_DATE,bbnFLD_DATE,eNotepadPostDate,kFldNPDate;" &
            "TYPE=ENotepadFields_NOTEPAD_TYPE,bbnFLD_TYPE,kFldNPType,eNotepadTableCode;TITLE=bbnFLD_TITLE;AUTHOR=bbnFLD_AUTHOR,kFldNPDBUser;" &
            "IMPORTID=bbnFLD_IMPORTID;BATCHNUMBER=kFldNPBatchNumber;TAG=kFldNPTag")

        Friend Sub New(ByVal table As String)
            MyBase.New(table, "NOTESID", AddressOf Map.ColumnOf)
        End Sub

        ''' <summary>The host gives a new notepad an import ID (its callers find a notepad to edit by it).</summary>
        Public Overrides Sub Save()
            MyBase.Save()
            Dim importId As Object = Column("IMPORTID")
            If importId Is Nothing OrElse IsDBNull(importId) OrElse CStr(importId) = "" Then
                SetColumn("IMPORTID", CStr(ID))
                MyBase.Save()
            End If
        End Sub

        Protected Overrides ReadOnly Property HasDates As Boolean
            Get
                Return True
            End Get
        End Property
    End Class

    Public Class CNotepads
        Inherits Host.CChildCollection(Of CNotepad)
        Implements IBBNotepadsAPI

        Private Function IBBNotepadsAPI_Add() As IBBNotepad Implements IBBNotepadsAPI.Add
            Return Add()
        End Function

        Private Function IBBNotepadsAPI_Count() As Integer Implements IBBNotepadsAPI.Count
            Return Count
        End Function

        Private Function IBBNotepadsAPI_Item(ByVal vIndex As Object) As IBBNotepad Implements IBBNotepadsAPI.Item
            Return Item(vIndex)
        End Function

        Private Sub IBBNotepadsAPI_Remove(ByVal vNotepadOrID As Object) Implements IBBNotepadsAPI.Remove
            Remove(vNotepadOrID)
        End Sub

        Private ReadOnly _table As String

        Friend Sub New(ByVal sc As Object, ByVal table As String, ByVal parentId As Integer)
            MyBase.New(sc, "SELECT NOTESID FROM " & table & " WHERE PARENTID = @p0 ORDER BY NOTESID", parentId)
            _table = table
        End Sub

        Protected Overrides Function LoadItem(ByVal id As Integer) As CNotepad
            Dim n As New CNotepad(_table)
            n.Init(_sc)
            n.Load(id)
            Return n
        End Function

        Protected Overrides Function NewItem() As CNotepad
            Dim n As New CNotepad(_table)
            n.Init(_sc)
            Return n
        End Function

        Friend Overloads Sub Save(ByVal recordId As Integer)
            For Each n As CNotepad In Me
                n.SetColumn("PARENTID", recordId)
            Next
            MyBase.Save()
        End Sub
    End Class

    ''' <summary>The record's phones: those of its preferred address.</summary>
    Public Class CConstitPhones
        Inherits CConstitAddressPhones

        Friend Sub New(ByVal sc As Object, ByVal constitAddressId As Integer)
            MyBase.New(sc, constitAddressId)
        End Sub
    End Class

End Namespace

Namespace ConstitData

    Public Enum TopViewFilter_Record
        tvf_record_All = 0
        tvf_record_CustomWhereClause = 1
    End Enum

    ''' <summary>The records a where clause of the caller's picks (RECORDS).</summary>
    Public Class CRecords
        Implements IEnumerable

        Private _items As New List(Of CRecord)

        Public Sub Init(ByVal oSessionContext As Object, Optional ByVal lFilter As TopViewFilter_Record = TopViewFilter_Record.tvf_record_All, Optional ByVal sWhereClause As String = "", Optional ByVal bReadOnly As Boolean = False)
            Dim sql As String = "SELECT ID FROM RECORDS" & If(lFilter = TopViewFilter_Record.tvf_record_CustomWhereClause AndAlso Len(sWhereClause) > 0, " WHERE " & sWhereClause, "") & " ORDER BY ID"
            _items = New List(Of CRecord)
            For Each r As DataRow In Host.Query(oSessionContext, sql).Rows
                Dim rec As New CRecord()
                rec.Init(oSessionContext)
                rec.Load(CInt(r(0)), bReadOnly)
                _items.Add(rec)
            Next
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return _items.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal Index As Integer) As CRecord
            Get
                Return _items(Index - 1)
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _items.GetEnumerator()
        End Function

        Public Sub CloseDown()
            _items.Clear()
        End Sub
    End Class

End Namespace

Namespace ConstitData

    ''' <summary>A constituent code of a record (CONSTITUENT_CODES: CODE, DATE_FROM, DATE_TO).</summary>
    Public Class CConstituentCode
        Inherits Host.CDataObject

        Private Shared ReadOnly Map As New Host.FieldMap("ECONSTITUENT_CODEFields", "CODE=CONSTITUENT_CODE_fld_CODE;DATE_FROM=CONSTITUENT_CODE_fld_DATE_FROM;DATE_TO=CONSTITUENT_CODE_fld_DATE_TO")

        Public Sub New()
            MyBase.New("CONSTITUENT_CODES", "ID", AddressOf Map.ColumnOf)
        End Sub
    End Class

    Public Class CConstituentCodes
        Inherits Host.CChildCollection(Of CConstituentCode)

        Friend Sub New(ByVal sc As Object, ByVal recordId As Integer)
            MyBase.New(sc, "SELECT ID FROM CONSTITUENT_CODES WHERE CONSTIT_ID = @p0 ORDER BY ID", recordId)
        End Sub

        Protected Overrides Function LoadItem(ByVal id As Integer) As CConstituentCode
            Dim c As New CConstituentCode()
            c.Init(_sc)
            c.Load(id)
            Return c
        End Function

        Protected Overrides Function NewItem() As CConstituentCode
            Dim c As New CConstituentCode()
            c.Init(_sc)
            Return c
        End Function

        Friend Overloads Sub Save(ByVal recordId As Integer)
            For Each c As CConstituentCode In Me
                c.SetColumn("CONSTIT_ID", recordId)
            Next
            MyBase.Save()
        End Sub
    End Class

    ''' <summary>The other records sharing an address (same ADDRESS row).</summary>
    Public Class CAddressLinks
        Private ReadOnly _address As CConstitAddress

        Friend Sub New(ByVal address As CConstitAddress)
            _address = address
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return _address.SharedCount()
            End Get
        End Property

        ''' <summary>Gives this record its own copy of the shared address.</summary>
        Public Sub BreakLink(Optional ByVal vLinkGroup As Object = Nothing)
            _address.Unshare()
        End Sub
    End Class

End Namespace
