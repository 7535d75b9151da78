Option Strict On
Option Explicit On

''' <summary>
''' Special usernames.
''' </summary>
Friend Module Users

	'Predefined logins
	Public Const DBO As String = "dbo"

End Module
