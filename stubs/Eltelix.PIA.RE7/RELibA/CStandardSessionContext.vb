' Stand-in for the RE7 host's session context (RELibA7.CStandardSessionContext): registry root,
' current user, security, transactor, the SuperData objects by access key, global objects, version
' information and IBBCOMRoomate.CreateObjectInSameApartment, which makes the host objects by ProgID.
Imports System.Data.SqlClient
Imports System.Reflection
Imports System.Runtime.InteropServices
Imports Eltelix.PIA.RE7.SuperData7_2

Namespace RELibA

    Partial Public Class CStandardSessionContext
        Implements IBBSessionContext, IBBCOMRoomate, IBBSessionContext2

        Private ReadOnly _superData As Dictionary(Of String, CSuperData)
        Private ReadOnly _transactor As CTransactor
        Private ReadOnly _security As CSecurity
        Private ReadOnly _globals As CStandardCollection
        Private ReadOnly _lockInfo As Dictionary(Of String, CLockInfo)

        Public Sub New()
            _superData = New Dictionary(Of String, CSuperData)(StringComparer.OrdinalIgnoreCase)
            _transactor = New CTransactor(Me)
            _globals = New CStandardCollection()
            _lockInfo = New Dictionary(Of String, CLockInfo)(StringComparer.OrdinalIgnoreCase)
            _security = New CSecurity(Me)
        End Sub

        ''' <summary>A context on the same database, user and transaction that bypasses what the
        ''' flags (BBInterfaces.BYPASS_FLAG, combined) name.</summary>
        Friend Sub New(ByVal source As CStandardSessionContext, ByVal flags As Integer)
            _superData = source._superData
            _transactor = source._transactor
            _globals = source._globals
            _lockInfo = source._lockInfo
            _security = New CSecurity(Me)
            RegRoot = source.RegRoot
            CurrentUserID = source.CurrentUserID
            MsgBoxCaption = source.MsgBoxCaption
            ModuleNumber = source.ModuleNumber
            MainForm = source.MainForm
            InstalledCountry = source.InstalledCountry
            BypassFlags = flags
        End Sub

        Friend ReadOnly Property BypassFlags As Integer

        ''' <summary>True when the bypass flags hold one of these BYPASS_FLAG members.</summary>
        Friend Function Bypasses(ParamArray names() As String) As Boolean
            If BypassFlags = 0 Then Return False
            Dim t As Type = GetType(BYPASS_FLAG)
            Return names.Any(Function(n) [Enum].IsDefined(t, n) AndAlso (BypassFlags And Convert.ToInt32([Enum].Parse(t, n))) <> 0)
        End Function

        Public Property RegRoot As String Implements IBBSessionContext.RegRoot
        Public Property CurrentUserID As Integer Implements IBBSessionContext.CurrentUserID
        Public Property MsgBoxCaption As String = "RE7"
        ''' <summary>The database's country, read at start-up.</summary>
        Public Property InstalledCountry As String
        Public Property ModuleNumber As Integer
        ''' <summary>The host's main window (the example host's form).</summary>
        Public Property MainForm As Object

        Public ReadOnly Property Transactor As IBBTransactor Implements IBBSessionContext.Transactor
            Get
                Return _transactor
            End Get
        End Property

        Public ReadOnly Property Security As IBBSecurityAccess Implements IBBSessionContext.Security
            Get
                Return _security
            End Get
        End Property

        Public ReadOnly Property GlobalObjects As IBBStandardCollection Implements IBBSessionContext.GlobalObjects
            Get
                Return _globals
            End Get
        End Property

        ''' <summary>The SuperData registered under this access key; Nothing for a key the session doesn't hold.</summary>
        Default Public ReadOnly Property SuperData(ByVal sLicKey As String) As Object Implements IBBSessionContext.SuperData
            Get
                Dim sd As CSuperData = Nothing
                If sLicKey IsNot Nothing AndAlso _superData.TryGetValue(sLicKey, sd) Then Return sd
                Return Nothing
            End Get
        End Property

        ''' <summary>The key the session's (first) SuperData was registered under.</summary>
        Friend ReadOnly Property SuperDataKey As String
            Get
                Return _superData.Keys.FirstOrDefault()
            End Get
        End Property

        Public Sub SetSuperData(ByVal sLicKey As String, ByVal oSuperData As Object)
            Dim sd As CSuperData = DirectCast(oSuperData, CSuperData)
            sd.Session = Me
            _superData(sLicKey) = sd
        End Sub

        Public ReadOnly Property LockInfo(ByVal sLicKey As String) As CLockInfo
            Get
                If Not _lockInfo.ContainsKey(sLicKey) Then _lockInfo(sLicKey) = New CLockInfo()
                Return _lockInfo(sLicKey)
            End Get
        End Property

        Public ReadOnly Property SessionEnvironment(ByVal lEnvironmentOption As EBBEnvironmentOptions) As Object Implements IBBSessionContext2.SessionEnvironment
            Get
                ' This installation: not hosted, no fuzzy matching, SEPA, NXT or consent options.
                Return False
            End Get
        End Property

        ''' <summary>The host's version numbers: this host is release 7.96, which it reports as 796
        ''' for every version item (the callers compare them with 782 and 794).</summary>
        Public ReadOnly Property VersionInfo(ByVal lInfo As Integer) As Integer
            Get
                Return 796
            End Get
        End Property

        ''' <summary>The first SuperData's connection: the RE7 database of this session (the query
        ''' engine reads it by reflection).</summary>
        Public ReadOnly Property Connection As SqlConnection
            Get
                If _superData.Count = 0 Then Throw New InvalidOperationException("The session has no SuperData.")
                Return _superData.Values.First().Connection
            End Get
        End Property

        ''' <summary>The transaction the Transactor has open, Nothing when none.</summary>
        Public ReadOnly Property CurrentTransaction As SqlTransaction
            Get
                Return _transactor.Transaction
            End Get
        End Property

        ''' <summary>Makes a host object by ProgID ("RELibB7.CCommonCode"): the class whose ProgId
        ''' attribute fits, else the class Eltelix.PIA.RE7.&lt;library without 7&gt;.&lt;class&gt;, or the
        ''' managed class a [CoClass] interface of that name names.</summary>
        Public Function CreateObjectInSameApartment(ByVal progid As String) As Object Implements IBBCOMRoomate.CreateObjectInSameApartment
            Dim t As Type = FindProgIdType(progid)
            If t Is Nothing Then Throw New COMException("Class not registered: " & progid, &H80040154)
            Return Activator.CreateInstance(t)
        End Function

        Friend Shared Function FindProgIdType(ByVal progid As String) As Type
            Dim t As Type = SearchProgIdType(progid)
            If t IsNot Nothing Then Return t
            ' The library's assembly may not be loaded yet (016's query engine: Eltelix.PIA.RE7.REQUEX).
            Dim libName As String = "Eltelix.PIA.RE7." & progid.Split("."c)(0).TrimEnd("0"c, "1"c, "2"c, "3"c, "4"c, "5"c, "6"c, "7"c, "8"c, "9"c)
            Try
                Assembly.Load(libName)
            Catch ex As IO.IOException
                ' The ProgID's spelling (REQuEx7) and the file's (REQUEX) differ in case.
                Try
                    Assembly.Load(libName.ToUpperInvariant().Replace("ELTELIX.PIA.RE7.", "Eltelix.PIA.RE7."))
                Catch ex2 As IO.IOException
                    Return Nothing
                End Try
            End Try
            Return SearchProgIdType(progid)
        End Function

        Private Shared Function SearchProgIdType(ByVal progid As String) As Type
            Dim parts() As String = progid.Split("."c)
            If parts.Length <> 2 Then Return Nothing
            Dim libName As String = parts(0).TrimEnd("0"c, "1"c, "2"c, "3"c, "4"c, "5"c, "6"c, "7"c, "8"c, "9"c)
            Dim fullName As String = "Eltelix.PIA.RE7." & libName & "." & parts(1)
            Dim found As Type = Nothing
            For Each a As Assembly In AppDomain.CurrentDomain.GetAssemblies()
                If a.IsDynamic Then Continue For
                Dim types() As Type
                Try
                    types = a.GetTypes()
                Catch ex As ReflectionTypeLoadException
                    types = ex.Types.Where(Function(x) x IsNot Nothing).ToArray()
                End Try
                For Each t As Type In types
                    Dim pid As ProgIdAttribute = t.GetCustomAttributes(GetType(ProgIdAttribute), False).OfType(Of ProgIdAttribute)().FirstOrDefault()
                    If pid IsNot Nothing AndAlso String.Equals(pid.Value, progid, StringComparison.OrdinalIgnoreCase) Then Return t
                    If found Is Nothing AndAlso String.Equals(t.FullName, fullName, StringComparison.OrdinalIgnoreCase) Then
                        If t.IsInterface Then
                            Dim cc As CoClassAttribute = t.GetCustomAttributes(GetType(CoClassAttribute), False).OfType(Of CoClassAttribute)().FirstOrDefault()
                            If cc IsNot Nothing AndAlso Not cc.CoClass.IsImport Then found = cc.CoClass
                        ElseIf t.IsClass AndAlso Not t.IsAbstract AndAlso Not t.IsImport Then
                            found = t
                        End If
                    End If
                Next
            Next
            Return found
        End Function

        Public Sub CloseDown()
            For Each sd As CSuperData In _superData.Values.Distinct().ToList()
                sd.CloseDown()
            Next
            _superData.Clear()
        End Sub

    End Class

    ''' <summary>Lock information the session keeps per access key.</summary>
    Public Class CLockInfo
        Public Property LockConnectionsID As Integer
    End Class

    ''' <summary>The session's transactor: nested BeginTrans/Commit over one SQL transaction.</summary>
    Partial Friend Class CTransactor
        Implements IBBTransactor

        Private ReadOnly _session As CStandardSessionContext
        Friend Transaction As SqlTransaction
        Public ReadOnly Property TranCount As Integer

        Friend Sub New(ByVal session As CStandardSessionContext)
            _session = session
        End Sub

        Public Sub BeginTrans(Optional ByVal sDescription As String = Nothing) Implements IBBTransactor.BeginTrans
            If _TranCount = 0 Then Transaction = _session.Connection.BeginTransaction()
            _TranCount += 1
        End Sub

        Public Sub Commit() Implements IBBTransactor.Commit
            If _TranCount = 0 Then Throw New InvalidOperationException("No transaction is open.")
            _TranCount -= 1
            If _TranCount = 0 Then
                Transaction.Commit()
                Transaction = Nothing
            End If
        End Sub

        Public Sub Rollback() Implements IBBTransactor.Rollback
            If _TranCount = 0 Then Return
            _TranCount = 0
            Transaction.Rollback()
            Transaction = Nothing
        End Sub
    End Class

    ''' <summary>The session's global objects, by key.</summary>
    Partial Friend Class CStandardCollection
        Implements IBBStandardCollection

        Private ReadOnly _items As New List(Of KeyValuePair(Of String, Object))

        Public Sub Add(ByRef Item As Object, ByVal Key As String) Implements IBBStandardCollection.Add
            _items.Add(New KeyValuePair(Of String, Object)(Key, Item))
        End Sub

        ''' <summary>By 1-based position or by key.</summary>
        Public Property Item(ByVal Index As Object) As Object Implements IBBStandardCollection.Item
            Get
                If TypeOf Index Is String Then Return _items.First(Function(p) String.Equals(p.Key, CStr(Index), StringComparison.OrdinalIgnoreCase)).Value
                Return _items(CInt(Index) - 1).Value
            End Get
            Set(ByVal value As Object)
                If TypeOf Index Is String Then
                    Dim i As Integer = _items.FindIndex(Function(p) String.Equals(p.Key, CStr(Index), StringComparison.OrdinalIgnoreCase))
                    _items(i) = New KeyValuePair(Of String, Object)(CStr(Index), value)
                Else
                    _items(CInt(Index) - 1) = New KeyValuePair(Of String, Object)(_items(CInt(Index) - 1).Key, value)
                End If
            End Set
        End Property

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _items.Select(Function(p) p.Value).GetEnumerator()
        End Function
    End Class

End Namespace
