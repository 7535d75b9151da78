' Stand-in for the RE7 host's PayCloud service object (credit card updater counts), run under the
' host's progress form. A billing service: it answers that no cards are registered or deregistered
' unless a caller sets the counts.
Imports System.Runtime.InteropServices

Namespace RELibB

    <ProgId("ReLibB7.CPayCloud")>
    Public Class CPayCloud
        Implements IBBPayCloud, IBBProgressClient

        Public Shared Property Registered As Integer
        Public Shared Property Deregistered As Integer

        Public Sub Init(ByRef oSessionContext As IBBSessionContext, ParamArray ByVal vArgs() As Object) Implements IBBPayCloud.Init
        End Sub
        Public Sub CloseDown() Implements IBBPayCloud.CloseDown
        End Sub
        ''' <summary>The update with the service: nothing to send here.</summary>
        Public Function CalculateNumberofItems() As Integer Implements IBBProgressClient.CalculateNumberofItems
            Return 0
        End Function
        Public Sub CancelQuery(ByRef bResumeProcess As Boolean) Implements IBBProgressClient.CancelQuery
            bResumeProcess = False
        End Sub
        Public Sub StartProcess(ByVal oProgressForm As IBBProcessCallback) Implements IBBProgressClient.StartProcess
        End Sub

        Public Function CreditCardUpdaterNumRegistered() As Integer Implements IBBPayCloud.CreditCardUpdaterNumRegistered
            Return Registered
        End Function
        Public Function CreditCardUpdaterNumDeregistered() As Integer Implements IBBPayCloud.CreditCardUpdaterNumDeregistered
            Return Deregistered
        End Function
    End Class

End Namespace
