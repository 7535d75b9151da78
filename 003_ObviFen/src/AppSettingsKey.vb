' Defines the string keys used to look up application settings, so callers share one spelling of
' each key. The keys cover paths and connection details, client database folders, search limits,
' on/off switches for logging, reports and email, and email sender details.
#Region "Imports"

Imports System
Imports System.Reflection

#End Region

#Region " AppSettingsKey "

''' <summary>
''' Commonly used app.config settings.
''' </summary>
Friend Module AppSettingsKey
	''' <summary>
	''' Each value must match the setting's key exactly, because the constant is the text used for
	''' the lookup.
	''' </summary>
	Public Const WorkingDirectory As String = "working-directory"
	Public Const SatoriDirectory As String = "satori-directory"
	Public Const ReportPath As String = "report-path"
	Public Const ConnectString As String = "connect-string"
	Public Const WebSite As String = "web-site-url"

	Public Const ClientDatabaseDir As String = "clientDatabase-directory"
	Public Const ClientDatabaseLogDir As String = "clientDatabaseLog-directory"

	Public Const DataSizeBase As String = "datasize"
	Public Const MaxSearchRecs As String = "max-recs"
	Public Const SearchTimeout As String = "search-timeout"

	Public Const LogActive As String = "log-active"
	Public Const ReportActive As String = "report-active"
	Public Const EmailActive As String = "email-active"

	Public Const EmailFromName As String = "email-from-name"
	Public Const EmailFromAddress As String = "email-from-address"
	Public Const EmailReplyToAddress As String = "email-replyto-address"
End Module

#End Region
