''' <summary>
''' Dialog for editing a username and password held in a CDHCPropertyBag. The constructor copies the
''' bag's stored values into the text boxes and localizes the captions. The OK link validates the
''' fields unless AllowBlanks is set, writes the values back, calls Save and closes with OK. Cancel
''' closes without touching the bag. Setting InvalidPassword to True before showing the form inserts
''' a red warning above the input panel.
''' </summary>
Friend Class FtpCredentialsForm
    Private _propertyBag As CDHCPropertyBag
    Private _context As Eltelix.PIA.RE7.BBInterfaces.IBBSessionContext
    Private _allowBlanks As Boolean
    Private _invalidPassword As Boolean

    Public Property AllowBlanks() As Boolean
        Get
            Return _allowBlanks
        End Get
        Set(ByVal value As Boolean)
            _allowBlanks = value
        End Set
    End Property

    Public Property InvalidPassword() As Boolean
        Get
            Return _invalidPassword
        End Get
        Set(ByVal value As Boolean)
            _invalidPassword = value

            If _invalidPassword = True Then
                ' The gap between lblInfo's bottom and pnlInput's top sets how far the panel moves
                ' down and the form grows, which frees a strip at the panel's old top for the
                ' warning. Example: lblInfo at 10 with height 20 and the panel at 40 give a gap of
                ' 10, so the panel moves to 50 and the warning sits at 40.
                Dim differenceY As Integer = pnlInput.Top - (lblInfo.Top + Me.lblInfo.Height)
                Dim TopY As Integer = pnlInput.Top

                pnlInput.Top += differenceY

                Me.Height += differenceY

                Dim lblWarning As New Label()
                lblWarning.Top = TopY
                lblWarning.Left = lblInfo.Left
                lblWarning.Width = lblInfo.Width
                ' The text is built from the current captions, lowercased and stripped of colons,
                ' so "Username:" becomes "username" and any captions localized in the constructor
                ' carry through.
                lblWarning.Text = String.Format("Invalid {0} or {1}.", lblUsername.Text.ToLower().Replace(":", String.Empty), lblPassword.Text.ToLower().Replace(":", String.Empty))
                lblWarning.ForeColor = Color.Red
                lblWarning.BackColor = Color.Transparent
                Me.Controls.Add(lblWarning)
            Else

            End If
        End Set
    End Property

    Public Sub New()
        InitializeComponent()
    End Sub

    Public Sub New(ByVal context As Eltelix.PIA.RE7.BBInterfaces.IBBSessionContext, ByVal propertyBag As CDHCPropertyBag)
        ' Chains to the parameterless constructor so the designer controls exist before they are
        ' filled.
        Me.New()
        Me._context = context
        Me._propertyBag = propertyBag

        ' propertyBag must not be Nothing here, because its stored credentials prefill the fields.
        Me.txtUser.Text = _propertyBag.Username
        Me.txtPwd.Text = _propertyBag.Password

        Me.lblCreateCreds.Text = "Don't know your credentials? Click here to retrieve them."

        Common.LocalizeControlCaptions(_context, Me)
    End Sub

    Private Sub lblCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Both link labels gain a border on hover and lose it on leave, so they look like buttons; the
    ''' type check ignores any other sender.
    ''' </summary>
    Private Sub ButtonHandler_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblCancel.MouseEnter, lblOK.MouseEnter
        If TypeOf sender Is LinkLabel Then
            Dim lbl As LinkLabel = DirectCast(sender, LinkLabel)
            lbl.BorderStyle = BorderStyle.FixedSingle
        End If

    End Sub

    Private Sub ButtonHandler_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblCancel.MouseLeave, lblOK.MouseLeave
        If TypeOf sender Is LinkLabel Then
            Dim lbl As LinkLabel = DirectCast(sender, LinkLabel)
            lbl.BorderStyle = BorderStyle.None
        End If
    End Sub

    Private Sub lblCreateCreds_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblCreateCreds.LinkClicked
        System.Diagnostics.Process.Start("https://accounts.example/profile/myaccount.aspx")
    End Sub

    Private Sub lblOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblOK.Click
        Try
            ' Without a bag, clicking OK does nothing and the form stays open.
            If _propertyBag IsNot Nothing Then
                If Not ValidateForm() Then
                    Exit Sub
                End If

                ' Only the username is trimmed; the password is stored exactly as typed.
                _propertyBag.Username = Trim(Me.txtUser.Text)
                _propertyBag.Password = Me.txtPwd.Text
                _propertyBag.Save()

                Me.DialogResult = Windows.Forms.DialogResult.OK
                Me.Close()

            End If
        Catch ex As Exception
            ' A failure in Save or validation is shown in a message box, and the dialog stays
            ' open.
            MessageBox.Show(ex.Message, _context.MsgBoxCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    Private Sub txtUser_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtUser.LostFocus
        txtUser.Text = Trim(txtUser.Text)
    End Sub

    Private Function ValidateField(ByVal label As Label, ByVal textBox As TextBox) As Boolean
        ' Only empty text fails here; a username of spaces becomes empty once the trim on losing
        ' focus has run.
        If String.IsNullOrEmpty(textBox.Text) Then
            MessageBox.Show(Common.GetBBStandardString(_context, CType(2, Eltelix.PIA.RE7.RELibA.BBStringKeys)) & ":  " & label.Text.Replace(":", String.Empty), _context.MsgBoxCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False
        Else
            Return True
        End If
    End Function

    Private Function ValidateForm() As Boolean
        ' AllowBlanks skips both checks; otherwise the username is checked first, so one click
        ' shows at most one message.
        If (AllowBlanks) Then Return True
        If Not ValidateField(Me.lblUsername, Me.txtUser) Then Return False
        If Not ValidateField(Me.lblPassword, Me.txtPwd) Then Return False
        Return True
    End Function

End Class
