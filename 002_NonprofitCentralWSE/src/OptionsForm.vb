' Options dialog that loads the saved user name, password and EIN attribute type from a
' NonprofitCentralPropertyBag, lets the user edit them, and writes them back on OK. The form
' itself implements ICredentials and is handed to Utility.GetProxy, and GetCredential answers from
' the text boxes as currently typed, so a connection test uses the unsaved entries. The bag is
' created by the session-context constructor and read in Load, so that constructor must run before
' the form is shown; the bag is disposed when the form closes.
Imports System.Net
Imports Eltelix.PIA.RE7.BBInterfaces
Imports Eltelix.PIA.RE7.SuperData7_2

Partial Friend Class OptionsForm : Inherits Form : Implements System.Net.ICredentials

    Private _sessionContext As IBBSessionContext
    Private _bag As NonprofitCentralPropertyBag
    Private _serialNumber As String = ""
    Private _userName As String = ""
    ''' <summary>
    ''' When True, Activated puts focus on the user box, and OK always runs a connection test, even
    ''' if nothing was edited.
    ''' </summary>
    Private _handlingAuthenticationError As Boolean

    Private Class ComboItem
        Public Display As String
        Public Value As Long

        Public Overrides Function ToString() As String
            Return Display
        End Function
    End Class

    Private ReadOnly Property SelectedAttribute() As Long
        Get
            ' The drop-down list style keeps a selection once LoadAttributeCombo has set one. With
            ' no attribute types there is none, which counts as no EIN attribute (0).
            If attributeCombo.SelectedItem Is Nothing Then Return 0
            Return DirectCast(attributeCombo.SelectedItem, ComboItem).Value
        End Get
    End Property

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Public Sub New(ByVal sessionContext As IBBSessionContext)
        Me.New(sessionContext, False)
    End Sub

    ''' <summary>
    ''' Chains to the parameterless constructor first so that InitializeComponent has created the
    ''' controls before the caption is set.
    ''' </summary>
    Public Sub New(ByVal sc As IBBSessionContext, ByVal handlingAuthenticationError As Boolean)
        Me.New()
        _sessionContext = sc
        _bag = New NonprofitCentralPropertyBag(_sessionContext)
        _handlingAuthenticationError = handlingAuthenticationError
        Me.Text = My.Resources.Content.WebServiceName + " - Options"
    End Sub

    ''' <summary>
    ''' Pings the service with a database connect and counts success only when the reply echoes the
    ''' exact input string. Failure is always reported, whatever displaySuccessMessage is.
    ''' Exceptions are caught and shown with their message, and the result is False.
    ''' </summary>
    Private Function TestConnection(ByVal displaySuccessMessage As Boolean) As Boolean

        Dim retVal As Boolean = False

        Dim input As String = "Test connection"

        Dim pingRequest As New NonprofitCentralServiceProxy.PingRequest()
        pingRequest.ClientAppInfo = Utility.GetClientAppInfo()
        pingRequest.ConnectToDatabase = True
        pingRequest.MessageToEcho = input

        Try
            Dim pingReply As NonprofitCentralServiceProxy.PingReply = Utility.GetProxy(Me).Ping(pingRequest)
            If pingReply.EchoedMessage = input Then
                retVal = True
                If displaySuccessMessage Then MessageBox.Show(My.Resources.Content.ConnectionSuccessful, My.Resources.Content.WebServiceName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                MessageBox.Show(My.Resources.Errors.ConnectionUnsuccessful, My.Resources.Content.WebServiceName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch e As Exception
            MessageBox.Show(My.Resources.Errors.ConnectionUnsuccessful + vbCrLf + vbCrLf + e.Message, My.Resources.Content.WebServiceName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try

        Return retVal
    End Function

    ''' <summary>
    ''' Fills the combo with attribute types of record type 1, sorted by description, and selects
    ''' the saved EIN attribute. For example, with rows A(5) and B(9) and a saved value of 9, idx
    ''' becomes 1. If no row matches, idx stays 0 and the first item is selected.
    ''' </summary>
    Private Sub LoadAttributeCombo()
        Dim SQLStmt As String
        Dim rstEIN As CDataSet
        Dim idx As Integer = 0

        Dim SD As CSuperData
        SD = _sessionContext.SuperData(Utility.GetSDLK)

        SQLStmt = String.Format("select ATTRIBUTETYPESID,DESCRIPTION from {0}ATTRIBUTETYPES where RECORDTYPE = 1 order by DESCRIPTION", SD.Schema.ToString)
        rstEIN = SD.DataSets.Add(SQLStmt, sudRecordsetFlags.sudOpenStaticReadOnly, "")
        While Not rstEIN.Eof
            Dim item As New ComboItem()
            item.Display = rstEIN.FastFields(1).ToString()
            item.Value = CInt(rstEIN.FastFields(0))
            If item.Value = _bag.EinAttribute Then
                idx = attributeCombo.Items.Add(item)
            Else
                attributeCombo.Items.Add(item)
            End If
            rstEIN.MoveNext()
        End While
        rstEIN.closeDS()
        ' Releases the recordset's COM reference as soon as it is done with, rather than leaving
        ' it to garbage collection.
        If System.Runtime.InteropServices.Marshal.IsComObject(rstEIN) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(rstEIN)
        ' With no rows, the empty list is left without a selection.
        If attributeCombo.Items.Count > 0 Then
            attributeCombo.SelectedIndex = idx
        End If
    End Sub

    Public Function GetCredential(ByVal uri As System.Uri, ByVal authType As String) As System.Net.NetworkCredential Implements System.Net.ICredentials.GetCredential
        Dim origUserName As String = txtUser.Text
        Dim userName As String
        Dim password As String = txtPwd.Text
        Dim domain As String = String.Empty
        If origUserName.Contains("\") Then
            Dim vals() As String
            vals = origUserName.Split(New Char() {"\"c}, 2)
            userName = vals(1)
            domain = vals(0)
        Else
            userName = origUserName
        End If
        Return New NetworkCredential(userName, password, domain)
    End Function

#Region " Events "

    Private Sub OptionsForm_Activated(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Activated
        If _handlingAuthenticationError Then
            ' Errors from setting focus are swallowed so that activation never fails.
            Try
                Me.txtUser.Focus()
            Catch ex As Exception
            End Try
        End If
    End Sub


    Private Sub OptionsForm_Closed(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Closed
        If _bag IsNot Nothing Then
            _bag.Dispose()
        End If
    End Sub

    Private Sub OptionsForm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        txtUser.Text = _bag.UserName
        txtPwd.Text = _bag.Password
        LoadAttributeCombo()
    End Sub

#Region " Mouse Events "

    ''' <summary>
    ''' Moving over the form itself clears both hover borders.
    ''' </summary>
    Private Sub OptionsForm_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs) Handles MyBase.MouseMove
        lblOK.BorderStyle = BorderStyle.None
        lblCancel.BorderStyle = BorderStyle.None
    End Sub

    Private Sub lblOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lblOK.Click
        ' Only a credential change, or an authentication-error session, triggers a test. If only
        ' the attribute changed, optionsChanged is True and authentication is False, so the values
        ' are saved without a ping. In an error session with nothing edited, the test runs but
        ' nothing is saved.
        Dim optionsChanged As Boolean = txtUser.Text <> _bag.UserName OrElse txtPwd.Text <> _bag.Password OrElse SelectedAttribute <> _bag.EinAttribute
        Dim authentication As Boolean = _handlingAuthenticationError OrElse txtUser.Text <> _bag.UserName OrElse txtPwd.Text <> _bag.Password

        Dim continueOK As Boolean = True
        If optionsChanged Or authentication Then
            If authentication Then
                continueOK = TestConnection(False)
            End If
            ' A failed test leaves continueOK False, so nothing is saved and the dialog stays open
            ' for another try.
            If continueOK And optionsChanged Then
                _bag.UserName = txtUser.Text
                _bag.Password = txtPwd.Text
                _bag.EinAttribute = SelectedAttribute
                _bag.Save()
            End If
        End If

        If continueOK Then
            Me.DialogResult() = DialogResult.OK
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Gives the hovered label a border and clears the other label's border, so that at most one
    ''' label looks highlighted.
    ''' </summary>
    Private Sub lblOK_MouseEnter(ByVal sender As Object, ByVal e As EventArgs) Handles lblOK.MouseEnter
        If Type.GetType("Mono.Runtime") IsNot Nothing Then Return ' Mono: a new border recreates the label's window and loses the click
        lblOK.BorderStyle = BorderStyle.FixedSingle
        lblCancel.BorderStyle = BorderStyle.None
    End Sub

    Private Sub lblOK_MouseLeave(ByVal sender As Object, ByVal e As EventArgs) Handles lblOK.MouseLeave
        lblOK.BorderStyle = BorderStyle.None
    End Sub

    Private Sub lblCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lblCancel.Click
        Me.DialogResult() = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub lblCancel_MouseEnter(ByVal sender As Object, ByVal e As EventArgs) Handles lblCancel.MouseEnter
        If Type.GetType("Mono.Runtime") IsNot Nothing Then Return ' Mono: a new border recreates the label's window and loses the click
        lblOK.BorderStyle = BorderStyle.None
        lblCancel.BorderStyle = BorderStyle.FixedSingle
    End Sub

    Private Sub lblCancel_MouseLeave(ByVal sender As Object, ByVal e As EventArgs) Handles lblCancel.MouseLeave
        lblCancel.BorderStyle = BorderStyle.None
    End Sub

    ''' <summary>
    ''' Runs the connection test with the success message shown, so the user gets feedback either
    ''' way.
    ''' </summary>
    Private Sub LinkLabel1_LinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs)
        TestConnection(True)
    End Sub

    Private Sub LinkLabel1_Click(ByVal sender As Object, ByVal e As EventArgs)
        TestConnection(True)
    End Sub

#End Region

#End Region

End Class
