''' <summary>W2-2: the options dialog (login, EIN attribute type, test connection) and the account check.</summary>
<Collection("NPC")>
Public Class OptionsTests

    ''' <summary>
    ''' Fixture shared by every test in the NPC collection, so a database change one test makes
    ''' stays visible to the others unless that test undoes it.
    ''' </summary>
    Private ReadOnly _npc As NpcFixture

    Public Sub New(ByVal npc As NpcFixture)
        _npc = npc
    End Sub

    <Fact>
    Public Sub W2_2_OptionsAreSavedToTheTextStreamReadBackAndTheConnectionIsTested()
        ' Adds an attribute type described "Tax ID" and reads back its new identity; the saved
        ' options must then name exactly this id as the EIN attribute.
        Dim taxId As Integer = CInt(_npc.Scalar("insert into dbo.ATTRIBUTETYPES (DESCRIPTION, RECORDTYPE, TYPEOFDATA, SEQUENCE) values (@p0, 1, 1, 2); select SCOPE_IDENTITY()", "Tax ID"))
        Dim messages As New List(Of String)
        ' Nothing gives DateTime.MinValue, so any other value below means the click has already
        ' been sent.
        Dim clicked As DateTime = Nothing
        Dim saved As Boolean = Host.Run("User1", 0, True,
            Sub(f)
                ' The callback may run more than once, so message boxes are recorded and closed
                ' first and the dialog is filled only on the first pass.
                If IsMessageBox(f) Then
                    messages.Add(MessageText(f))
                    f.Close()
                    Return
                End If
                ' After the click, later calls only wait; if the dialog is still open ten seconds
                ' on, the click never reached OK and the test fails.
                If clicked <> Nothing Then
                    Assert.True(DateTime.Now - clicked < TimeSpan.FromSeconds(10), "the mouse click on OK was lost")
                    Return
                End If
                Member(f, "txtUser").Text = "npc-paid"
                Member(f, "txtPwd").Text = "paid-pw"
                Dim combo As ComboBox = Member(f, "attributeCombo")
                ' FindIndex yields -1 when no item reads "Tax ID", which leaves the combo with no
                ' selection.
                combo.SelectedIndex = combo.Items.Cast(Of Object)().ToList().FindIndex(Function(i) i.ToString() = "Tax ID")
                ' Tests the connection; the single message box it raises must report success.
                Raise(f, "LinkLabel1_LinkClicked", New LinkLabelLinkClickedEventArgs(Nothing))
                ' OK clicked with the mouse (X events, through the label's MouseEnter) as a user does.
                Dim ok As Control = Member(f, "lblOK")
                ' The label's centre by integer halves, turned into screen coordinates: a 75 by 20
                ' label gives the offset (37, 10).
                Dim p As Drawing.Point = ok.PointToScreen(New Drawing.Point(ok.Width \ 2, ok.Height \ 2))
                Diagnostics.Process.Start("xdotool", "mousemove " & p.X & " " & p.Y & " sleep 1 click 1")
                clicked = DateTime.Now
            End Sub)
        Assert.True(saved)
        ' Assert.Single also fails if any further message box appeared during the run.
        Assert.Contains("succeeded", Assert.Single(messages))
        Dim options As String = _npc.Options(2)
        Assert.Contains("<UserName>npc-paid</UserName>", options)
        Assert.Contains("<EinAttribute>" & taxId & "</EinAttribute>", options)

        ' A second run reopens the dialog to show that the saved login, the password and the
        ' combo's text are loaded back.
        Dim shown As String = Nothing
        Dim reopened As Boolean = Host.Run("User1", 0, True,
            Sub(f)
                shown = Member(f, "txtUser").Text & "|" & Member(f, "txtPwd").Text & "|" & Member(f, "attributeCombo").Text
                Raise(f, "lblCancel_Click", EventArgs.Empty)
            End Sub)
        ' Cancel makes the run return False.
        Assert.False(reopened)
        Assert.Equal("npc-paid|paid-pw|Tax ID", shown)
    End Sub

    <Fact>
    Public Sub W2_2_WithoutOrganizationAttributeTypesTheOptionsOpenAndSaveTheLogin()
        ' Seeds a different login so the saved one can be seen replacing it.
        _npc.SaveOptions("User1", "npc-unpaid", "unpaid-pw")
        ' A database whose attribute types are all for other record types.
        _npc.Scalar("update dbo.ATTRIBUTETYPES set RECORDTYPE = 101 where RECORDTYPE = 1")
        ' The Finally puts the record type back even when an assertion fails, because the other
        ' tests in the collection read the same table.
        Try
            Dim saved As Boolean = Host.Run("User1", 0, True,
                Sub(f)
                    Member(f, "txtUser").Text = "npc-paid"
                    Member(f, "txtPwd").Text = "paid-pw"
                    ' OK is raised without testing the connection first; the save must still
                    ' succeed.
                    Raise(f, "lblOK_Click", EventArgs.Empty)
                End Sub)
            Assert.True(saved)
            Assert.Contains("<UserName>npc-paid</UserName>", _npc.Options(2))
            ' With no attribute type to choose, the EIN attribute is saved as 0.
            Assert.Contains("<EinAttribute>0</EinAttribute>", _npc.Options(2))
        Finally
            _npc.Scalar("update dbo.ATTRIBUTETYPES set RECORDTYPE = 1 where RECORDTYPE = 101")
        End Try
    End Sub

    <Fact>
    Public Sub W2_2_ThePasswordIsStoredEncryptedAndShownAgainWhenTheOptionsReopen()
        _npc.SaveOptions("User1", "npc-unpaid", "unpaid-pw")
        Dim saved As Boolean = Host.Run("User1", 0, True,
            Sub(f)
                Member(f, "txtUser").Text = "npc-paid"
                Member(f, "txtPwd").Text = "paid-pw"
                Raise(f, "lblOK_Click", EventArgs.Empty)
            End Sub)
        Assert.True(saved)
        Assert.Contains("<UserName>npc-paid</UserName>", _npc.Options(2))
        ' The password must not appear as plain text in the stored options, yet reopening below
        ' must show it again.
        Assert.DoesNotContain("paid-pw", _npc.Options(2))

        Dim shown As String = Nothing
        Host.Run("User1", 0, True,
            Sub(f)
                shown = Member(f, "txtPwd").Text
                Raise(f, "lblCancel_Click", EventArgs.Empty)
            End Sub)
        Assert.Equal("paid-pw", shown)
    End Sub

    <Fact>
    Public Sub TheServiceRefusesUnknownAndUnpaidAccounts_OptionsStayUnsavedAndTheViewerSaysSo()
        ' First, the viewer on record 2 with an unpaid login must show its own subscription
        ' message.
        _npc.SaveOptions("Supervisor", "npc-unpaid", "unpaid-pw")
        Dim viewerMessage As String = Nothing
        Host.Run("Supervisor", 2, False,
            Sub(f)
                If IsMessageBox(f) Then
                    viewerMessage = MessageText(f)
                    f.Close()
                End If
            End Sub)
        Assert.Contains("no paid subscription", viewerMessage)

        _npc.SaveOptions("Supervisor", "npc-paid", "paid-pw")
        ' Snapshot of the stored options; it must be unchanged after both refused logins.
        Dim before As String = _npc.Options(1)
        Dim messages As New List(Of String)
        Dim saved As Boolean = Host.Run("Supervisor", 0, True,
            Sub(f)
                If IsMessageBox(f) Then
                    messages.Add(MessageText(f))
                    f.Close()
                    Return
                End If
                Member(f, "txtUser").Text = "nobody"
                Member(f, "txtPwd").Text = "guess"
                ' An unknown account: the check fails and the dialog must stay open.
                Raise(f, "lblOK_Click", EventArgs.Empty)
                Assert.True(f.Visible)
                Member(f, "txtUser").Text = "npc-unpaid"
                Member(f, "txtPwd").Text = "unpaid-pw"
                ' The unpaid account fails too, then Cancel closes the dialog, so the run returns
                ' False.
                Raise(f, "lblOK_Click", EventArgs.Empty)
                Raise(f, "lblCancel_Click", EventArgs.Empty)
            End Sub)
        Assert.False(saved)
        ' One message per refused login, in order; only the second, for the unpaid account,
        ' mentions the subscription.
        Assert.Equal(2, messages.Count)
        Assert.All(messages, Sub(m) Assert.Contains("connection to the Charity Eligibility server failed", m))
        Assert.DoesNotContain("no paid subscription", messages(0))
        Assert.Contains("no paid subscription", messages(1))
        Assert.Equal(before, _npc.Options(1))
    End Sub

End Class
