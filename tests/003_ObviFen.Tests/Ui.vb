Imports System.Reflection

''' <summary>
''' Acts as the user on the plug-in's modal windows while a host call runs: a timer on the calling
''' thread takes the steps in order, each on the first open window it is waiting for; message
''' boxes are answered and their texts kept. Anything left open after a failed step or a minute is
''' closed, so the host call returns.
''' </summary>
Public NotInheritable Class Ui
    Private ReadOnly _steps As New Queue(Of Tuple(Of Func(Of Form, Boolean), Action(Of Form)))
    Private WithEvents _timer As New Timer With {.Interval = 100}
    Private _deadline As DateTime
    Public ReadOnly Messages As New List(Of String)
    Public Failure As Exception
    ''' <summary>Answer any message box no step waits for (OK).</summary>
    Public Property AnswerAnyMessage As Boolean

    ''' <summary>When the visible form named formName is open (and ready), act on it.</summary>
    Public Sub OnForm(ByVal formName As String, ByVal act As Action(Of Form), Optional ByVal ready As Func(Of Form, Boolean) = Nothing)
        _steps.Enqueue(Tuple.Create(Of Func(Of Form, Boolean), Action(Of Form))(Function(f) f.Name = formName AndAlso (ready Is Nothing OrElse ready(f)), act))
    End Sub

    ''' <summary>Answers the next message box.</summary>
    Public Sub OnMessage(Optional ByVal answer As DialogResult = DialogResult.OK)
        _steps.Enqueue(Tuple.Create(Of Func(Of Form, Boolean), Action(Of Form))(Function(f) f.GetType().Name = "MessageBoxForm", Sub(f) f.DialogResult = answer))
    End Sub

    Public Function Run(Of T)(ByVal hostCall As Func(Of T)) As T
        _deadline = DateTime.Now.AddMinutes(1)
        _timer.Start()
        Try
            Return hostCall()
        Finally
            _timer.Stop()
            If Failure IsNot Nothing Then Throw New Exception("UI step failed", Failure)
            Assert.True(_steps.Count = 0, _steps.Count & " UI step(s) not reached; messages: " & String.Join(" | ", Messages))
        End Try
    End Function

    Private Sub Tick(ByVal sender As Object, ByVal e As EventArgs) Handles _timer.Tick
        Dim open As List(Of Form) = Application.OpenForms.Cast(Of Form)().Where(Function(f) f.Visible).ToList()
        For Each f In open.Where(Function(x) x.GetType().Name = "MessageBoxForm")
            Dim text As String = TryCast(f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)?.GetValue(f), String)
            If Not Messages.Contains(text) Then Messages.Add(text)
        Next
        If Failure IsNot Nothing OrElse DateTime.Now > _deadline Then
            For Each f In open.Where(Function(x) x.Modal)
                f.DialogResult = DialogResult.Cancel
                f.Close()
            Next
            Return
        End If
        If _steps.Count = 0 Then
            If AnswerAnyMessage Then
                For Each f In open.Where(Function(x) x.GetType().Name = "MessageBoxForm")
                    f.DialogResult = DialogResult.OK
                Next
            End If
            Return
        End If
        Dim st = _steps.Peek()
        Dim target As Form = open.LastOrDefault(Function(f) st.Item1.Invoke(f))
        If target Is Nothing Then
            If AnswerAnyMessage Then
                For Each f In open.Where(Function(x) x.GetType().Name = "MessageBoxForm")
                    f.DialogResult = DialogResult.OK
                Next
            End If
            Return
        End If
        _steps.Dequeue()
        ' Run after this tick returns: Mono fires no tick while one runs, and the step may open a
        ' modal window that the next steps act on.
        target.BeginInvoke(New Action(Sub()
                                          Try
                                              st.Item2.Invoke(target)
                                          Catch ex As Exception
                                              Failure = ex
                                          End Try
                                      End Sub))
    End Sub

    ''' <summary>The page shown in a form's browser control.</summary>
    Public Shared Function Page(ByVal f As Form) As mshtml.HTMLDocumentClass
        Return CType(f.Controls.OfType(Of AxSHDocVw.AxWebBrowser)().First().Document, mshtml.HTMLDocumentClass)
    End Function

    ''' <summary>Clicks a form's control (a link label) as the user does.</summary>
    Public Shared Sub Click(ByVal f As Form, ByVal controlName As String)
        Dim c As Control = f.Controls.Find(controlName, True).First()
        GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, {EventArgs.Empty})
    End Sub
End Class
