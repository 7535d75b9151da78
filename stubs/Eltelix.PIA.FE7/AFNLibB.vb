' Stands in for the FE7 host's AFNLibB (code tables server, lock manager, common code, general information,
' attribute types), BBAFNAPI7 (table entries) and AFNAPI (database text streams) objects.
Imports Eltelix.PIA.FE7.AFNInterfaces

Namespace FE7.AFNLibB

    <ComImport, Guid("6A1D0001-5E7A-4C1B-9E01-00000000F720"), CoClass(GetType(CCodeTablesServerClass))>
    Public Interface CCodeTablesServer
        Sub Init(ByRef sessionContext As IBBSessionContext)
        Function StaticGetItemDataArray(ByVal tableNumber As EStaticTableNumbers) As Object
        Function StaticTableTranslation(ByVal tableNumber As EStaticTableNumbers, ByVal itemId As Integer) As String
        Function GetTableEntryLastSequenceNumber(ByVal tableNumber As ECodeTableNumbers) As Integer
        Sub CloseDown()
    End Interface

    ''' <summary>Code tables live in dbo.CODETABLES/TABLEENTRIES; static tables in dbo.STATICTABLEENTRIES.</summary>
    <ProgId("afnlibb7.ccodetablesserver")>
    Public Class CCodeTablesServerClass
        Implements CCodeTablesServer
        Private _sc As Object

        Public Sub Init(ByRef sessionContext As IBBSessionContext) Implements CCodeTablesServer.Init
            _sc = sessionContext
        End Sub

        Public Function StaticGetItemDataArray(ByVal tableNumber As EStaticTableNumbers) As Object Implements CCodeTablesServer.StaticGetItemDataArray
            Dim ids = Db.Rows(_sc, "select ITEMID from dbo.STATICTABLEENTRIES where TABLENUMBER = @p0 order by SEQUENCE, ITEMID", CInt(tableNumber)).
                Select(Function(r) Convert.ToInt32(r("ITEMID"))).ToArray()
            If ids.Length = 0 Then Throw New COMException("StaticItemDataArray has no array defined for Static Table " & CInt(tableNumber))
            Return ids
        End Function

        Public Function StaticTableTranslation(ByVal tableNumber As EStaticTableNumbers, ByVal itemId As Integer) As String Implements CCodeTablesServer.StaticTableTranslation
            Return CStr(If(Db.Scalar(_sc, "select DESCRIPTION from dbo.STATICTABLEENTRIES where TABLENUMBER = @p0 and ITEMID = @p1", CInt(tableNumber), itemId), ""))
        End Function

        Public Function GetTableEntryLastSequenceNumber(ByVal tableNumber As ECodeTableNumbers) As Integer Implements CCodeTablesServer.GetTableEntryLastSequenceNumber
            Return Convert.ToInt32(If(Db.Scalar(_sc, "select max(TABLESEQUENCE) from dbo.TABLEENTRIES where CODETABLESID = @p0", CInt(tableNumber)), 0))
        End Function

        Public Sub CloseDown() Implements CCodeTablesServer.CloseDown
            _sc = Nothing
        End Sub
    End Class

    <ComImport, Guid("6A1D0001-5E7A-4C1B-9E01-00000000F721"), CoClass(GetType(CLockManagerClass))>
    Public Interface CLockManager
        Sub Init(ByRef sessionContext As IBBSessionContext)
        Sub AddAppToLockList()
    End Interface

    ''' <summary>Adds the session's application to dbo.LOCKCONNECTIONS and records the lock in the session.</summary>
    Public Class CLockManagerClass
        Implements CLockManager
        Private _sc As AFNLibA.cSimpleSessionContextClass

        Public Sub Init(ByRef sessionContext As IBBSessionContext) Implements CLockManager.Init
            _sc = DirectCast(sessionContext, AFNLibA.cSimpleSessionContextClass)
        End Sub

        Public Sub AddAppToLockList() Implements CLockManager.AddAppToLockList
            _sc.LockConnectionsID = CInt(Db.Scalar(_sc, "insert into dbo.LOCKCONNECTIONS (CONNECTIONID, USER_ID, MODULENUM, MACHINENAME, DESCRIPTION, SYSTEMID, CONNECTTIME) " &
                "values (@@SPID, @p0, @p1, @p2, @p3, 0, getdate()); select scope_identity()", _sc.CurrentUserID, CInt(_sc.ModuleNumber), Environment.MachineName, _sc.MsgBoxCaption))
        End Sub
    End Class

    Public Class CCommonCode
        Private _sc As IBBSessionContext
        Public Sub Init(ByVal sessionContext As IBBSessionContext)
            _sc = sessionContext
        End Sub
    End Class

    Public Enum EGENERALINFO7Fields
        aftnFullName = 1
        aftnOptUsers = 2
        aftcSerialNumber = 3
    End Enum

    ''' <summary>The organisation's general information (dbo.GENERAL_INFORMATION, one row).</summary>
    Public Class CGeneralinfo
        Inherits EEDataObject

        Public Sub New()
            MyBase.New("GENERAL_INFORMATION")
            Map(0, "GENERAL_INFORMATIONID", isKey:=True)
            Map(EGENERALINFO7Fields.aftnFullName, "FULLNAME")
            Map(EGENERALINFO7Fields.aftnOptUsers, "NUMUSERSALLOWED")
            Map(EGENERALINFO7Fields.aftcSerialNumber, "SERIALNUMBER")
        End Sub

        Public Sub Init(ByVal sessionContext As IBBSessionContext)
            Sc = sessionContext
        End Sub

        Protected Overrides Function LoadSql() As String
            Return "select top 1 * from dbo.GENERAL_INFORMATION where @p0 = 0"
        End Function

        Public Sub Load()
            DoLoad(0)
        End Sub

        Public ReadOnly Property Fields(ByVal field As EGENERALINFO7Fields) As Object
            Get
                Return GetField(field)
            End Get
        End Property
    End Class

    Public Enum bbGlobalAttributeTypes
        bbcatAll = 0
    End Enum

    Public Enum EAttributeTypeFields
        bbatfAttributeTypesID = 0
        bbatfName = 1
        bbatfDataType = 2
    End Enum

    Public Enum EST_AttribDataType
        bbdabool = 6
    End Enum

    <ComImport, Guid("6A1D0001-5E7A-4C1B-9E01-00000000F722")>
    Public Interface CAttributeType
        Property Fields(ByVal field As EAttributeTypeFields) As Object
    End Interface

    ''' <summary>An attribute type (dbo.ATTRIBUTETYPES).</summary>
    Public Class CAttributeTypeClass
        Inherits EEDataObject
        Implements CAttributeType

        Public Sub New()
            MyBase.New("ATTRIBUTETYPES")
            Map(EAttributeTypeFields.bbatfAttributeTypesID, "ATTRIBUTETYPESID", isKey:=True)
            Map(EAttributeTypeFields.bbatfName, "NAME")
            Map(EAttributeTypeFields.bbatfDataType, "DATATYPE")
        End Sub

        Public Property Fields(ByVal field As EAttributeTypeFields) As Object Implements CAttributeType.Fields
            Get
                Return GetField(field)
            End Get
            Set(ByVal value As Object)
                SetField(field, If(TypeOf value Is [Enum], CInt(value), value))
            End Set
        End Property

        Friend Sub SaveRecord()
            DoSave()
        End Sub
    End Class

    <ComImport, Guid("6A1D0001-5E7A-4C1B-9E01-00000000F723"), CoClass(GetType(CAttributeTypesClass))>
    Public Interface CAttributeTypes
        Sub Init(ByVal sessionContext As IBBSessionContext, ByVal group As bbGlobalAttributeTypes)
        Function Add() As CAttributeType
        Sub Save()
        Sub CloseDown()
    End Interface

    Public Class CAttributeTypesClass
        Implements CAttributeTypes
        Private _sc As Object
        Private ReadOnly _added As New List(Of CAttributeTypeClass)

        Public Sub Init(ByVal sessionContext As IBBSessionContext, ByVal group As bbGlobalAttributeTypes) Implements CAttributeTypes.Init
            _sc = sessionContext
        End Sub

        Public Function Add() As CAttributeType Implements CAttributeTypes.Add
            Dim t As New CAttributeTypeClass With {.Sc = _sc}
            _added.Add(t)
            Return t
        End Function

        Public Sub Save() Implements CAttributeTypes.Save
            For Each t In _added
                t.SaveRecord()
            Next
            _added.Clear()
        End Sub

        Public Sub CloseDown() Implements CAttributeTypes.CloseDown
            _sc = Nothing
        End Sub
    End Class

    <ComImport, Guid("6A1D0001-5E7A-4C1B-9E01-00000000F724"), CoClass(GetType(CAttributeTypeServerClass))>
    Public Interface CAttributeTypeServer
        Sub Init(ByVal sessionContext As IBBSessionContext, ByVal group As bbGlobalAttributeTypes)
        Function AttributeTypeIsUnique(ByVal name As String) As Boolean
        Sub CloseDown()
    End Interface

    Public Class CAttributeTypeServerClass
        Implements CAttributeTypeServer
        Private _sc As Object

        Public Sub Init(ByVal sessionContext As IBBSessionContext, ByVal group As bbGlobalAttributeTypes) Implements CAttributeTypeServer.Init
            _sc = sessionContext
        End Sub

        Public Function AttributeTypeIsUnique(ByVal name As String) As Boolean Implements CAttributeTypeServer.AttributeTypeIsUnique
            Return Convert.ToInt32(Db.Scalar(_sc, "select count(*) from dbo.ATTRIBUTETYPES where NAME = @p0", name)) = 0
        End Function

        Public Sub CloseDown() Implements CAttributeTypeServer.CloseDown
            _sc = Nothing
        End Sub
    End Class

End Namespace

Namespace FE7.BBAFNAPI7

    <ComImport, Guid("6A1D0001-5E7A-4C1B-9E01-00000000F730")>
    Public Interface IBBSessionContext
        Inherits AFNInterfaces.IBBSessionContext
    End Interface

    Public Enum ECodeTableNumbers
        ectnNone = 0
    End Enum

    Public Enum EStaticTableNumbers
        estnNone = 0
    End Enum

    Public Enum ETableEntryFields
        etefTableEntriesID = 0
        etefCodeTablesID = 1
        etefDescription = 2
        etefTableSequence = 3
    End Enum

    <ComImport, Guid("6A1D0001-5E7A-4C1B-9E01-00000000F731")>
    Public Interface CTableEntry
        Inherits IBBDataObject
        Sub Init(ByRef sessionContext As IBBSessionContext, Optional ByVal forUpdate As Boolean = False)
        Property Fields(ByVal field As ETableEntryFields) As Object
        Sub Load(ByVal id As Integer)
        Sub Save()
        Sub Delete()
    End Interface

    ''' <summary>A code table entry (dbo.TABLEENTRIES).</summary>
    Public Class CTableEntryClass
        Inherits EEDataObject
        Implements CTableEntry

        Public Sub New()
            MyBase.New("TABLEENTRIES")
            Map(ETableEntryFields.etefTableEntriesID, "TABLEENTRIESID", isKey:=True)
            Map(ETableEntryFields.etefCodeTablesID, "CODETABLESID")
            Map(ETableEntryFields.etefDescription, "DESCRIPTION")
            Map(ETableEntryFields.etefTableSequence, "TABLESEQUENCE")
        End Sub

        Public Sub Init(ByRef sessionContext As IBBSessionContext, Optional ByVal forUpdate As Boolean = False) Implements CTableEntry.Init
            Sc = sessionContext
        End Sub

        Public Property Fields(ByVal field As ETableEntryFields) As Object Implements CTableEntry.Fields
            Get
                Return GetField(field)
            End Get
            Set(ByVal value As Object)
                SetField(field, value)
            End Set
        End Property

        Protected Overrides Sub OnInsert(ByVal values As Dictionary(Of String, Object))
            values("ACTIVE") = -1
        End Sub

        Public Sub Load(ByVal id As Integer) Implements CTableEntry.Load
            DoLoad(id)
        End Sub

        Public Sub Save() Implements CTableEntry.Save
            DoSave()
        End Sub

        Public Sub Delete() Implements CTableEntry.Delete
            DoDelete()
        End Sub
    End Class

End Namespace

Namespace FE7.AFNAPI

    ''' <summary>Named text streams kept in dbo.TxtStream / dbo.TxtBlock.</summary>
    <ProgId("afnapi7.cdbtextstreams")>
    Public Class CDBTextStreams
        Private _sc As Object

        Public Sub Init(ByVal sessionContext As IBBSessionContext)
            _sc = sessionContext
        End Sub

        Public Function OpenStream(ByVal name As String) As CDBTextStream
            Dim id = Db.Scalar(_sc, "select TxtStreamID from dbo.TxtStream where Name = @p0", name)
            If id Is Nothing Then id = Db.Scalar(_sc, "insert into dbo.TxtStream (Name) values (@p0); select scope_identity()", name)
            Return New CDBTextStream(_sc, Convert.ToInt32(id))
        End Function

        Public Sub CloseDown()
            _sc = Nothing
        End Sub
    End Class

    Public Class CDBTextStream
        Private _sc As Object
        Private ReadOnly _id As Integer

        Friend Sub New(ByVal sc As Object, ByVal id As Integer)
            _sc = sc
            _id = id
        End Sub

        Public Function ReadAll() As String
            Return String.Concat(Db.Rows(_sc, "select Txt from dbo.TxtBlock where TxtStreamID = @p0 order by TxtBlockID", _id).Select(Function(r) CStr(r("Txt"))))
        End Function

        Public Sub Clear()
            Db.Exec(_sc, "delete from dbo.TxtBlock where TxtStreamID = @p0", _id)
        End Sub

        Public Sub WriteText(ByVal text As String)
            Db.Exec(_sc, "insert into dbo.TxtBlock (TxtStreamID, Txt) values (@p0, @p1)", _id, text)
        End Sub

        Public Sub CloseDown()
            _sc = Nothing
        End Sub
    End Class

End Namespace
