' Defines a setup wizard task: StartProcess begins it, StatusChange reports progress text, and
' StatusComplete reports the final message and whether it succeeded.
Imports Eltelix.WebServices.Revisions.EE

Namespace Setup.Wizard
    Public Interface IProgress

#Region "Properties"
        ReadOnly Property CurrentStatus As String
#End Region

#Region "Methods"

        Sub StartProcess()

#End Region

#Region "Events"
        Event StatusChange(ByVal currentStatus As String)
        Event StatusComplete(ByVal completeMessage As String, ByVal isSuccessful As Boolean)

#End Region
    End Interface

End Namespace
