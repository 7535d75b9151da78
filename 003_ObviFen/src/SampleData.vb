#Region "Options"
Option Strict On
Option Explicit On
#End Region

#Region "SampleData"
''' <summary>
''' Information about the Sample Data Site
''' </summary>
Friend Module SampleData

	''' <summary>
	''' SiteID is a string constant, so compare it as text.
	''' </summary>
	Public Const SiteID As String = "17933"
	Public Const SiteName As String = "Eltelix Analytics"
	Public Const Name As String = "Sample Data"
End Module
#End Region
