' Stand-in for the RE7 host's progress form (RELibUI): runs a progress client's work
' (CalculateNumberofItems, then StartProcess with itself as the callback), counting the items the
' client reports, and stops when the client's CancelQuery does not resume. No window is shown.
Imports System.Runtime.InteropServices

Namespace RELibUI

    <ProgId("RELibUI7.CProgressForm")>
    Public Class CProgressForm
        Implements IBBProcessCallback, IBBProgressForm

        Public Property FormCaption As String
        Public Property ActionDescription As String
        Public Property ThrowProcessErrors As Boolean
        Public Property ShowProgress As Boolean
        Public Property ShowCancel As Boolean
        Public Property TooltipCaption As String Implements IBBProgressForm.TooltipCaption
        Public Property NoMaximumInTooltipCaption As Boolean Implements IBBProgressForm.NoMaximumInTooltipCaption
        Public Property Cancelled As Integer
        Public Property ItemsTotal As Integer
        Public Property ItemsDone As Integer

        Public Sub Init(ByVal sc As Object)
        End Sub

        Public Sub Process(ByVal client As IBBProgressClient)
            ItemsTotal = client.CalculateNumberofItems()
            Try
                client.StartProcess(Me)
            Catch ex As Exception
                If ThrowProcessErrors Then Throw
            End Try
        End Sub

        ''' <summary>Called by the client for each item (or percentage) done; bCancel comes back set
        ''' when the run was cancelled.</summary>
        Public Sub ItemProcessed(Optional ByVal lItems As Integer = 1, Optional ByRef bCancel As Boolean = False) Implements IBBProcessCallback.ItemProcessed
            ItemsDone = lItems
            bCancel = Cancelled <> 0
        End Sub

        Public Sub CloseDown()
        End Sub
    End Class

End Namespace
