Imports Eltelix.Mobile.Adapter.Common
Imports Eltelix.PIA.RE7.BBInterfaces
Imports Eltelix.PIA.RE7.REQUEX
Imports Eltelix.PIA.RE7.RELibB
Imports Eltelix.PIA.RE7.BBREAPI
Imports Eltelix.Mobile.DTO

Friend NotInheritable Class QueryObjects
    Implements IDisposable

    ''' <summary>
    ''' Shared across all instances with a count of one: the constructor takes it and only Dispose
    ''' gives it back. So at most one instance is live between construction and disposal, and an
    ''' instance that is never disposed blocks every later constructor.
    ''' </summary>
    Private Shared _semaphore As New Threading.Semaphore(1, 1)

    ''' <summary>
    ''' Sentinel values that the Replace*PlaceHolder helpers below swap out of generated SQL text.
    ''' The numeric ones are matched by their ToString form, for example "-345897345".
    ''' </summary>
    Friend Const QueryNumberPlaceHolder1 As Integer = -345897345
    Friend Const QueryNumberPlaceHolder2 As Integer = -957395663
    Friend Const QueryStringPlaceHolder1 As String = "#QUERYPLACEHOLDER1#"
    Friend Const QueryStringPlaceHolder2 As String = "#QUERYPLACEHOLDER2#"

    Private _startTime As DateTime = DateTime.Now

    Private _context As REContext
    Private _queryServer As CQueryServer
    Private _queryHeader As CQueryHeader
    Private _sqlStmt As CSqlStmt
    Private _codeTableServer As CCodeTablesServer

    Private _hasFeatureAccessRestrictions As Boolean

    Private _CheckUserCanViewConstituent As Boolean = True
    Private _disposedValue As Boolean = False        ' To detect redundant calls

#Region " Properties "

    Friend ReadOnly Property QueryServer() As CQueryServer
        Get
            Return _queryServer
        End Get
    End Property

    Friend ReadOnly Property QueryHeader() As CQueryHeader
        Get
            Return _queryHeader
        End Get
    End Property

    Friend ReadOnly Property SqlStmt() As CSqlStmt
        Get
            Return _sqlStmt
        End Get
    End Property

    ''' <summary>
    ''' Created and initialised on first use only, so Dispose closes it only when GetConstitNameSql
    ''' has needed it.
    ''' </summary>
    Private ReadOnly Property CodeTableServer() As CCodeTablesServer
        Get
            If _codeTableServer Is Nothing Then
                _codeTableServer = New CCodeTablesServer
                _codeTableServer.Init(_context.SessionContext)
            End If
            Return _codeTableServer
        End Get
    End Property

    ''' <summary>
    ''' Defaults to True. When it is True and the user has feature access restrictions, GetSql adds
    ''' an extra filter field to table queries before building the SQL.
    ''' </summary>
    Friend Property CheckUserCanViewConstituent() As Boolean
        Get
            Return _CheckUserCanViewConstituent
        End Get
        Set(ByVal Value As Boolean)
            _CheckUserCanViewConstituent = Value
        End Set
    End Property

#End Region

#Region " Constructor "

    Friend Sub New(ByVal context As REContext, ByVal queryType As bbQueryTypes)
        MyBase.New()

        ' Semaphore to remove thread reentrancy issues inside QueryServer and SqlStmt
        _semaphore.WaitOne()
        ' If any setup step throws, the semaphore is released before rethrowing, because the
        ' caller never receives the instance and so cannot Dispose it.
        Try

            ' Record start time
            _startTime = DateTime.Now

            _hasFeatureAccessRestrictions = context.Security.HasFeatureAccessRestrictions

            _queryServer = New CQueryServer
            _queryServer.Init(context.SessionContext)
            _queryServer.ComingFromQueue = True

            ' The header starts as an unsaved search query with ID 0 and the requested type.
            ' LoadById may later set its ID or SelectFromQueryID.
            _queryHeader = CType(_queryServer.QueryHeader, CQueryHeader)
            _queryHeader.QueryID = 0
            _queryHeader.QueryType = queryType
            _queryHeader.QueryFormat = EQFormats.eQFSearch

            With _queryHeader
                .FromQueue = True
                .DeceasedConstituents = True
                .InactiveConstituents = True
                .NovalidAddr = True
            End With

            _sqlStmt = New CSqlStmt
            _sqlStmt.Init(context.SessionContext)

            _context = context
        Catch
            _semaphore.Release()
            Throw
        End Try

    End Sub

#End Region

    ''' <summary>
    ''' Looks up the stored query's type, format and name first. A search query loads both header
    ''' and statement from the database, and a select query is only referenced through
    ''' SelectFromQueryID on both objects. Any other format raises ExpectedException, and an id the
    ''' lookup rejects raises RecordNotFoundException.
    ''' </summary>
    Friend Sub LoadById(ByVal queryId As Integer)

        Dim queryType As bbQueryTypes
        Dim queryFormat As Integer
        Dim queryName As String = String.Empty

        If _queryServer.GetQueryTypeFormatandName(queryId, queryType, queryFormat, queryName) Then

            If queryFormat = EQFormats.eQFSearch Then

                _queryHeader.QueryID = queryId
#If REAPI_VERSION_MAJOR >= 16 Then
                If Not _queryHeader.LoadFromDB(True) Then
#Else
                If Not _queryHeader.LoadFromDB(True, False) Then
#End If
                    Throw New RecordNotFoundException
                Else
                    _sqlStmt.LoadFromDB(queryId)
                End If

            ElseIf queryFormat = EQFormats.eQFSelect Then

                _queryHeader.SelectFromQueryID = queryId
                _sqlStmt.SelectFromQID = queryId

            Else
                Throw New ExpectedException("Unsupported query format.")
            End If
        Else
            Throw New RecordNotFoundException
        End If


    End Sub

    ''' <summary>
    ''' Builds the final SQL text from the current statement and header through the query server.
    ''' Any filter added below is added to _sqlStmt itself before the build.
    ''' </summary>
    Friend Function GetSql() As String

        Dim sql As String = String.Empty

        If _queryHeader.QueryType = bbQueryTypes.eTblQueries Then

            If CheckUserCanViewConstituent AndAlso _hasFeatureAccessRestrictions Then
                _sqlStmt.FilterFields.add(2397, bbSQLOperators.eOpNotIn, , , True, New Object() {-1})

            End If

        End If

        _queryServer.BuildUserQuerySQL(_sqlStmt, _queryHeader, sql, False)

        Return sql

    End Function

    ''' <summary>
    ''' Returns the text of a scalar subquery rather than a result, with constitId placed as given
    ''' into the WHERE clause. The name format ID is 1 unless the user's name sort-order preference
    ''' is set, in which case the code table maps it to an item ID.
    ''' </summary>
    Friend Function GetConstitNameSql(ByVal constitId As String) As String

        Dim ConstitNameSortOrder As Integer = 1
        Dim ConstitNameSortOrderPreference As Object = QueryServer.GetPreference(UserPreferences.ConstitNameSortOrderPref)

        If ConstitNameSortOrderPreference IsNot Nothing Then
            ConstitNameSortOrder = CodeTableServer.StaticGetItemID(EStaticTableNumbers.eNameFormat, ConstitNameSortOrderPreference.ToString)
        End If

        Return String.Format("(select dbo.Query_ConstitName({0},QUERYNAMESQL.LAST_NAME,QUERYNAMESQL.FIRST_NAME,QUERYNAMESQL.MIDDLE_NAME,QUERYNAMESQL.ORG_NAME,QUERYNAMESQL.KEY_INDICATOR,QUERYNAMESQL.CONSTITUENT_ID) " & _
            " from RECORDS as QUERYNAMESQL where QUERYNAMESQL.ID = {1})", ConstitNameSortOrder, constitId)

    End Function

    Friend Shared Function ReplaceIntegerPlaceHolder(ByVal sql As String, ByVal replacementText As String) As String
        Return ReplaceIntegerPlaceHolders(sql, replacementText, String.Empty)
    End Function

    ''' <summary>
    ''' The second placeholder is replaced only when replacementText2 is non-empty.
    ''' ReplaceIntegerPlaceHolder passes String.Empty, so QueryNumberPlaceHolder2 stays in the text.
    ''' </summary>
    Friend Shared Function ReplaceIntegerPlaceHolders(ByVal sql As String, ByVal replacementText1 As String, ByVal replacementText2 As String) As String

        Dim newSql As String = sql.Replace(QueryNumberPlaceHolder1.ToString, replacementText1)

        If Not String.IsNullOrEmpty(replacementText2) Then
            newSql = newSql.Replace(QueryNumberPlaceHolder2.ToString, replacementText2)
        End If

        Return newSql

    End Function

    Friend Shared Function ReplaceStringPlaceHolder(ByVal sql As String, ByVal replacementText As String) As String
        Return ReplaceStringPlaceHolders(sql, replacementText, String.Empty, True)
    End Function

    Friend Shared Function ReplaceStringPlaceHolder(ByVal sql As String, ByVal replacementText As String, ByVal beginsWithOp As Boolean) As String
        Return ReplaceStringPlaceHolders(sql, replacementText, String.Empty, beginsWithOp)
    End Function

    ''' <summary>
    ''' The placeholder is matched with its surrounding single quotes, plus a trailing % when
    ''' beginsWithOp is True, so the whole quoted literal is replaced. For example, with
    ''' beginsWithOp True, '#QUERYPLACEHOLDER1#%' becomes replacementText1, while
    ''' '#QUERYPLACEHOLDER1#' without the % is left unchanged.
    ''' </summary>
    Friend Shared Function ReplaceStringPlaceHolders(ByVal sql As String, ByVal replacementText1 As String, ByVal replacementText2 As String, ByVal beginsWithOp As Boolean) As String

        Dim wildCard As String = IIf(beginsWithOp, "%", String.Empty).ToString
        Dim newSql As String = sql.Replace("'" & QueryStringPlaceHolder1 & wildCard & "'", replacementText1)

        If Not String.IsNullOrEmpty(replacementText2) Then
            newSql = newSql.Replace("'" & QueryStringPlaceHolder2 & wildCard & "'", replacementText2)
        End If

        Return newSql

    End Function

    Private Sub ReleaseComObject(ByVal obj As Object)
        If obj IsNot Nothing Then
            Runtime.InteropServices.Marshal.ReleaseComObject(obj)
        End If
    End Sub

    ''' <summary>
    ''' Only clearing _context depends on disposing; the COM objects are closed and released in
    ''' either case. Setting _disposedValue makes repeat calls do nothing, so one instance never
    ''' releases the semaphore twice.
    ''' </summary>
    Protected Sub Dispose(ByVal disposing As Boolean)
        If Not _disposedValue Then
            If disposing Then
                _context = Nothing
            End If

            ' Each server is closed down before its COM reference is released.
            If _queryServer IsNot Nothing Then
                _queryServer.CloseDown()
                ReleaseComObject(_queryServer)
            End If
            If _sqlStmt IsNot Nothing Then
                _sqlStmt.CloseDown()
                ReleaseComObject(_sqlStmt)
            End If

            If _codeTableServer IsNot Nothing Then
                _codeTableServer.CloseDown()
                ReleaseComObject(_codeTableServer)
            End If

            ReleaseComObject(_queryHeader)

            'ending.  release to let another thread in.
            _semaphore.Release()

        End If
        _disposedValue = True
    End Sub

    ' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean) above.
#Region " IDisposable Support "
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean) above.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region

End Class
