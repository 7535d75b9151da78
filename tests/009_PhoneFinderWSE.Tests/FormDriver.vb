Imports System.Diagnostics
Imports System.Reflection
Imports System.Threading

''' <summary>
''' Runs a plug-in call on its own UI thread and plays the user: a WinForms timer on that thread
''' hands the topmost open window to the next step written for its form type (posted, so the step
''' may open further modal windows), and answers message boxes (their text is kept) with the
''' answer the test gives for that text. A call that outlives the time limit fails the test. The
''' plug-ins' progress forms start their work in Form.Activated, which Mono raises only under a
''' window manager: openbox is started on the display once.
''' </summary>
Public NotInheritable Class FormDriver
    Private ReadOnly _steps As New Queue(Of KeyValuePair(Of String, Action(Of Form)))
    Private _lastHandled As Form
    Private ReadOnly _focused As New HashSet(Of Form)
    Public ReadOnly Messages As New List(Of String)
    ''' <summary>The answer to a message box by its text; OK (or Yes) unless the test says otherwise.</summary>
    Public Property Answer As Func(Of String, DialogResult) = Function(text) DialogResult.OK
    Private Shared _windowManager As Process
    ''' <summary>Mono's WinForms marshals to the first thread that made a control (its
    ''' synchronization context is static), so every call runs on this one UI thread.</summary>
    Private Shared ReadOnly UiWork As New System.Collections.Concurrent.BlockingCollection(Of Action)
    Private Shared ReadOnly UiThread As Thread = StartUiThread()

    Private Shared Function StartUiThread() As Thread
        Dim t As New Thread(Sub()
                                For Each work As Action In UiWork.GetConsumingEnumerable()
                                    work()
                                Next
                            End Sub) With {.IsBackground = True}
        t.SetApartmentState(ApartmentState.STA)
        t.Start()
        Return t
    End Function

    ''' <summary>The next window of this form type (class name) gets this step.</summary>
    Public Function [Then](ByVal formType As String, ByVal stepAction As Action(Of Form)) As FormDriver
        _steps.Enqueue(New KeyValuePair(Of String, Action(Of Form))(formType, stepAction))
        Return Me
    End Function

    Public ReadOnly Property StepsLeft As Integer
        Get
            Return _steps.Count
        End Get
    End Property

    ''' <summary>Runs the call (the host's side: a main window whose handle the plug-in gets) and
    ''' returns its result after every window has closed.</summary>
    Public Function Run(Of T)(ByVal [call] As Func(Of Integer, T), Optional ByVal seconds As Integer = 60) As T
        StartWindowManager()
        Dim result As T
        Dim failure As Exception = Nothing
        Dim finished As New ManualResetEventSlim()
        UiWork.Add(Sub()
                       Try
                           Using host As New Form With {.Text = "RE7 test host", .Width = 300, .Height = 200}
                               host.Show()
                               Dim timer As New Windows.Forms.Timer With {.Interval = 150}
                               Dim started As DateTime = DateTime.Now
                               AddHandler timer.Tick, Sub() Tick(host, started, seconds)
                               timer.Start()
                               result = [call](host.Handle.ToInt32())
                               timer.Stop()
                           End Using
                       Catch ex As Exception
                           failure = ex
                       Finally
                           finished.Set()
                       End Try
                   End Sub)
        If Not finished.Wait(TimeSpan.FromSeconds(seconds + 30)) Then Throw New TimeoutException("The plug-in's windows did not close.")
        If failure IsNot Nothing Then Throw New Exception("The plug-in call failed", failure)
        Return result
    End Function

    Private Sub Tick(ByVal host As Form, ByVal started As DateTime, ByVal seconds As Integer)
        Dim open As List(Of Form) = Application.OpenForms.Cast(Of Form)().Where(Function(f) f IsNot host AndAlso f.Visible).ToList()
        If (DateTime.Now - started).TotalSeconds > seconds Then
            Messages.Add("TIMEOUT with " & String.Join(", ", open.Select(Function(f) f.GetType().Name)))
            For Each f As Form In Enumerable.Reverse(open)
                f.Close()
            Next
            Return
        End If
        If open.Count = 0 Then Return
        Dim top As Form = open.Last()
        If top.GetType().Name = "MessageBoxForm" Then
            Dim field As FieldInfo = top.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
            Dim text As String = If(field Is Nothing, top.Text, CStr(field.GetValue(top)))
            If top.Tag Is Nothing Then
                top.Tag = "answered"
                Messages.Add(text)
                top.DialogResult = Answer(text)
            End If
            Return
        End If
        If Not _focused.Contains(top) Then
            ' a new window gets the focus, as the window manager gives it
            _focused.Add(top)
            top.Activate()
        End If
        If top Is _lastHandled OrElse Not top.IsHandleCreated OrElse _steps.Count = 0 OrElse _steps.Peek().Key <> top.GetType().Name Then Return
        _lastHandled = top
        Dim stepAction As Action(Of Form) = _steps.Dequeue().Value
        top.BeginInvoke(New MethodInvoker(Sub()
                                              Try
                                                  stepAction(top)
                                              Catch ex As Exception
                                                  Messages.Add("STEP FAILED on " & top.GetType().Name & ": " & ex.ToString())
                                              End Try
                                          End Sub))
    End Sub

    ''' <summary>Shows the form again to the next step of its type (after "search again").</summary>
    Public Sub Forget(ByVal f As Form)
        If _lastHandled Is f Then _lastHandled = Nothing
    End Sub

    Private Shared Sub StartWindowManager()
        If _windowManager IsNot Nothing OrElse String.IsNullOrEmpty(Environment.GetEnvironmentVariable("DISPLAY")) Then Return
        Try
            _windowManager = Process.Start(New ProcessStartInfo("openbox") With {.UseShellExecute = False})
            AddHandler AppDomain.CurrentDomain.ProcessExit, Sub()
                                                                If Not _windowManager.HasExited Then _windowManager.Kill()
                                                            End Sub
            Thread.Sleep(1000)
        Catch ex As ComponentModel.Win32Exception
            ' No openbox: the progress forms then wait for an activation that doesn't come.
        End Try
    End Sub

    ' ---- what a user does on a form: the form's own controls and handlers ----

    Public Shared Function Field(Of TControl)(ByVal f As Object, ByVal name As String) As TControl
        Dim fi As FieldInfo = f.GetType().GetField("_" & name, BindingFlags.NonPublic Or BindingFlags.Instance)
        If fi IsNot Nothing Then Return CType(fi.GetValue(f), TControl)
        Dim p As PropertyInfo = f.GetType().GetProperty(name, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance)
        Return CType(p.GetValue(f, Nothing), TControl)
    End Function

    Public Shared Sub Click(ByVal f As Form, ByVal name As String)
        Dim c As Object = Field(Of Object)(f, name)
        If TypeOf c Is IButtonControl AndAlso Not TypeOf c Is LinkLabel Then
            CType(c, IButtonControl).PerformClick()
        Else
            GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, {EventArgs.Empty})
        End If
    End Sub

    ''' <summary>A click on a link label's link (its LinkClicked handler).</summary>
    Public Shared Sub ClickLink(ByVal f As Form, ByVal name As String)
        Dim link As LinkLabel = Field(Of LinkLabel)(f, name)
        Dim m As MethodInfo = GetType(LinkLabel).GetMethod("OnLinkClicked", BindingFlags.NonPublic Or BindingFlags.Instance)
        m.Invoke(link, {New LinkLabelLinkClickedEventArgs(If(link.Links.Count > 0, link.Links(0), New LinkLabel.Link()))})
    End Sub
End Class
