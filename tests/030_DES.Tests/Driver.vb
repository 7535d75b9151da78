Imports System.Reflection
Imports System.Threading

''' <summary>
''' The user in front of the console: runs an action on a UI thread of its own and answers each
''' window that opens meanwhile with the answer given for its kind (form type name, or "MessageBox"),
''' recording what each window showed.
''' </summary>
Public Class Driver

    Private ReadOnly _answers As New Dictionary(Of String, Queue(Of Action(Of Form)))
    Private ReadOnly _handled As New HashSet(Of Form)
    ''' <summary>Each window in order: its kind, then (message boxes) its text.</summary>
    Public ReadOnly Seen As New List(Of String)

    ''' <summary>The next window of this kind gets this answer (answers of a kind are used in order).</summary>
    Public Function Answer(ByVal kind As String, ByVal act As Action(Of Form)) As Driver
        If Not _answers.ContainsKey(kind) Then _answers(kind) = New Queue(Of Action(Of Form))
        _answers(kind).Enqueue(act)
        Return Me
    End Function

    Public Sub Run(ByVal act As Action)
        Dim failure As Exception = Nothing
        Dim t As New Thread(Sub()
                                Dim timer As New System.Windows.Forms.Timer With {.Interval = 150}
                                AddHandler timer.Tick, Sub(s, e) Poll()
                                timer.Start()
                                Try
                                    act()
                                Catch ex As Exception
                                    failure = ex
                                Finally
                                    timer.Stop()
                                End Try
                            End Sub)
        t.SetApartmentState(ApartmentState.STA)
        t.Start()
        If Not t.Join(TimeSpan.FromSeconds(90)) Then Throw New TimeoutException("The console did not finish; windows seen: " & String.Join(" | ", Seen))
        If failure IsNot Nothing Then Throw New Exception("The action failed; windows seen: " & String.Join(" | ", Seen), failure)
    End Sub

    Private Sub Poll()
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            If Not f.Visible OrElse _handled.Contains(f) Then Continue For
            _handled.Add(f)
            Dim kind As String = If(f.GetType().Name = "MessageBoxForm", "MessageBox", f.GetType().Name)
            Seen.Add(kind)
            If kind = "MessageBox" Then Seen.Add(MessageText(f))
            Dim q As Queue(Of Action(Of Form)) = Nothing
            Dim act As Action(Of Form) = If(_answers.TryGetValue(kind, q) AndAlso q.Count > 0, q.Dequeue(), Sub(x) x.Close())
            f.BeginInvoke(act, f)
        Next
    End Sub

    ''' <summary>The text of a message box window.</summary>
    Private Shared Function MessageText(ByVal f As Form) As String
        Dim fld As FieldInfo = f.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic)
        Return If(fld Is Nothing, f.Text, CStr(fld.GetValue(f)))
    End Function

    ''' <summary>A control (or other field) of a form, by its name.</summary>
    Public Shared Function Field(Of T)(ByVal o As Object, ByVal name As String) As T
        Dim ty As Type = o.GetType()
        While ty IsNot Nothing
            Dim fld As FieldInfo = ty.GetField(name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.IgnoreCase)
            If fld IsNot Nothing Then Return CType(fld.GetValue(o), T)
            Dim prop As PropertyInfo = ty.GetProperty(name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.IgnoreCase)
            If prop IsNot Nothing Then Return CType(prop.GetValue(o, Nothing), T)
            ty = ty.BaseType
        End While
        Throw New MissingFieldException(o.GetType().Name, name)
    End Function

    ''' <summary>Clicks a button or link label of a form as the user does.</summary>
    Public Shared Sub Click(ByVal f As Form, ByVal name As String)
        Dim c As Control = Field(Of Control)(f, name)
        c.GetType().GetMethod("OnClick", BindingFlags.Instance Or BindingFlags.NonPublic, Nothing, {GetType(EventArgs)}, Nothing).Invoke(c, {EventArgs.Empty})
    End Sub

    ''' <summary>Answers a message box with its first button (OK / Yes).</summary>
    Public Shared Sub Ok(ByVal f As Form)
        f.DialogResult = DialogResult.OK
        f.Close()
    End Sub

End Class
