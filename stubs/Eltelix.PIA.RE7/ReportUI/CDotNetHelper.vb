' Stand-in for the RE7 host's report user-interface helpers (ReportUI): the form definition and
' tab definitions a report parameter form asks for, and the custom parameter form. No host dialog
' is shown: the custom parameter form returns as confirmed with the values already set.
Imports System.Runtime.InteropServices

Namespace ReportUI

    Public Enum EReR_ProfileCustomizationTabs
        ReR_bbtCustomGeneralTab0 = 0
    End Enum

    ''' <summary>A report's form definition: bound to the session and report instance.</summary>
    Public Class CFormDefinition
        Implements IBBFormMetaData
        Public Property Name As String
        Public Property Report As Object
        Public Sub Init(ByRef oSessionContext As IBBSessionContext, Optional ByVal oReport As Object = Nothing) Implements IBBFormMetaData.Init
            Report = oReport
        End Sub
        Public Sub CloseDown() Implements IBBFormMetaData.CloseDown
            Report = Nothing
        End Sub
    End Class

    ''' <summary>A tab of a report parameter form: caption, key and picture number.</summary>
    Public Class CTabDefinition
        Implements IBBTabDefinition
        Public Property Caption As String
        Public Property Key As Object
        Public Property Picture As Integer
    End Class

    <ProgId("REReportUI7.CDotNetHelper")>
    Public Class CDotNetHelper
        Public Sub Init(ByVal sc As Object)
        End Sub
        Public Function GetFormDefinitionObject(ByVal name As String) As IBBFormMetaData
            Return New CFormDefinition() With {.Name = name}
        End Function
        Public Function GetTabDefinition(ByVal caption As String, ByVal key As Object, ByVal picture As Integer) As IBBTabDefinition
            Return New CTabDefinition() With {.Caption = caption, .Key = key, .Picture = picture}
        End Function
        Public Sub CloseDown()
        End Sub
    End Class

    <ProgId("REReportUI7.CCustomParameterForm")>
    Public Class CCustomParameterForm
        Public Property Canceled As Boolean
        Public Sub Init(ByVal sc As Object, ByVal report As Object, ByVal formDefinition As Object, ByVal owner As Object)
        End Sub
        Public Sub Show()
            Canceled = False
        End Sub
        Public Sub CloseDown()
        End Sub
    End Class

End Namespace
