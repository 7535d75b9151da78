' Modal dialog that asks for a folder or a file for one of three transfers, chosen by the Action
' passed to the constructor: a folder for saving a request (Upload), a folder for extracting extra
' response files (Extract), or an existing response file (Download). The action picks the
' captions, the message texts, which picker the edit box button opens and how LocationIsValid
' judges the entry. OK copies the edit box text into _fileLocation and closes only if it
' validates. The caller should then read Canceled and FileLocation, because Canceled stays True
' for every other way of closing.
Partial Friend Class SneakerNetTransferProtocolForm
    Inherits System.Windows.Forms.Form

    Private _service As Service
    Private _sc As Eltelix.PIA.RE7.BBInterfaces.IBBSessionContext

    ''' <summary>
    ''' The action is stored before the load handler runs because both the messages built here and
    ''' the captions chosen on load branch on it; with Unspecified, ZERO_LENGTH_MESSAGE is never
    ''' assigned.
    ''' </summary>
    Sub New(ByVal service As Service, _
             ByVal action As Action)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        _service = service
        _sc = service.SessionContext
        _action = action
        sedFileLocation.Style = RE7_SCWrap.BitmapStyles.I_SUPEREDIT_STYLE_REGISTRYDATA

        If _action = Action.Upload Then
            ZERO_LENGTH_MESSAGE = Common.Localize(_sc, "Please select " & _
                "a folder to which the request file can be saved.")
        ElseIf _action = Action.Extract Then
            ZERO_LENGTH_MESSAGE = Common.Localize(_sc, "Please select " & _
                "a folder to which the addtional files can be saved.")
        ElseIf _action = Action.Download Then
            ZERO_LENGTH_MESSAGE = Common.Localize(_sc, "Please select " & _
                "the location where the response file you received from " & _
                "Eltelix can be found.")
        End If

        ' Every invalid-location prompt ends with the same action-specific instruction shown for
        ' an empty entry.
        INVALID_PATH_MESSAGE = Common.Localize(_sc, _
            "The location specified is invalid.  ") & ZERO_LENGTH_MESSAGE

    End Sub

    Private _action As Action = Action.Unspecified
    Public Enum Action
        Unspecified
        Upload
        Download
        Extract
    End Enum
    ''' <summary>
    ''' Starts True and is cleared only after a valid OK, so closing through Cancel or the window
    ''' frame still reports a cancel.
    ''' </summary>
    Private _canceled As Boolean = True
    Public ReadOnly Property Canceled() As Boolean
        Get
            Return _canceled
        End Get
    End Property
    ''' <summary>
    ''' Holds the last text read on OK; for Upload and Extract, a valid entry is stored with a
    ''' trailing backslash.
    ''' </summary>
    Private _fileLocation As String = ""
    Public ReadOnly Property FileLocation() As String
        Get
            Return _fileLocation
        End Get
    End Property
    Private ZERO_LENGTH_MESSAGE As String
    Private INVALID_PATH_MESSAGE As String

    ''' <summary>
    ''' Drops the session context, which Load and every validation message read, so call it only
    ''' once the dialog is finished.
    ''' </summary>
    Public Sub ReleaseUnmanagedResources()
        _sc = Nothing
    End Sub

    ''' <summary>
    ''' Help is shown only for Upload and Download, but Handled is set for every action, so the
    ''' request is not passed on in any case.
    ''' </summary>
    Private Sub SneakerNetTransferProtocolForm_HelpRequested(ByVal sender As System.Object, ByVal helpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        If _action = Action.Upload Then
            Help.ShowHelp(Me, Common.g_helpFile, HelpNavigator.TableOfContents)
        ElseIf _action = Action.Download Then
            Help.ShowHelp(Me, Common.g_helpFile, HelpNavigator.TableOfContents)
        End If
        helpevent.Handled = True
    End Sub

    Private Sub SneakerNetTransferProtocolForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Common.CenterFormOnMain(_sc, Me)

        ' Only Upload swaps the instruction label for the information panel with its link;
        ' Download pre-fills the edit box so the expected file name is already suggested.
        If _action = Action.Upload Then
            Me.Text = "Save Request File"
            btnOK.Text = "&Save"
            lblInstructions.Visible = False
            pnlInfo.Visible = True
            pnlLabel1.Text = Common.Localize(_sc, "The Data Health Center is unable to accept requests at this time.  ")
            pnlLabel1.Text &= Common.Localize(_sc, "We apologize for the inconvenience.  ")
            pnlLabel1.Text &= Common.Localize(_sc, "To submit your data to Eltelix for processing, please follow the steps in KB Article:")
            pnlKBLink.Text = "http://kb.example/articles/Article/98545"
            pnlLabel2.Text = Common.Localize(_sc, "Thank you for your patience.")
            fbd.Description = Common.Localize(_sc, "Specify a folder on your workstation or network to which the request file can be saved.")
        ElseIf _action = Action.Extract Then
            Me.Text = "Extract Response Files"
            btnOK.Text = "&Extract"
            lblInstructions.Text = Common.Localize(_sc, "The response downloaded contains additional files, apart from the data required ")
            lblInstructions.Text &= Common.Localize(_sc, "to update your database, which provide more information about that data. ")
            lblInstructions.Text &= Common.Localize(_sc, "Specify a folder on your workstation or network to which these files can be extracted and saved.")
            fbd.Description = Common.Localize(_sc, "Specify a folder on your workstation or network to which these additional files can be saved.")
        ElseIf _action = Action.Download Then
            Me.Text = "Manual Data Return"
            btnOK.Text = "&Accept"
            lblInstructions.Text = Common.Localize(_sc, "If you have received a response file from Eltelix by a means other than that provided ")
            lblInstructions.Text &= Common.Localize(_sc, "by the Data Health Center, specify its location on your workstation or network below and click ")
            lblInstructions.Text &= Common.Localize(_sc, "Accept to bring that file into the Data Health Center and enable it to be used to update ")
            lblInstructions.Text &= Common.Localize(_sc, "your Raiser's Edge database.  The file is compressed; do not attempt to decompress it first, ")
            lblInstructions.Text &= Common.Localize(_sc, "as this will interfere with its use.")
            sedFileLocation.CtlText = Common.ChangeExtension(_service.CurrentRequest.Response.FileName, ".zip")
            ofd.Title = Common.Localize(_sc, "Locate Response File")
        End If

    End Sub

    ''' <summary>
    ''' A null control text is treated as empty, so LocationIsValid shows the empty-entry prompt
    ''' rather than failing on Length.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If sedFileLocation.CtlText Is Nothing Then
            _fileLocation = ""
        Else
            _fileLocation = sedFileLocation.CtlText
        End If
        ' On failure the form stays open and the user can edit the entry and press OK again.
        If LocationIsValid() Then
            _canceled = False
            Me.Close()
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Upload and Extract browse for folders; any other action, including Download, uses the file
    ''' picker, seeded with the current text so it opens at that name.
    ''' </summary>
    Private Sub sedFileLocation_ButtonClick(ByVal sender As Object, ByVal e As AxRE7_SCWrap.__SuperEditWrapper_ButtonClickEvent) Handles sedFileLocation.ButtonClick
        If _action = Action.Upload Or _action = Action.Extract Then
            If fbd.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                sedFileLocation.CtlText = fbd.SelectedPath
            End If
        Else
            ofd.FileName = sedFileLocation.CtlText
            If ofd.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                sedFileLocation.CtlText = ofd.FileName
            End If
        End If
    End Sub

    ''' <summary>
    ''' Shows at most one message per call and returns True only for an accepted location, possibly
    ''' rewriting _fileLocation first.
    ''' </summary>
    Private Function LocationIsValid() As Boolean
        LocationIsValid = False
        ' The empty check runs first; after it, any forward slash rejects the entry, so "C:/out"
        ' fails before it is checked on disk.
        If _fileLocation.Length = 0 Then
            MessageBox.Show(ZERO_LENGTH_MESSAGE, _
                _sc.MsgBoxCaption, _
                MessageBoxButtons.OK, _
                MessageBoxIcon.Asterisk)
        ElseIf _fileLocation.IndexOf("/") >= 0 Then
            MessageBox.Show(INVALID_PATH_MESSAGE, _
                _sc.MsgBoxCaption, _
                MessageBoxButtons.OK, _
                MessageBoxIcon.Asterisk)
        Else
            Dim fi As New System.IO.FileInfo(_fileLocation)
            If _action = Action.Upload Or _action = Action.Extract Then
                ' A root such as "C:\" has no parent, so Directory is Nothing and the entry goes
                ' straight to the attribute check; other paths need an existing parent.
                If fi.Directory Is Nothing OrElse fi.Directory.Exists Then
                    ' The entry passes only when its attributes are non-negative and include the
                    ' Directory flag, so an existing file name is rejected for the folder actions.
                    If fi.Attributes > -1 Then
                        If (fi.Attributes And System.IO.FileAttributes.Directory) = System.IO.FileAttributes.Directory Then
                            ' Ensures a separator so callers can append a file name: "C:\Out"
                            ' becomes "C:\Out\", while "C:\Out\" is left unchanged.
                            _fileLocation &= IIf(_fileLocation.EndsWith("\"), "", "\")
                            LocationIsValid = True
                        End If
                    End If
                End If
                ' A single message covers every failed folder check above.
                If Not LocationIsValid Then
                    MessageBox.Show(INVALID_PATH_MESSAGE, _
                        _sc.MsgBoxCaption, _
                        MessageBoxButtons.OK, _
                        MessageBoxIcon.Asterisk)
                End If
            ElseIf _action = Action.Download Then
                ' Download requires an existing file; a folder path fails because FileInfo.Exists
                ' is False for directories.
                If fi.Exists Then
                    LocationIsValid = True
                Else
                    MessageBox.Show(INVALID_PATH_MESSAGE, _
                        _sc.MsgBoxCaption, _
                        MessageBoxButtons.OK, _
                        MessageBoxIcon.Asterisk)
                End If
            End If
        End If
    End Function

    ''' <summary>
    ''' Opens the link label's text through the shell with its default handler.
    ''' </summary>
    Private Sub pnlKBLink_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles pnlKBLink.LinkClicked
        Process.Start(pnlKBLink.Text)
    End Sub
End Class
