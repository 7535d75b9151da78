Imports System.Threading
Imports Eltelix.PIA.RE7.BBInterfaces
Imports Eltelix.PIA.RE7.REQUEX
Imports Eltelix.WebServices.Adapter.Common

''' <summary>
''' A wrapper around PIA's QueryServer to provide easy access to the functionality on which we rely.
''' </summary>
Public NotInheritable Class QueryObjects
	Implements IDisposable

	''' <summary>
	''' Numeric placeholders are matched as their decimal text, minus sign included, so
	''' QueryNumberPlaceHolder1 matches "-345897345" in the built SQL.
	''' </summary>
	Public Const QueryNumberPlaceHolder1 As Integer = -345897345
	Public Const QueryNumberPlaceHolder2 As Integer = -957395663
	Public Const QueryNumberPlaceHolder3 As Integer = -728964785
	''' <summary>
	''' String placeholders are matched only as quoted literals, and the quotes are replaced
	''' along with the text. The replacement methods handle placeholders 1 to 3.
	''' </summary>
	Public Const QueryStringPlaceHolder1 As String = "#QUERYPLACEHOLDER1#"
	Public Const QueryStringPlaceHolder2 As String = "#QUERYPLACEHOLDER2#"
	Public Const QueryStringPlaceHolder3 As String = "#QUERYPLACEHOLDER3#"
	Public Const QueryStringPlaceHolder4 As String = "#QUERYPLACEHOLDER4#"
	Public Const QueryStringPlaceHolder5 As String = "#QUERYPLACEHOLDER5#"
	Public Const QueryStringPlaceHolder6 As String = "#QUERYPLACEHOLDER6#"
	Public Const QueryStringPlaceHolder7 As String = "#QUERYPLACEHOLDER7#"
	Public Const QueryStringPlaceHolder8 As String = "#QUERYPLACEHOLDER8#"
	Public Const QueryStringPlaceHolder9 As String = "#QUERYPLACEHOLDER9#"
	Public Const QueryStringPlaceHolder10 As String = "#QUERYPLACEHOLDER10#"
	Public Const QueryStringPlaceHolder11 As String = "#QUERYPLACEHOLDER11#"
	Public Const QueryStringPlaceHolder12 As String = "#QUERYPLACEHOLDER12#"

	''' <summary>
	''' One permit shared by the whole process, so only one instance can exist at a time. Each
	''' constructor takes the permit; Dispose gives it back, or the constructor itself if it fails.
	''' </summary>
	Private Shared _semaphore As New Semaphore(1, 1)

	Private _startTime As Date
	Private _queryServer As CQueryServer
	Private _queryHeader As CQueryHeader
	Private _sqlStmt As CSqlStmt
	Private _hasFeatureAccessRestrictions As Boolean

	''' <summary>
	''' Saves start time on creation and creates the QueryServer and related COM objects.
	''' </summary>
	Private Sub Initialize(ByVal sessionContext As IBBSessionContext, ByVal queryType As bbQueryTypes)

		' This runs after the semaphore wait, so the start time is when the permit was
		' acquired, not when the constructor was called.
		_startTime = Date.Now

		_queryServer = New CQueryServer
		_queryServer.Init(sessionContext)

		DirectCast(_queryServer, IBBQueryServer).ComingFromQueue = True

		_queryHeader = CType(DirectCast(_queryServer, IBBQueryServer).QueryHeader, CQueryHeader)
		_queryHeader.QueryID = 0
		_queryHeader.QueryType = queryType
		' Format 1 is the value LoadById treats as a saved query, as opposed to 2 for a record
		' set.
		_queryHeader.QueryFormat = EQFormats.eQFSearch

		Dim queryHeader As IBBQueryHeader = DirectCast(_queryHeader, IBBQueryHeader)
		queryHeader.FromQueue = True
		queryHeader.DeceasedConstituents = True
		queryHeader.InactiveConstituents = True
		queryHeader.NovalidAddr = True

		_sqlStmt = New CSqlStmt
		_sqlStmt.Init(sessionContext, False)
	End Sub

	Public ReadOnly Property QueryServer() As CQueryServer
		Get
			Return _queryServer
		End Get
	End Property

	Public ReadOnly Property QueryHeader() As CQueryHeader
		Get
			Return _queryHeader
		End Get
	End Property

	Public ReadOnly Property SqlStmt() As CSqlStmt
		Get
			Return _sqlStmt
		End Get
	End Property

	''' <summary>
	''' Set this to False before GetSql to leave out the constituent access filter.
	''' </summary>
	Public Property CheckUserCanViewConstituent As Boolean = True

	Friend Sub New(ByVal context As REContext, ByVal queryType As bbQueryTypes)
		_startTime = Date.Now
		' Blocks with no timeout until the current holder disposes. A thread that creates a
		' second instance before disposing its first waits forever.
		_semaphore.WaitOne()
		Try
			_hasFeatureAccessRestrictions = context.Security.HasFeatureAccessRestrictions
			Initialize(context.SessionContext, queryType)
		Catch
			_semaphore.Release()
			Throw
		End Try
	End Sub

	Public Sub New(ByVal sessionContext As IBBSessionContext, ByVal queryType As bbQueryTypes)
		_startTime = Date.Now
		_semaphore.WaitOne()
		Try
			' Restrictions are read once, here. GetSql uses this captured value.
			_hasFeatureAccessRestrictions = sessionContext.Security.HasFeatureAccessRestrictions(ESecurityFeatureTypes.bbefQueryRep, 0, False)
			Initialize(sessionContext, queryType)
		Catch
			_semaphore.Release()
			Throw
		End Try
	End Sub

	Public Sub LoadById(ByVal queryId As Integer)
		Dim queryType As bbQueryTypes
		Dim queryFormat As Integer
		Dim queryName As String = String.Empty
		Dim searchType As bbSearchTypes
		If DirectCast(_queryServer, IBBQueryServer).GetQueryTypeFormatandName(queryId, queryType, queryFormat, queryName, searchType) Then
			If queryFormat = 1 Then
				'query
				_queryHeader.QueryID = queryId
				' A query's header must load, or the id counts as not found.
				If Not _queryHeader.LoadFromDB(True, False) Then
					Throw New RecordNotFoundException
				End If
				_sqlStmt.LoadFromDB(queryId)
			ElseIf queryFormat = 2 Then
				'set
				_queryHeader.SelectFromQueryID = queryId
				_sqlStmt.SelectFromQID = queryId
				_sqlStmt.LoadFromDB(queryId)
			Else
				Throw New ExpectedException("Unsupported query format.")
			End If
		Else
			Throw New RecordNotFoundException
		End If
	End Sub

	Public Function GetSql() As String
		Dim sql As String = String.Empty
		' The filter applies only to constituent searches, and only when restrictions exist
		' and the check is enabled. Each call appends another filter to _sqlStmt.
		If _queryHeader.QueryType = bbQueryTypes.bbQueryConstSearch AndAlso CheckUserCanViewConstituent AndAlso _hasFeatureAccessRestrictions Then
			_sqlStmt.FilterFields.add(bbREFieldID.bbRefConFeatureSecurity, bbSQLOperators.bbSQLOpEqualTo, ESQLCompare.eSQLNoCommand, False, False, New Object() {-1})
		End If
		_queryServer.BuildUserQuerySQL(_sqlStmt, _queryHeader, sql, False, String.Empty)
		Return sql
	End Function

	''' <summary>
	''' This method is meant to replace numeric query place holders of the types QueryNumberPlaceHolder1 and QueryNumberPlaceHolder2.
	''' </summary>
	''' <param name="sql">The sql to perform the replacement. These place holders are meant to replace IDs which are updatable.</param>
	''' <param name="replacementText">Replacement text (an ID).</param>
	Public Shared Function ReplaceIntegerPlaceHolder(ByVal sql As String, ByVal replacementText As String) As String
		Return ReplaceIntegerPlaceHolders(sql, replacementText, String.Empty)
	End Function

	''' <summary>
	''' This method is meant to replace numeric query place holders of the types QueryNumberPlaceHolder1 and QueryNumberPlaceHolder2.
	''' </summary>
	''' <param name="sql">The sql to perform the replacement. These place holders are meant to replace IDs which are updatable.</param>
	''' <param name="replacementText1">Replacement text (an ID).</param>
	''' <param name="replacementText2">Replacement text (an ID).</param>
	Public Shared Function ReplaceIntegerPlaceHolders(ByVal sql As String, ByVal replacementText1 As String, ByVal replacementText2 As String) As String
		' The first placeholder is always replaced, so an empty replacementText1 deletes it.
		' The second is left in place when replacementText2 is empty.
		Dim newSql As String = sql.Replace(QueryNumberPlaceHolder1.ToString, replacementText1)
		If Not String.IsNullOrEmpty(replacementText2) Then
			newSql = newSql.Replace(QueryNumberPlaceHolder2.ToString, replacementText2)
		End If
		Return newSql
	End Function

	''' <summary>
	''' This method is meant to replace string place holders of the type QueryObjects.QueryPlaceHolder1, QueryNumberPlaceHolder2 and QueryStringPlaceHolder3.
	''' </summary>
	''' <param name="sql">The sql to perform the replacement. These place holders are meant to replace naybe name fragments.</param>
	''' <param name="replacementText">Replacement text that should not have special SQL characters or a semicolon.</param>
	Public Shared Function ReplaceStringPlaceHolder(ByVal sql As String, ByVal replacementText As String) As String
		Return ReplaceStringPlaceHolders(sql, replacementText, String.Empty, True)
	End Function

	''' <summary>
	''' This method is meant to replace string place holders of the type QueryObjects.QueryPlaceHolder1, QueryNumberPlaceHolder2 and QueryStringPlaceHolder3.
	''' </summary>
	''' <param name="sql">The sql to perform the replacement. These place holders are meant to replace naybe name fragments.</param>
	''' <param name="replacementText">Replacement text that should not have special SQL characters or a semicolon.</param>
	''' <param name="beginsWithOp">If true, allows the text to begin with operators such as !, &lt;, &gt;, &lt;=, &gt;=.</param>
	Public Shared Function ReplaceStringPlaceHolder(ByVal sql As String, ByVal replacementText As String, ByVal beginsWithOp As Boolean) As String
		Return ReplaceStringPlaceHolders(sql, replacementText, String.Empty, beginsWithOp)
	End Function

	''' <summary>
	''' This method is meant to replace string place holders of the type QueryObjects.QueryPlaceHolder1, QueryNumberPlaceHolder2 and QueryStringPlaceHolder3.
	''' </summary>
	''' <param name="sql">The sql to perform the replacement. These place holders are meant to replace naybe name fragments.</param>
	''' <param name="replacementText1">Replacement text that should not have special SQL characters or a semicolon.</param>
	''' <param name="replacementText2">Replacement text that should not have special SQL characters or a semicolon.</param>
	''' <param name="beginsWithOp">If true, allows the text to begin with operators such as !, &lt;, &gt;, &lt;=, &gt;=.</param>
	Public Shared Function ReplaceStringPlaceHolders(ByVal sql As String, ByVal replacementText1 As String, ByVal replacementText2 As String, ByVal beginsWithOp As Boolean) As String
		Return ReplaceStringPlaceHolders(sql, replacementText1, replacementText2, String.Empty, beginsWithOp)
	End Function

	''' <summary>
	''' This method is meant to replace string place holders of the type QueryObjects.QueryPlaceHolder1, QueryNumberPlaceHolder2 and QueryStringPlaceHolder3.
	''' </summary>
	''' <param name="sql">The sql to perform the replacement. These place holders are meant to replace naybe name fragments.</param>
	''' <param name="replacementText1">Replacement text that should not have special SQL characters or a semicolon.</param>
	''' <param name="replacementText2">Replacement text that should not have special SQL characters or a semicolon.</param>
	''' <param name="replacementText3">Replacement text that should not have special SQL characters or a semicolon.</param>
	''' <param name="beginsWithOp">If true, allows the text to begin with operators such as !, &lt;, &gt;, &lt;=, &gt;=.</param>
	Public Shared Function ReplaceStringPlaceHolders(ByVal sql As String, ByVal replacementText1 As String, ByVal replacementText2 As String, ByVal replacementText3 As String, ByVal beginsWithOp As Boolean) As String
		' Despite its name, this goes after the placeholder. With beginsWithOp it matches
		' '#QUERYPLACEHOLDER1#%'; without it, '#QUERYPLACEHOLDER1#'.
		Dim prefix As String = IIf(beginsWithOp, "%", String.Empty).ToString

		' The caller's text replaces the whole quoted literal, so it must carry its own quotes
		' if it needs them. Empty text removes the literal; empty texts 2 and 3 leave theirs
		' untouched.
		Dim newSql As String = sql.Replace("'" & QueryStringPlaceHolder1 & prefix & "'", replacementText1)
		If Not String.IsNullOrEmpty(replacementText2) Then
			newSql = newSql.Replace("'" & QueryStringPlaceHolder2 & prefix & "'", replacementText2)
		End If
		If Not String.IsNullOrEmpty(replacementText3) Then
			newSql = newSql.Replace("'" & QueryStringPlaceHolder3 & prefix & "'", replacementText3)
		End If
		Return newSql
	End Function

	Private Sub ReleaseComObject(ByVal obj As Object)
		If obj IsNot Nothing AndAlso System.Runtime.InteropServices.Marshal.IsComObject(obj) Then
			System.Runtime.InteropServices.Marshal.ReleaseComObject(obj)
		End If
	End Sub

