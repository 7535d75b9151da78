' Shows an interactive update page in an embedded web browser, lets the user tick the records to
' update, and reports whether they submitted or cancelled. On first activation the form installs a
' keyboard and mouse message filter, then navigates to a base page and blocks until a
' DocumentComplete handler signals the end of loading. That handler builds a temporary data page
' in three steps: it copies a start file, raises LoadTable so the caller writes the table rows,
' and then closes the HTML. It then loads that page into the data frame. Submit gathers the itemId
' of each checked input into a collection that callers query through Selected, and window state
' and bounds persist per user in the registry.
Imports Eltelix.PIA.RE7.BBInterfaces
Imports Eltelix.PIA.RE7.ReportUI
Imports Eltelix.PIA.RE7.RELibA
Imports mshtml
Imports System.Runtime.InteropServices

Friend Class UpdateForm
    Implements System.Windows.Forms.IMessageFilter

    Private _sc As IBBSessionContext
    Private _service As Service
    Private _data As DataTable
    Private _paths As CPaths
    ''' <summary>
    ''' Starts True, so any close other than a submit that found at least one checked record reports
    ''' cancellation.
    ''' </summary>
    Private _canceled As Boolean = True
    Private _error As String
    ''' <summary>
    ''' Filled through the ByRef argument of LoadTable, then shown to the user and written into the
    ''' generated page.
    ''' </summary>
    Private _rowsAdded As Integer = 0
    Private _selected As IBBStandardCollection
    ''' <summary>
    ''' NavigateTo spins until this becomes True, which happens when the data page or error page
    ''' completes, or when the DocumentComplete handler throws.
    ''' </summary>
    Private _navigateComplete As Boolean = False
    Private _docMain As HTMLDocument
    Private _docData As HTMLDocument
    Private _docButtons As HTMLDocument
    ''' <summary>
    ''' Declared WithEvents so that the onclick handlers below are hooked as soon as
    ''' AttachButtonEvents assigns these fields.
    ''' </summary>
    Private WithEvents btnCancel As HTMLDivElement
    Private WithEvents btnSubmit As HTMLDivElement
    Private _documentLoaded As Boolean = False
    ''' <summary>
    ''' True while Backspace is held down, so BeforeNavigate2 can cancel any navigation it triggers.
    ''' </summary>
    Private _eatKeystroke As Boolean = False
    ''' <summary>
    ''' Tracks whether Ctrl is held, across separate messages, so the N/F/P case can block Ctrl
    ''' shortcuts.
    ''' </summary>
    Private _controlDown As Boolean = False

    Public Sub New(ByVal service As Service)
        MyBase.New()

        InitializeComponent()

        _service = service
        _sc = _service.SessionContext

        Text = "Interactive Update - " & _service.Name

        _paths = CType(CreateInSameApartment(_sc, "RELibA7.CPaths"), CPaths)
        _selected = CType(CreateInSameApartment(_sc, "BBCor7.CBBStandardCollection"), IBBStandardCollection)

        ' Val yields 0 for text that does not start with a number, which gives state 0 (Normal)
        ' and fails the positive checks on the bounds below.
        Dim state As Integer = CInt(Val(GetRegistryValue(Microsoft.Win32.RegistryHive.CurrentUser, _sc.RegRoot & "\FormStates\User_" & _sc.CurrentUserID & "\DHC\UpdateForm", "state", "")))
        Dim savedLeft As Integer = CInt(Val(GetRegistryValue(Microsoft.Win32.RegistryHive.CurrentUser, _sc.RegRoot & "\FormStates\User_" & _sc.CurrentUserID & "\DHC\UpdateForm", "left", "")))
        Dim savedTop As Integer = CInt(Val(GetRegistryValue(Microsoft.Win32.RegistryHive.CurrentUser, _sc.RegRoot & "\FormStates\User_" & _sc.CurrentUserID & "\DHC\UpdateForm", "top", "")))
        Dim savedWidth As Integer = CInt(Val(GetRegistryValue(Microsoft.Win32.RegistryHive.CurrentUser, _sc.RegRoot & "\FormStates\User_" & _sc.CurrentUserID & "\DHC\UpdateForm", "width", "")))
        Dim savedHeight As Integer = CInt(Val(GetRegistryValue(Microsoft.Win32.RegistryHive.CurrentUser, _sc.RegRoot & "\FormStates\User_" & _sc.CurrentUserID & "\DHC\UpdateForm", "height", "")))

        ' Closing never saves a Minimized state, so the restored state is either Normal or
        ' Maximized.
        Me.WindowState = CType(state, FormWindowState)
        If Me.WindowState = FormWindowState.Normal Then
            If savedLeft > 0 Then Me.Left = savedLeft
            If savedTop > 0 Then Me.Top = savedTop
            ' A saved size is applied only if it exceeds the minimum, so a saved width of 300
            ' against a minimum of 400 keeps the designer width.
            If savedWidth > Me.MinimumSize.Width Then Me.Width = savedWidth
            If savedHeight > Me.MinimumSize.Height Then Me.Height = savedHeight
        End If
    End Sub

    ''' <summary>
    ''' The handler receives the writer after the start file has been copied, appends the table
    ''' rows, and sets rowsAdded, which comes back into _rowsAdded because it is passed ByRef.
    ''' </summary>
    Public Event LoadTable(ByVal writer As System.IO.StreamWriter, ByRef rowsAdded As Integer)

    Public ReadOnly Property Canceled() As Boolean
        Get
            Return _canceled
        End Get
    End Property

    ''' <summary>
    ''' Each release sits in its own Try, so a failure on one object does not skip the rest, and
    ''' Finally clears the field either way.
    ''' </summary>
    Public Sub ReleaseUnmanagedResources()
        Try
            If Not _docButtons Is Nothing Then Marshal.ReleaseComObject(_docButtons)
        Catch e As System.Exception
        Finally
            _docButtons = Nothing
        End Try

        Try
            If Not _docData Is Nothing Then Marshal.ReleaseComObject(_docData)
        Catch e As System.Exception
        Finally
            _docData = Nothing
        End Try

        Try
            If Not _docMain Is Nothing Then Marshal.ReleaseComObject(_docMain)
        Catch e As System.Exception
        Finally
            _docMain = Nothing
        End Try

        Try
            If Not _paths Is Nothing Then Marshal.ReleaseComObject(_paths)
        Catch e As System.Exception
        Finally
            _paths = Nothing
        End Try

        Try
            If Not _selected Is Nothing Then Marshal.ReleaseComObject(_selected)
        Catch e As System.Exception
        Finally
            _selected = Nothing
        End Try

        ' Clearing the WithEvents fields unhooks the onclick handlers.
        Try
            btnCancel = Nothing
        Catch e As System.Exception
        End Try

        Try
            btnSubmit = Nothing
        Catch e As System.Exception
        End Try

        _sc = Nothing
    End Sub

    ''' <summary>
    ''' Reflects the collection as of the last PopulateSelectedCollection, which runs only when
    ''' Submit is clicked.
    ''' </summary>
    Public Function Selected(ByVal id As String) As Boolean
        Return _selected.Exists(id)
    End Function

    ''' <summary>
    ''' Builds checkbox HTML for a row. For example, index 3 gives the id Select3CheckboxId and the
    ''' name Select3Checkbox. The itemId attribute is what PopulateSelectedCollection reads back,
    ''' and onclick calls CheckboxClick on the parent window that hosts the frame.
    ''' </summary>
    Public Function SelectionCheckbox(ByVal index As Integer, ByVal id As String) As String
        Return "<INPUT TYPE=checkbox id=""Select" & index & "CheckboxId"" name=""Select" & index & "Checkbox"" itemId=""" & id & """ onclick=""window.parent.CheckboxClick(this);"">"
    End Function

    ''' <summary>
    ''' Returning True swallows the message before the browser sees it. Falling through returns the
    ''' function's default of False, which lets the message pass.
    ''' </summary>
    Private Function PreFilterMessage(ByRef message As System.Windows.Forms.Message) As Boolean Implements System.Windows.Forms.IMessageFilter.PreFilterMessage
        ' The low word of WParam holds the virtual key code for the key messages.
        Dim keyCode As System.Windows.Forms.Keys = CType((message.WParam.ToInt32 And &HFFFF), System.Windows.Forms.Keys)

        Select Case message.Msg

            'WM_KEYDOWN || WM_SYSKEYDOWN || WM_KEYUP || WM_SYSKEYUP
            Case WM_KEYDOWN, WM_KEYUP, WM_SYSKEYDOWN, WM_SYSKEYUP
                Select Case keyCode

                    'VK_RBUTTON
                    Case Keys.RButton
                        '// Prevent the context Menu
                        Return True

                    'VK_BROWSER_BACK || VK_BROWSER_FORWARD || VK_BROWSER_REFRESH || VK_BROWSER_STOP || VK_BROWSER_SEARCH || VK_BROWSER_FAVORITES || VK_BROWSER_HOME
                    Case Keys.BrowserBack, Keys.BrowserForward, Keys.BrowserRefresh, Keys.BrowserStop, Keys.BrowserSearch, Keys.BrowserFavorites, Keys.BrowserHome
                        '// Prevent the Back/Forward navigation or refresh
                        Return True

                    'VK_F5
                    Case Keys.F5
                        '// Prevent a refresh
                        Return True

                    'VK_N || VK_F || VK_P 'this'll do
                    Case Keys.N, Keys.F, Keys.P
                        '// Prevent a new window, search or print if ctrl is down
                        If _controlDown Then Return True

                    ' Backspace is not swallowed here. Instead it raises the flag that makes
                    ' BeforeNavigate2 cancel navigation, so typing in inputs still works but
                    ' backspace cannot navigate back.
                    Case Keys.Back
                        If message.Msg = WM_KEYDOWN Then
                            _eatKeystroke = True
                        ElseIf message.Msg = WM_KEYUP Then
                            _eatKeystroke = False
                        End If

                    Case Keys.ControlKey
                        If message.Msg = WM_KEYDOWN Then
                            _controlDown = True
                        ElseIf message.Msg = WM_KEYUP Then
                            _controlDown = False
                        End If

                    'VK_F1
                    Case Keys.F1
                        '// No special handling for help requests here
                End Select

                'WM_RBUTTONDOWN || WM_RBUTTONUP || WM_RBUTTONDBLCLK
            Case WM_RBUTTONDOWN, WM_RBUTTONUP, WM_RBUTTONDBLCLK
                '// Prevent the mouse's right button from doing anything
                Return True
        End Select
    End Function

    ''' <summary>
    ''' Activated fires on every activation, so the _documentLoaded guard makes the setup run once.
    ''' </summary>
    Private Sub UpdateForm_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        If Not _documentLoaded Then
            _documentLoaded = True
            Try
                ' The filter is removed before being added, so it can never be registered twice.
                System.Windows.Forms.Application.RemoveMessageFilter(Me)
            Catch ex As Exception

            End Try

            System.Windows.Forms.Application.AddMessageFilter(Me)

            ' When the minor version is at least 782 the HTML comes from the docs path, otherwise
            ' from the extras path. The same choice is repeated for the start file and the
            ' stylesheet.
            If _sc.VersionInfo(BBVersionInfo.bbvMinor) >= 782 Then
                ' This returns only after the base page has completed and set _docButtons, which
                ' AttachButtonEvents needs next.
                NavigateTo(_paths.BBPath(bbPaths.bbpDocs) & "deshtml\des_update.htm")
            Else
                NavigateTo(_paths.BBPath(bbPaths.bbpExtras) & "deshtml\des_update.htm")
            End If
            AttachButtonEvents()

            browser.Enabled = True
            Try
                browser.Focus()
            Catch ex As Exception

            End Try

            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            _documentLoaded = True
        End If
    End Sub

    ''' <summary>
    ''' The message filter is removed here because it was added application-wide in Activated.
    ''' </summary>
    Private Sub UpdateForm_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Try
            System.Windows.Forms.Application.RemoveMessageFilter(Me)
        Catch ex As Exception

        End Try

        ' A minimized state is not saved, so the form never reopens minimized.
        If Me.WindowState <> FormWindowState.Minimized Then
            SetRegistryValue(Microsoft.Win32.RegistryHive.CurrentUser, _sc.RegRoot & "\FormStates\User_" & _sc.CurrentUserID & "\DHC\UpdateForm", _
                                     "state", CStr(Me.WindowState), "")
        End If
        ' Bounds are saved only in the Normal state, so closing while maximized keeps the last
        ' restored bounds.
        If Me.WindowState = FormWindowState.Normal Then
            SetRegistryValue(Microsoft.Win32.RegistryHive.CurrentUser, _sc.RegRoot & "\FormStates\User_" & _sc.CurrentUserID & "\DHC\UpdateForm", _
                                     "left", CStr(Me.Left), "")
            SetRegistryValue(Microsoft.Win32.RegistryHive.CurrentUser, _sc.RegRoot & "\FormStates\User_" & _sc.CurrentUserID & "\DHC\UpdateForm", _
                                     "top", CStr(Me.Top), "")
            SetRegistryValue(Microsoft.Win32.RegistryHive.CurrentUser, _sc.RegRoot & "\FormStates\User_" & _sc.CurrentUserID & "\DHC\UpdateForm", _
                                     "width", CStr(Me.Width), "")
            SetRegistryValue(Microsoft.Win32.RegistryHive.CurrentUser, _sc.RegRoot & "\FormStates\User_" & _sc.CurrentUserID & "\DHC\UpdateForm", _
                                     "height", CStr(Me.Height), "")
        End If
    End Sub

    Private Sub UpdateForm_HelpRequested(ByVal sender As Object, ByVal helpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        System.Windows.Forms.Help.ShowHelp(Me, g_helpFile, HelpNavigator.TopicId, _service.HelpContextId(HelpContext.UpdateDatabaseInteractive).ToString)
        helpevent.Handled = True
    End Sub

    Private Sub UpdateForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        CenterFormOnMain(_sc, Me)
        ' Called by hand so the browser is sized before the first Resize event.
        UpdateForm_Resize(Nothing, Nothing)
    End Sub

    Private Sub UpdateForm_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        ' Keeps a fixed margin of 24 pixels wide and 60 high outside the browser, so an 800x600
        ' form gives a 776x540 browser.
        browser.Size = New System.Drawing.Size(Me.Size.Width - 24, Me.Size.Height - 60)
    End Sub

    Private Sub browser_BeforeNavigate2(ByVal sender As Object, ByVal e As AxSHDocVw.DWebBrowserEvents2_BeforeNavigate2Event) Handles browser.BeforeNavigate2
        If (_eatKeystroke) Then
            e.cancel = True
        End If

    End Sub

    ''' <summary>
    ''' DocumentComplete fires for the base page and for each frame load, so the handler dispatches
    ''' on the end of the URL.
    ''' </summary>
    Private Sub browser_DocumentComplete(ByVal sender As Object, ByVal e As AxSHDocVw.DWebBrowserEvents2_DocumentCompleteEvent) Handles browser.DocumentComplete
        Dim url As String = CStr(e.uRL)

        Try
            If url.EndsWith("des_update.htm") Then 'we have navigated to the base page
                _docMain = CType(browser.Document, HTMLDocument)
                ' The buttons live in a separate iframe document, which SetupControlColors and
                ' AttachButtonEvents both use.
                _docButtons = CType(CType(GetIFrame(_docMain, "ButtonsFrameId"), DispHTMLIFrame).contentWindow.document, HTMLDocument)
                SetupControlColors()

                Try 'make sure the temp css folder exists
                    ' MkDir throws if the folder already exists, and that error is ignored.
                    MkDir(System.IO.Path.GetTempPath & "css")
                Catch ex As Exception

                End Try

                Try
                    ' Files from a previous run are removed because the CreateNew mode below
                    ' throws if the data file still exists.
                    Kill(System.IO.Path.GetTempPath & "des_update_data.htm")
                    Kill(System.IO.Path.GetTempPath & "css\des.css")
                Catch ex As Exception

                End Try

                Dim fo As System.IO.FileStream = Nothing
                Dim wr As System.IO.StreamWriter = Nothing
                Dim fi As System.IO.FileStream = Nothing
                Dim rd As System.IO.StreamReader = Nothing
                Dim fileError As Exception = Nothing
                Try
                    fo = New System.IO.FileStream(System.IO.Path.GetTempPath & "des_update_data.htm", System.IO.FileMode.CreateNew)
                    wr = New System.IO.StreamWriter(CType(fo, System.IO.Stream))
                    If _sc.VersionInfo(BBVersionInfo.bbvMinor) >= 782 Then
                        fi = New System.IO.FileStream(_paths.BBPath(bbPaths.bbpDocs) & "deshtml\des_update_data_start.htm", System.IO.FileMode.Open)
                    Else
                        fi = New System.IO.FileStream(_paths.BBPath(bbPaths.bbpExtras) & "deshtml\des_update_data_start.htm", System.IO.FileMode.Open)
                    End If

                    rd = New System.IO.StreamReader(CType(fi, System.IO.Stream))

                    ' The start file supplies the opening HTML up to the open table that the rows
                    ' go into.
                    wr.Write(rd.ReadToEnd) 'copy the start file

                    RaiseEvent LoadTable(wr, _rowsAdded) 'raise the event for the service to copy the query result file

                    sb.Text = "  Data loaded (" & _rowsAdded & " rows added).  Loading page..."
                    ' Closes the table and document after the rows, and records the row count in a
                    ' hidden div inside the page.
                    wr.WriteLine(vbTab & "</TABLE>")
                    wr.WriteLine(vbTab & "<DIV id=""RowCountDivId"" style=""display: none"">" & _rowsAdded & "</DIV>")
                    wr.WriteLine("</BODY>")
                    wr.WriteLine("</HTML>")
                Catch e1 As Exception
                    ' The exception is kept and shown only after the Finally has closed every
                    ' stream, so the file is complete or released before any navigation.
                    fileError = e1
                Finally
                    ' Readers and writers are closed in the reverse order of creation. Closing the
                    ' writer flushes its buffered text.
                    If Not rd Is Nothing Then rd.Close()
                    If Not fi Is Nothing Then fi.Close()
                    If Not wr Is Nothing Then wr.Close()
                    If Not fo Is Nothing Then fo.Close()
                End Try

                If fileError Is Nothing Then
                    If _sc.VersionInfo(BBVersionInfo.bbvMinor) >= 782 Then
                        ' Copies the stylesheet into a css folder under the temp path, beside the
                        ' generated page.
                        FileCopy(_paths.BBPath(bbPaths.bbpDocs) &
                        "deshtml\css\des.css", System.IO.Path.GetTempPath & "css\des.css")
                    Else
                        FileCopy(_paths.BBPath(bbPaths.bbpExtras) &
                        "deshtml\css\des.css", System.IO.Path.GetTempPath & "css\des.css")
                    End If
                    ' Loading the data page raises another DocumentComplete, handled in the branch
                    ' below.
                    ShowTable()
                Else
                    ShowError(fileError.Message)
                End If

            Else
                ' The data document is captured here for PopulateSelectedCollection, and setting
                ' _navigateComplete releases the wait in NavigateTo.
                If url.EndsWith("des_update_data.htm") Then 'we have navigated to the data loading page
                    _docData = CType(CType(GetIFrame(_docMain, "DataFrameId"), DispHTMLIFrame).contentWindow.document, HTMLDocument)
                    sb.Text = "  Page loaded (" & _rowsAdded & " rows)."
                    _navigateComplete = True
                ElseIf url.EndsWith("des_update_error.htm") Then 'we have navigated to the error page
                    ' _error was set by ShowError before the error page was requested, and it is
                    ' inserted as HTML.
                    If _error.Length > 0 Then
                        CType(GetDivElement(CType(CType(GetIFrame(_docMain, "DataFrameId"), DispHTMLIFrame).contentWindow.document, HTMLDocument), "ErrorMessageDivId"), DispHTMLDivElement).innerHTML = _error
                    End If
                    _navigateComplete = True
                End If
            End If
        Catch
            ' Ends the wait in NavigateTo, which would otherwise spin on for a page that never
            ' completes.
            _navigateComplete = True
            ' The exception is rethrown after the wait flag is set, so the failure still surfaces.
            Throw
        End Try
    End Sub

    Private Function btnCancel_onclick() As Boolean Handles btnCancel.onclick
        ' The page signals an enabled button through its class name. A disabled button returns
        ' False and does nothing.
        If CType(btnCancel, DispHTMLDivElement).className = "styButtonEnabled" Then
            ' Cancel the form...
            Me.Close()
            Return True
        Else
            Return False
        End If
    End Function

    Private Function btnSubmit_onclick() As Boolean Handles btnSubmit.onclick
        If CType(btnSubmit, DispHTMLDivElement).className = "styButtonEnabled" Then
            ' The current text is kept so it can be restored if nothing was selected.
            Dim message As String = sb.Text
            sb.Text = "  Gathering data..."
            Cursor.Current = Cursors.WaitCursor
            PopulateSelectedCollection()
            Cursor.Current = Cursors.Default
            If _selected.Count() = 0 Then
                MessageBox.Show(Localize(_sc, "Please approve one or more records to be updated by checking the box to the left of the record."), _sc.MsgBoxCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
                sb.Text = message
            Else
                ' Canceled becomes False only when at least one record was checked.
                _canceled = False
                Me.Close()
            End If
            Return True
        Else
            Return False
        End If
    End Function

    Private Sub AttachButtonEvents()
        ' The buttons are looked up by id in the buttons frame, and assigning the WithEvents
        ' fields hooks their onclick handlers.
        btnCancel = CType(CType(_docButtons, DispHTMLDocument).all.item("CancelButtonId"), HTMLDivElement)
        btnSubmit = CType(CType(_docButtons, DispHTMLDocument).all.item("UpdateNowButtonId"), HTMLDivElement)
    End Sub

    Private Sub NavigateTo(ByVal url As String)
        ' The document references are cleared so that nothing from the previous page is used while
        ' the new one loads.
        _docData = Nothing
        _docButtons = Nothing
        _docMain = Nothing
        _navigateComplete = False

        browser.Navigate2(url)

        'block until the navigate is complete
        Do
            ' DoEvents pumps messages so that the browser can load and DocumentComplete can run on
            ' this same thread.
            Application.DoEvents()
        Loop Until _navigateComplete
    End Sub

    Private Sub PopulateSelectedCollection()
        ' The collection is cleared first, so it holds only the boxes checked at the moment Submit
        ' was clicked.
        _selected.RemoveAll()

        Dim id As String
        For Each element As HTMLInputElement In CType(_docData, DispHTMLDocument).all.tags("input")
            If CType(element, DispHTMLInputElement).checked Then
                id = CStr(CType(element, DispHTMLInputElement).getAttribute("itemId", 0))
                ' The itemId is used as both the key and the value, which is what Selected checks
                ' with Exists.
                _selected.Add(id, id)
            End If
        Next
    End Sub

    Private Sub SetupControlColors()
        ' Builds a CSS colour from the system control colour, for example rgb(240,240,240), so the
        ' page matches the form.
        Dim systemControlBackground As String = "rgb(" & System.Drawing.SystemColors.Control.R & "," & System.Drawing.SystemColors.Control.G & "," & System.Drawing.SystemColors.Control.B & ")"

        GetElement(_docMain, "MessageDivId").style.backgroundColor = systemControlBackground
        CType(_docButtons, DispHTMLDocument).body.style.backgroundColor = systemControlBackground
        GetElement(_docButtons, "LeftCellId").style.backgroundColor = systemControlBackground
        GetElement(_docButtons, "RightCellId").style.backgroundColor = systemControlBackground
        GetElement(_docButtons, "SelectAllButtonId").style.backgroundColor = systemControlBackground
        GetElement(_docButtons, "DeselectAllButtonId").style.backgroundColor = systemControlBackground
        GetElement(_docButtons, "CancelButtonId").style.backgroundColor = systemControlBackground
        GetElement(_docButtons, "UpdateNowButtonId").style.backgroundColor = systemControlBackground
    End Sub

    Private Sub ShowError(ByVal message As String)
        _error = message
        ' A relative src, resolved against the location of the base page.
        CType(GetIFrame(_docMain, "DataFrameId"), DispHTMLIFrame).src = "des_update_error.htm"
    End Sub

    Private Sub ShowTable()
        ' An absolute path to the file that DocumentComplete just wrote in the temp folder.
        CType(GetIFrame(_docMain, "DataFrameId"), DispHTMLIFrame).src = System.IO.Path.GetTempPath & "des_update_data.htm"
    End Sub

End Class
