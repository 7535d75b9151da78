' Options dialog that loads a stored user name, password and strict-search flag from a property
' bag built on the session context, lets the user edit them, and on OK checks the credentials with
' the GarveRix web service before saving. The OK handler compares each field with the bag to
' decide whether anything changed and whether authentication is needed. Authentication first looks
' up a serial number and the current user's name from the host database, once per form instance.
' Load reads _bag, so the form needs the constructor that takes a session context, and the bag is
' disposed when the form closes. Callers read Canceled after the dialog closes.
Imports Eltelix.PIA.RE7.BBInterfaces
Imports Eltelix.PIA.RE7.RELibB
Imports Eltelix.PIA.RE7.SuperData7_2

Friend Class frmOptions

    Private _sc As IBBSessionContext
    Private _bag As CWealthFinderPropertyBag
    Private _serialNumber As String = ""
    Private _userName As String = ""

    ''' <summary>
    ''' When set, the user box gets focus on activation, the strict-search box is disabled, and OK
    ''' always authenticates even if the credentials are unchanged.
    ''' </summary>
    Private _handlingAuthenticationError As Boolean

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

    Public Sub New(ByVal sc As IBBSessionContext, Optional ByVal handlingAuthenticationError As Boolean = False)
        ' Runs the designer constructor first so the controls exist before the fields below are
        ' set.
        MyClass.New()
        _sc = sc
        _bag = New CWealthFinderPropertyBag(_sc)
        _handlingAuthenticationError = handlingAuthenticationError
    End Sub

    ''' <summary>
    ''' Starts True so that Cancel, or closing the window, reports a cancel; only a successful OK
    ''' clears it.
    ''' </summary>
    Private _canceled As Boolean = True
    Public ReadOnly Property Canceled() As Boolean
        Get
            Return _canceled
        End Get
    End Property

    Private Sub frmOptions_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        If (_handlingAuthenticationError) Then
            ' A focus failure is ignored because focusing is only a convenience.
            Try
                Me.txtUser.Focus()
            Catch ex As Exception
            End Try
        End If
    End Sub

    Private Sub frmOptions_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        If (_bag IsNot Nothing) Then
            ' Setting the field to Nothing afterwards stops a second Closed event from disposing
            ' the bag twice.
            DirectCast(_bag, IDisposable).Dispose()
            _bag = Nothing
        End If
    End Sub

    Private Sub frmOptions_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        txtUser.Text = _bag.UserName
        txtPwd.Text = _bag.Password

        If (_bag.UseStrictSearch) Then
            chkStrict.CheckState = CheckState.Checked
        Else
            chkStrict.CheckState = CheckState.Unchecked
        End If

        chkStrict.Enabled = Not _handlingAuthenticationError
    End Sub

    ''' <summary>
    ''' Clears both hover borders whenever the pointer moves over the form itself, backing up the
    ''' labels' MouseLeave handlers.
    ''' </summary>
    Private Sub frmOptions_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove
        lblOK.BorderStyle = BorderStyle.None
        lblCancel.BorderStyle = BorderStyle.None
    End Sub

    Private Sub lblOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblOK.Click
        Dim haveNewSettings As Boolean
        ' The strict-search term is read left to right: the checked state becomes a Boolean that
        ' is then compared with the stored flag. For example, if only the password differs from
        ' the bag, this is True.
        haveNewSettings = (txtUser.Text <> _bag.UserName OrElse txtPwd.Text <> _bag.Password OrElse _
                           chkStrict.CheckState = CheckState.Checked <> _bag.UseStrictSearch)

        ' Because we can change our login information on-the-fly from the error dialogs, the
        ' following code was moved up here as "if necessary"
        Dim needAuth As Boolean
        ' True when handling an authentication error or when the user name or password differs. If
        ' only the strict-search box changed, haveNewSettings is True but needAuth is False, so
        ' the new settings are saved without contacting the service.
        needAuth = Not (Not _handlingAuthenticationError AndAlso txtUser.Text = _bag.UserName AndAlso txtPwd.Text = _bag.Password)

        Dim canProceed As Boolean = True

        If (haveNewSettings Or needAuth) Then
            If (needAuth) Then
                ' Fills _serialNumber and _userName, which AuthenticateSerialNo takes as
                ' arguments.
                GetSerialNumberAndUserName()

                Dim ws As New ObviFen.com.garverix.www.GarveRix

                ws.Credentials = System.Net.CredentialCache.DefaultCredentials
                ws.CookieContainer = New System.Net.CookieContainer
                ws.Url = Utils.GetServiceUrl()

                Try
                    ' A rejected login is reported only by an exception. Any exception blocks the
                    ' save and keeps the dialog open.
                    ws.AuthenticateSerialNo(txtUser.Text, txtPwd.Text, com.garverix.www.SourceApplication.RaisersEdge, _serialNumber, _userName)
                Catch ex As Exception
                    MsgBox("The username/password combination you have entered is not valid:" & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Information, Utils.getAppTitle)
                    canProceed = False
                End Try

                ' Runs after the Try block whether authentication passed or failed.
                ws.Abandon()
                ws = Nothing
            End If

            'Save Property Value
            If (canProceed And haveNewSettings) Then
                _bag.UserName = txtUser.Text
                _bag.Password = txtPwd.Text
                _bag.UseStrictSearch = chkStrict.CheckState = CheckState.Checked
                _bag.savePropertyBag()
            End If
        End If

        ' On failure the form stays open so the user can correct the entries.
        If (canProceed) Then
            _canceled = False
            Me.Close()
        End If
    End Sub

    Private Sub lblOK_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblOK.MouseEnter
        If System.Type.GetType("Mono.Runtime") IsNot Nothing Then Return ' Mono: a new border recreates the label's window and loses the click
        lblOK.BorderStyle = BorderStyle.FixedSingle
        lblCancel.BorderStyle = BorderStyle.None
    End Sub

    Private Sub lblOK_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblOK.MouseLeave
        lblOK.BorderStyle = BorderStyle.None
    End Sub

    Private Sub lblCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblCancel.Click
        Me.Close()
    End Sub

    Private Sub lblCancel_MouseEnter(ByVal sender As Object, ByVal e As EventArgs) Handles lblCancel.MouseEnter
        If System.Type.GetType("Mono.Runtime") IsNot Nothing Then Return ' Mono: a new border recreates the label's window and loses the click
        lblOK.BorderStyle = BorderStyle.None
        lblCancel.BorderStyle = BorderStyle.FixedSingle
    End Sub

    Private Sub lblCancel_MouseLeave(ByVal sender As Object, ByVal e As EventArgs) Handles lblCancel.MouseLeave
        lblCancel.BorderStyle = BorderStyle.None
    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        TestConnection()
    End Sub

    Private Sub LinkLabel1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LinkLabel1.Click
        TestConnection()
    End Sub

    ''' <summary>
    ''' Sets up the client exactly as the OK path does and reports one of three outcomes: Ping
    ''' returns True, Ping returns False, or Ping throws. It never reads or writes the bag.
    ''' </summary>
    Private Sub TestConnection()
        Dim ws As New ObviFen.com.garverix.www.GarveRix

        ws.Credentials = System.Net.CredentialCache.DefaultCredentials
        ws.CookieContainer = New System.Net.CookieContainer
        ws.Url = Utils.GetServiceUrl()

        Try
            If (ws.Ping()) Then
                MsgBox("The GarveRix server is online and accepting requests.", MsgBoxStyle.Information, Utils.getAppTitle)
            Else
                MsgBox("Unable to connect to the GarveRix server.  It may be offline, or there may be a problem with your Internet connection.", MsgBoxStyle.Information, Utils.getAppTitle)
            End If
        Catch ex As Exception
            MsgBox("Error connecting to the GarveRix server:" & vbCrLf & vbCrLf & ex.Message & vbCrLf & vbCrLf, MsgBoxStyle.Information, Utils.getAppTitle)
        End Try

        ws.Abandon()
        ws = Nothing
    End Sub

    Private Sub GetSerialNumberAndUserName()
        ' An empty serial number means no lookup has run yet. Once it is filled, later OK clicks
        ' reuse both cached values. If the lookup itself returns empty, the lookup runs again on
        ' the next attempt.
        If (_serialNumber.Length = 0) Then
            Dim ci As Eltelix.PIA.RE7.RELibB.CCommonCode = DirectCast(Utils.SafeComNew(_sc, "RELibB7.CCommonCode", True), Eltelix.PIA.RE7.RELibB.CCommonCode)
            With ci
                .Init(_sc)
                _serialNumber = .GenInfo_GetField(EGENINFOFields.geiRESerialNumber)
                .CloseDown()
            End With
            ' Releases the COM reference right away instead of leaving it to garbage collection.
            If System.Runtime.InteropServices.Marshal.IsComObject(ci) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(ci)
            ci = Nothing

            '_userName
            Dim sd As Eltelix.PIA.RE7.SuperData7_2.CSuperData = _
                DirectCast(_sc.SuperData("DateSerial"), Eltelix.PIA.RE7.SuperData7_2.CSuperData)

            Dim clause As String
            ' Selects the NAME and PASSWORD of the current user, but only the first column (NAME)
            ' is read below. The schema prefix is joined directly in front of the table name.
            clause = "SELECT NAME, PASSWORD FROM " & sd.Schema & _
                     "USERS WHERE USER_ID = " & _sc.CurrentUserID

            Dim ds As Eltelix.PIA.RE7.SuperData7_2.CDataSet = _
                sd.DataSets.Add(clause, Eltelix.PIA.RE7.SuperData7_2.sudRecordsetFlags.sudRFEmitReadonly)

            ' If no row matches, _userName keeps its earlier value, which is empty on the first
            ' lookup.
            If (Not ds.Eof) Then
                _userName = ds.FastFields(0)
            End If

            ' The dataset is closed before its COM reference is released.
            ds.closeDS()
            If System.Runtime.InteropServices.Marshal.IsComObject(ds) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(ds)
            ds = Nothing
            sd = Nothing
        End If
    End Sub
End Class