#Region " IDisposable Support "
	Private _disposedValue As Boolean = False        ' To detect redundant calls

	' IDisposable
	Protected Sub Dispose(ByVal disposing As Boolean)
		If Not Me._disposedValue Then
			Try
			' Cleanup any COM components that implement Dispose()
			If _queryServer IsNot Nothing Then
				' CloseDown must come before ReleaseComObject, because the object is unusable
				' once released.
				_queryServer.CloseDown()
				ReleaseComObject(_queryServer)
			End If
			If _sqlStmt IsNot Nothing Then
				_sqlStmt.CloseDown()
				ReleaseComObject(_sqlStmt)
			End If
			ReleaseComObject(_queryHeader)
			' Apart from a failing constructor, nothing else releases the permit, so an instance
			' that is never disposed blocks every later constructor. The _disposedValue guard
			' keeps a repeated Dispose from releasing twice, which would exceed the maximum count
			' of 1.
			Finally
			_semaphore.Release()
			End Try
		End If
		Me._disposedValue = True
	End Sub

	''' <summary>
	''' This code added by Visual Basic to correctly implement the disposable pattern.
	''' </summary>
	Public Sub Dispose() Implements IDisposable.Dispose
		' Do not change this code.  Put cleanup code in Dispose(disposing) above.
		Dispose(True)
		GC.SuppressFinalize(Me)
	End Sub
#End Region
End Class
