Imports System.Reflection

''' <summary>
''' Answers the windows the plug-in opens over the shell (message boxes, the setup wizard, progress forms) as a
''' user would: on the UI thread, a timer hands each visible window to the test's answer, which fills in or
''' clicks what it needs and returns True when done with that window. Message texts are kept in order.
''' </summary>
Public NotInheritable Class Dialogs
    Implements IDisposable

    Private ReadOnly _timer As New Timer With {.Interval = 200}
    Private ReadOnly _answer As Func(Of Form, Boolean)
    Private ReadOnly _done As New HashSet(Of Form)
    Public ReadOnly Messages As New List(Of String)

    Public Sub New(answer As Func(Of Form, Boolean))
        _answer = answer
        AddHandler _timer.Tick, AddressOf Tick
        _timer.Start()
    End Sub

    ''' <summary>Answers the topmost window (the last opened): the one a modal dialog leaves the user to.</summary>
    Private Sub Tick(sender As Object, e As EventArgs)
        Dim form = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(f) f.Visible AndAlso Not TypeOf f Is EEShell.ShellForm)
        If form Is Nothing OrElse _done.Contains(form) Then Return
        Dim text = MessageText(form)
        If text IsNot Nothing AndAlso Not Messages.Contains(text) Then Messages.Add(text)
        If _answer(form) Then _done.Add(form)
    End Sub

    ''' <summary>The text of a message box (Mono's message box form keeps it in a field), else Nothing.</summary>
    Public Shared Function MessageText(form As Form) As String
        Dim field = form.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic)
        Return If(field Is Nothing, Nothing, CStr(field.GetValue(form)))
    End Function

    Public Shared Function IsMessageBox(form As Form) As Boolean
        Return MessageText(form) IsNot Nothing
    End Function

    ''' <summary>Clicks the form's button showing this text; False when there is none (yet) or it is disabled.</summary>
    Public Shared Function Click(form As Form, buttonText As String) As Boolean
        Dim button = AllControls(form).OfType(Of Button)().FirstOrDefault(Function(b) b.Visible AndAlso b.Enabled AndAlso b.Text.Replace("&", "") = buttonText)
        If button Is Nothing Then Return False
        ' After this tick: a click that opens another dialog must not hold the timer.
        form.BeginInvoke(New Action(AddressOf button.PerformClick))
        Return True
    End Function

    Public Shared Function Find(Of T As Control)(form As Form, name As String) As T
        Return AllControls(form).OfType(Of T)().FirstOrDefault(Function(c) c.Name = name)
    End Function

    Private Shared Function AllControls(parent As Control) As IEnumerable(Of Control)
        Return parent.Controls.Cast(Of Control)().SelectMany(Function(c) {c}.Concat(AllControls(c)))
    End Function

    ''' <summary>The answer for message boxes only: OK (or Yes).</summary>
    Public Shared Function Accept(form As Form) As Boolean
        Return IsMessageBox(form) AndAlso (Click(form, "OK") OrElse Click(form, "Yes"))
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        _timer.Dispose()
    End Sub

End Class
