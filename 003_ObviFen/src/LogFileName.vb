#Region " Imports "

Imports System

#End Region

#Region " BuildLog "

''' <summary>
''' The names of the Build log files used throughout Satori.
''' </summary>
Friend Module LogFileName
	'Requests Log File Name Settings
	Public Const RequestGeneral As String = "RequestSQL"
	''' <summary>
	''' %1 is a placeholder inside the name, so this value is a pattern and not a usable file
	''' name as it stands.
	''' </summary>
	Public Const Request As String = "Request_%1_SQL"

	'Viewpoint Log File Name Settings
	Public Const ViewPoint As String = "ViewPointSQL"

	'Load Data Log File Name Settings
	Public Const LoadData As String = "LoadDataSQL"

	'Model Log File Name Settings
	Public Const Model As String = "Model"
End Module

#End Region
