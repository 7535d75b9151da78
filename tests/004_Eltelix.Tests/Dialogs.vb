Imports System.Reflection

''' <summary>
''' Drives the plug-in's modal dialogs as a user does: each step waits until the dialog it names is
''' the top window, then acts on it (type, click a link or button, answer a message box). Message
''' box texts are kept in Messages.
''' </summary>
Public NotInheritable Class Dialogs
    Private ReadOnly _steps As New Queue(Of KeyValuePair(Of Func(Of Form, Boolean), Action(Of Form)))
    Private _last As DateTime = DateTime.MinValue
    Public ReadOnly Messages As New List(Of String)
    Private _error As Exception

    Public Function [On](ByVal match As Func(Of Form, Boolean), ByVal act As Action(Of Form)) As Dialogs
        _steps.Enqueue(New KeyValuePair(Of Func(Of Form, Boolean), Action(Of Form))(match, act))
        Return Me
    End Function

    Public Function [On](Of T As Form)(ByVal act As Action(Of T)) As Dialogs
        Return [On](Function(f) TypeOf f Is T, Sub(f) act(DirectCast(f, T)))
    End Function

    ''' <summary>Answers the next message box with the button of this text, keeping its text.</summary>
    Public Function Answer(ByVal button As String) As Dialogs
        Return [On](Function(f) IsMessageBox(f), Sub(f)
                                                      Messages.Add(MessageText(f))
                                                      Click(f, button)
                                                  End Sub)
    End Function

    ''' <summary>Runs start (the plug-in's entry or a handler) with the steps acting as dialogs come up; all steps must have run.</summary>
    Public Sub Run(ByVal start As Action)
        Dim idle As EventHandler = AddressOf OnIdle
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick, idle
        timer.Start()
        Try
            start()
        Finally
            timer.Stop()
            timer.Dispose()
        End Try
        If _error IsNot Nothing Then Throw New Exception("a dialog step failed", _error)
        Assert.True(_steps.Count = 0, _steps.Count & " dialog step(s) not reached; messages: " & String.Join(" | ", Messages))
    End Sub

    Private Sub OnIdle(ByVal sender As Object, ByVal e As EventArgs)
        If _steps.Count = 0 OrElse (DateTime.Now - _last).TotalMilliseconds < 400 Then Return
        Dim top As Form = System.Windows.Forms.Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(f) f.Visible)
        If top Is Nothing Then Return
        Dim [step] = _steps.Peek()
        If Not [step].Key(top) Then
            ' A message box nobody waits for is answered with its first button and kept.
            If IsMessageBox(top) AndAlso Not _steps.Any(Function(s) s.Key(top)) Then
                _last = DateTime.Now
                Messages.Add(MessageText(top))
                top.BeginInvoke(New Action(Sub() Click(top, Nothing)))
            End If
            Return
        End If
        _steps.Dequeue()
        _last = DateTime.Now
        top.BeginInvoke(New Action(Sub() RunStep([step].Value, top)))
    End Sub

    ''' <summary>A failing step ends the run: its error is kept and the open dialogs are closed.</summary>
    Private Sub RunStep(ByVal act As Action(Of Form), ByVal f As Form)
        Try
            act(f)
        Catch ex As Exception
            _error = ex
            _steps.Clear()
            For Each open As Form In System.Windows.Forms.Application.OpenForms.Cast(Of Form)().Reverse().ToList()
                open.DialogResult = DialogResult.Abort
                open.Close()
            Next
        End Try
    End Sub

    Public Shared Function IsMessageBox(ByVal f As Form) As Boolean
        Return f.GetType().Name = "MessageBoxForm"
    End Function

    Public Shared Function MessageText(ByVal f As Form) As String
        Dim fi As FieldInfo = f.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic)
        Return If(fi Is Nothing, f.Text, CStr(fi.GetValue(f)))
    End Function

    ''' <summary>Clicks the button of this text (the first when Nothing).</summary>
    Public Shared Sub Click(ByVal f As Control, ByVal text As String)
        Dim b As Button = All(f).OfType(Of Button)().FirstOrDefault(Function(x) text Is Nothing OrElse x.Text.Replace("&", "") = text)
        Assert.True(b IsNot Nothing, "no button " & text & " on " & f.Text)
        b.PerformClick()
    End Sub

    ''' <summary>Clicks a link label as the user does (its LinkClicked handler runs).</summary>
    Public Shared Sub ClickLink(ByVal f As Control, ByVal name As String)
        Dim l As LinkLabel = DirectCast(Find(f, name), LinkLabel)
        Assert.True(l.Visible, name & " is not shown")
        GetType(LinkLabel).GetMethod("OnLinkClicked", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(l, {New LinkLabelLinkClickedEventArgs(l.Links(0))})
    End Sub

    Public Shared Function Find(ByVal f As Control, ByVal name As String) As Control
        Dim c As Control = f.Controls.Find(name, True).FirstOrDefault()
        Assert.True(c IsNot Nothing, "no control " & name & " on " & f.Text)
        Return c
    End Function

    Public Shared Iterator Function All(ByVal c As Control) As IEnumerable(Of Control)
        For Each child As Control In c.Controls
            Yield child
            For Each d As Control In All(child)
                Yield d
            Next
        Next
    End Function
End Class
