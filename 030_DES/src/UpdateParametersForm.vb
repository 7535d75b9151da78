' A wizard-style dialog that gathers the options for a service's database update: processing mode,
' which queries to create, whether to preview or print a control report, where to save the import
' file and, for phone or email finder services, an alternate phone or email type. Back and Next
' move between tabs. Showing a tab recomputes which of those buttons are enabled, and showing the
' summary tab rebuilds its text. Submit checks the file location, and only a valid location clears
' Canceled and closes the form, so the caller should check Canceled before reading the other
' properties. ReleaseUnmanagedResources drops the session context once the caller is done.
Imports System.IO
Imports Eltelix.PIA.RE7
Imports Eltelix.PIA.RE7.BBInterfaces
Imports AxRE7_SCWrap

Partial Friend Class UpdateParametersForm

    Dim _sc As IBBSessionContext
    Dim _service As Service
    ''' <summary>
    ''' Set only when Submit is clicked. LocationIsValid may append a trailing backslash to it.
    ''' </summary>
    Dim _saveImportFileTo As String = ""
    ''' <summary>
    ''' Starts True, so closing through Cancel or the window's close box reports a cancel. Only a
    ''' submit with a valid location sets it False.
    ''' </summary>
    Dim _canceled As Boolean = True
    ''' <summary>
    ''' Filled in the constructor once _sc is available, because the text is localized through the
    ''' session context.
    ''' </summary>
    Dim INVALID_PATH_MESSAGE As String

    ''' <summary>
    ''' InitializeComponent must run before SetupControls, which writes to the controls. _service
    ''' and _sc must be set first because SetupControls and the localization read them.
    ''' </summary>
    Public Sub New(ByVal service As Service)
        MyBase.New()

        InitializeComponent()

        _service = service
        _sc = _service.SessionContext
        SetupControls()
        INVALID_PATH_MESSAGE = Common.Localize(_sc, "The location specified is invalid.  Please select a location to which the import file can be saved.")
    End Sub

#Region "Properties"
    ReadOnly Property AlternatePhoneEmailType() As String
        Get
            ' Nothing is selected when the phone/email panel was never loaded for this service,
            ' and the getter then returns an empty string.
            If cboPhoneEmailTypes.SelectedItem Is Nothing Then
                Return ""
            Else
                Return cboPhoneEmailTypes.SelectedItem.ToString
            End If
        End Get
    End Property

    ReadOnly Property Canceled() As Boolean
        Get
            Return _canceled
        End Get
    End Property
    ReadOnly Property CreateControlReport() As Boolean
        Get
            Return chkCreateControlReport.Checked
        End Get
    End Property
    ReadOnly Property CreateOutputQuery() As Boolean
        Get
            Return chkCreateOutputQuery.Checked
        End Get
    End Property
    ReadOnly Property CreateExceptionQuery() As Boolean
        Get
            Return chkCreateExceptionQuery.Checked
        End Get
    End Property
    ReadOnly Property ImportMode() As Service.ImportMode
        Get
            ' Exactly one of the two option buttons is expected to be checked. The assertion marks
            ' the case where neither is.
            If optBatch.Checked Then
                Return Service.ImportMode.Batch
            ElseIf optInteractive.Checked Then
                Return Service.ImportMode.Interactive
            Else
                Debug.Assert(False)
            End If
        End Get
    End Property
    ReadOnly Property SaveImportFileTo() As String
        Get
            Return _saveImportFileTo
        End Get
    End Property
    ReadOnly Property ReportAction() As Service.ReportAction
        Get
            If optPreview.Checked Then
                Return Service.ReportAction.Preview
            ElseIf optPrint.Checked Then
                Return Service.ReportAction.Print
            Else
                Debug.Assert(False)
            End If
        End Get
    End Property

#End Region

    Public Sub ReleaseUnmanagedResources()
        ' Call this only after the form is finished with. LocationIsValid and SetupControls both
        ' read _sc.
        _sc = Nothing
    End Sub

#Region "Form Events"
    Private Sub UpdateParametersForm_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        ' Restores the normal cursor whenever the form is activated, in case a wait cursor is
        ' current.
        Cursor.Current = Cursors.Default
    End Sub
    Private Sub UpdateParametersForm_HelpRequested(ByVal sender As Object, ByVal helpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        ' The help topic is looked up per service for the update-database context. Handled stops
        ' any further help handling.
        System.Windows.Forms.Help.ShowHelp(Me, Common.g_helpFile, HelpNavigator.TopicId, _service.HelpContextId(Common.HelpContext.UpdateDatabase).ToString)
        helpevent.Handled = True
    End Sub
    Private Sub UpdateParametersForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Common.CenterFormOnMain(_sc, Me)
    End Sub
    ''' <summary>
    ''' A tab page's VisibleChanged fires as the selected tab changes, so every tab switch
    ''' recomputes the navigation buttons.
    ''' </summary>
    Private Sub tabGeneral_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tabGeneral.VisibleChanged
        EnableNavigationButtons()
    End Sub
    Private Sub tabOptions_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tabOptions.VisibleChanged
        EnableNavigationButtons()
    End Sub
    Private Sub tabSummary_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tabSummary.VisibleChanged
        EnableNavigationButtons()
        ' The summary is rebuilt each time its tab appears, so it reflects any edits made on
        ' earlier tabs.
        If tabSummary.Visible Then
            ShowSummary()
        End If
    End Sub

#End Region

#Region "Control Events"
    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click
        ' EnableNavigationButtons keeps this in range by disabling Back on the first tab and Next
        ' on the last.
        tabs.SelectedIndex = tabs.SelectedIndex - 1
    End Sub
    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        tabs.SelectedIndex = tabs.SelectedIndex + 1
    End Sub
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub
    Private Sub btnSubmit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSubmit.Click
        ' CtlText can be Nothing, and the stored path then becomes an empty string, which means no
        ' import file is saved.
        _saveImportFileTo = CStr(IIf(sedFileLocation.CtlText Is Nothing, "", sedFileLocation.CtlText))

        If LocationIsValid() Then
            _canceled = False
            Me.Close()
        Else
            ' LocationIsValid has already shown its message. This returns the user to the first
            ' tab with the path text selected, and any failure while repositioning is swallowed.
            Try
                tabs.SelectedIndex = 0
                sedFileLocation.SelStart = 0
                sedFileLocation.SelLength = sedFileLocation.CtlText.Length
                sedFileLocation.Focus()
            Catch ex As Exception
                'ignore
            End Try
        End If
    End Sub
    Private Sub chkCreateControlReport_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCreateControlReport.CheckedChanged
        ' The Preview/Print choice only applies when a control report is requested.
        pnlPreviewPrint.Enabled = chkCreateControlReport.Checked
    End Sub
    Private Sub sedFileLocation_ButtonClick(ByVal sender As System.Object, ByVal e As AxRE7_SCWrap.__SuperEditWrapper_ButtonClickEvent) Handles sedFileLocation.ButtonClick
        ' The save dialog starts from the current text. Only OK replaces it, so a cancelled dialog
        ' leaves the field unchanged.
        sfd.FileName = sedFileLocation.CtlText
        If sfd.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
            sedFileLocation.CtlText = sfd.FileName
        End If
    End Sub

#End Region

#Region "Procedures and Functions"
    Private Sub EnableNavigationButtons()
        ' With three tabs, index 0 disables Back and index 2 (TabCount - 1) disables Next.
        btnBack.Enabled = tabs.SelectedIndex > 0
        btnNext.Enabled = tabs.SelectedIndex < tabs.TabCount - 1
    End Sub
    Private Sub LoadPhoneCombo(ByRef cbo As ComboBox, _
            ByVal phoneType As Eltelix.PIA.RE7.BBInterfaces.EST_PhoneType)
        Dim pFormat As EST_PhoneFormat
        Dim pType As EST_PhoneType
        Dim cte As Common.CodeTableEntry

        ' A blank entry with Id 0 always comes first and stands for "no alternate type".
        ' ShowSummary reports Id 0 as no type selected.
        cbo.Items.Add(New Common.CodeTableEntry(0, ""))

        Dim cct As RELibB.CCodeTablesServer = Nothing
        Dim ex As Exception = Nothing
        Try
            ' Any exception is held in ex and rethrown only after the Finally block has called
            ' CloseDown and released the COM object.
            cct = CType(Common.CreateInSameApartment(_service.SessionContext, "RELibB7.CCodeTablesServer"), RELibB.CCodeTablesServer)
            cct.Init(_service.SessionContext)

            ' The array is two-dimensional. Row 0 holds each entry's id, row 1 its description,
            ' and each column is one code table entry.
            Dim saPhone As Array = cct.CodeTableGetDataArray(BBInterfaces.ECodeTableNumbers.GIFT_TABLE_PHONE_TYPE_CODE, False, True)

            For i As Integer = saPhone.GetLowerBound(1) To saPhone.GetUpperBound(1)
                ' Val returns 0 for a non-numeric id, so such entries, along with ids of zero or
                ' below, are skipped.
                If Val(saPhone(0, i)) > 0 Then
                    ' The phone type is derived from the description text. Only entries whose type
                    ' matches the requested phoneType are added.
                    cct.GetPhoneTypeAndFormat(CStr(saPhone(1, i)), pType, pFormat)
                    If pType = phoneType Then
                        cte = New Common.CodeTableEntry(CInt(saPhone(0, i)), CStr(saPhone(1, i)))
                        cbo.Items.Add(cte)
                    End If
                End If
            Next i

            cbo.SelectedIndex = 0
        Catch exCaught As Exception
            ex = exCaught
        Finally
            If Not cct Is Nothing Then
                cct.CloseDown()
                Marshal.ReleaseComObject(cct)
            End If
            cct = Nothing
            If Not ex Is Nothing Then
                Throw ex
            End If
        End Try
    End Sub

    ''' <summary>
    ''' An empty path is valid and shows no message. A path containing "/" is rejected. Otherwise
    ''' the path must parse, and its parent directory must exist, or it must have no parent, as with
    ''' a drive root. For example, "C:\Exports" naming an existing folder becomes "C:\Exports\",
    ''' "C:\Exports\out.txt" with an existing C:\Exports stays as typed, and "C:\Missing\out.txt"
    ''' fails.
    ''' </summary>
    Private Function LocationIsValid() As Boolean
        'validate path and file entry
        LocationIsValid = False

        If _saveImportFileTo.Length > 0 Then
            'Must NOT have parameters in the file name...
            If _saveImportFileTo.IndexOf("/") < 0 Then
                Dim fi As System.IO.FileInfo = Nothing
                ' A path that can't name a file, as with a character not allowed in paths or a
                ' misplaced colon, leaves fi Nothing and is rejected.
                Try
                    fi = New System.IO.FileInfo(_saveImportFileTo)
                Catch ex As Exception
                End Try
                ' Directory is Nothing for a root such as "C:\", which is accepted here.
                If fi IsNot Nothing AndAlso (fi.Directory Is Nothing OrElse fi.Directory.Exists) Then
                    LocationIsValid = True
                    'If a folder was provided, check to see if it is accessible.
                    If fi.Attributes > -1 Then
                        If (fi.Attributes And FileAttributes.Directory) = FileAttributes.Directory Then
                            ' A path naming an existing folder gets a trailing backslash, so the
                            ' stored value is read as a folder.
                            _saveImportFileTo &= IIf(_saveImportFileTo.EndsWith("\"), "", "\")
                        End If
                    End If
                End If
            End If
        Else
            Return True
        End If

        ' Every rejected non-empty path ends here with one message box. The function's return
        ' value is then False.
        If Not LocationIsValid Then
            MessageBox.Show(INVALID_PATH_MESSAGE, _sc.MsgBoxCaption, _
                MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False
        End If
    End Function
    Private Sub SetupControls()
        ' The label texts carry %1, %2 and %3 placeholders, which are filled in below for the
        ' phone or email variant and the service name.
        Me.Text = _service.Name & " Update"

        ' The alternate-type panel appears only for the phone and email finder services, and only
        ' below the version threshold. Otherwise the combo stays empty and AlternatePhoneEmailType
        ' returns an empty string.
        If (_service.Id = Common.ServiceId.PhoneFinder Or _service.Id = Common.ServiceId.EmailFinder) AndAlso _
                _sc.VersionInfo(BBVersionInfo.bbvieBBVersion) < 794 Then
            pnlPhoneEmailFinder.Visible = True
            If _service.Id = Common.ServiceId.PhoneFinder Then
                LoadPhoneCombo(cboPhoneEmailTypes, Eltelix.PIA.RE7.BBInterfaces.EST_PhoneType.ptPhone)
                lblPhoneEmailFinder.Text = lblPhoneEmailFinder.Text.Replace("%1", "phone number")
                lblPhoneEmailFinder.Text = lblPhoneEmailFinder.Text.Replace("%2", "Phone")
                lblPhoneEmailTypes.Text = lblPhoneEmailTypes.Text.Replace("%1", "Phone")
            ElseIf _service.Id = Common.ServiceId.EmailFinder Then
                LoadPhoneCombo(cboPhoneEmailTypes, Eltelix.PIA.RE7.BBInterfaces.EST_PhoneType.ptEmail)
                lblPhoneEmailFinder.Text = lblPhoneEmailFinder.Text.Replace("%1", "email address")
                lblPhoneEmailFinder.Text = lblPhoneEmailFinder.Text.Replace("%2", "Email")
                lblPhoneEmailTypes.Text = lblPhoneEmailTypes.Text.Replace("%1", "Email")
            End If
            lblPhoneEmailFinder.Text = lblPhoneEmailFinder.Text.Replace("%3", _service.Name)
        End If

        sedFileLocation.Style = RE7_SCWrap.BitmapStyles.bmNone

        ' Both wizard pictures come from the images folder under the root path, and the COM paths
        ' object is released straight after use.
        Dim paths As RELibA.CPaths = CType(Common.CreateInSameApartment(_sc, "RELibA7.CPaths"), RELibA.CPaths)
        wbiGeneral.PictureFile = paths.BBPath(RELibA.bbPaths.bbpBBRoot) & "images\MailCenter_Pre-Process.jpg"
        wbiSummary.PictureFile = paths.BBPath(RELibA.bbPaths.bbpBBRoot) & "images\MailCenter_Pre-Process.jpg"
        Marshal.ReleaseComObject(paths)
        paths = Nothing
        ' Runs last, after the placeholders have been replaced in the label texts.
        Common.LocalizeControlCaptions(_sc, Me)
    End Sub

    Private Sub ShowSummary()
        ' Assigning Text first clears the previous summary, so repeated visits never pile up
        ' lines.
        txtSummary.Text = "Summary of Criteria for " & _service.Name & " Update"
        With txtSummary
            .Text &= vbCrLf & vbCrLf & "Processing mode:  " & IIf(optBatch.Checked, "Batch", "Interactive")
            .Text &= vbCrLf & vbCrLf & "Create query of records updated?  " & IIf(chkCreateOutputQuery.Checked, "Yes", "No")
            .Text &= vbCrLf & vbCrLf & "Create query of exceptions?  " & IIf(chkCreateExceptionQuery.Checked, "Yes", "No")
            ' This line follows only one line break, so it sits directly under the
            ' exceptions-query line.
            If sedFileLocation.Text.Length > 0 Then
                .Text &= vbCrLf & "Save import file to:  " & sedFileLocation.Text
            End If
            If chkCreateControlReport.Checked Then
                .Text &= vbCrLf & vbCrLf & "Create control report?  Yes (" & IIf(optPreview.Checked, "Preview", "Print") & ")"
            Else
                .Text &= vbCrLf & vbCrLf & "Create control report?  No"
            End If
            ' Only the phone finder service reports an alternate type, and both Nothing and the
            ' blank Id 0 entry read as none selected.
            If _service.Id = Common.ServiceId.PhoneFinder Then
                If cboPhoneEmailTypes.SelectedItem Is Nothing Then
                    .Text &= vbCrLf & vbCrLf & "Alternate Phone Type:  <No phone type selected>"
                ElseIf DirectCast(cboPhoneEmailTypes.SelectedItem, Common.CodeTableEntry).Id = 0 Then
                    .Text &= vbCrLf & vbCrLf & "Alternate Phone Type:  <No phone type selected>"
                Else
                    .Text &= vbCrLf & vbCrLf & "Alternate Phone Type:  " & cboPhoneEmailTypes.SelectedItem.ToString
                End If
            End If
        End With
    End Sub
#End Region

End Class
