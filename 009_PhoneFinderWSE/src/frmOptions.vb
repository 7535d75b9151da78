' Edits the PhoneFinder login stored in the user's property bag. Load copies the saved user name
' and password into the text boxes. On OK, a changed login, or any login when the dialog was
' opened for a rejected one, goes to the service's AuthenticateSerialNo with the database serial
' number and current user. It is saved only when it was changed and accepted. Canceled stays True
' unless OK succeeds, and the bag is disposed when the form closes.
Imports Eltelix.PIA.RE7.BBInterfaces

''' <summary>
''' The account options: the user name and password of the PhoneFinder account, kept in the user's
''' property bag. A changed login is checked with the service (AuthenticateSerialNo) before it is
''' saved; the connectivity link pings the service.
''' </summary>
Friend Class frmOptions

    Private _sc As IBBSessionContext
    Private _bag As CPhoneFinderPropertyBag
    Private _serialNumber As String = ""

    Private _handlingAuthenticationError As Boolean

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' handlingAuthenticationError marks a dialog opened because the saved login was refused; it
    ''' forces a check on OK even when nothing changed, and puts focus in the user box.
    ''' </summary>
    Public Sub New(ByVal sc As IBBSessionContext, Optional ByVal handlingAuthenticationError As Boolean = False)
        MyClass.New()
        _sc = sc
        _bag = New CPhoneFinderPropertyBag(_sc)
        _handlingAuthenticationError = handlingAuthenticationError
    End Sub

    ''' <summary>
    ''' True until OK completes, so closing by Cancel or the window's close box reads as canceled.
    ''' </summary>
    Private _canceled As Boolean = True
    Public ReadOnly Property Canceled() As Boolean
        Get
            Return _canceled
        End Get
    End Property

    Private Sub frmOptions_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        If (_handlingAuthenticationError) Then
            Try
                Me.txtUser.Focus()
            Catch ex As Exception
            End Try
        End If
    End Sub

    Private Sub frmOptions_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        If (_bag IsNot Nothing) Then
            DirectCast(_bag, IDisposable).Dispose()
            _bag = Nothing
        End If
    End Sub

    Private Sub frmOptions_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        txtUser.Text = _bag.UserName
        txtPwd.Text = _bag.Password
    End Sub

    Private Sub lblOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblOK.Click
        Dim haveNewSettings As Boolean
        haveNewSettings = (txtUser.Text <> _bag.UserName OrElse txtPwd.Text <> _bag.Password)

        ' A login is checked when it changed, or when the dialog was opened for a rejected login.
        Dim needAuth As Boolean
        needAuth = haveNewSettings OrElse _handlingAuthenticationError

        Dim canProceed As Boolean = True

        ' A refused login throws from AuthenticateSerialNo; the message is shown and canProceed
        ' becomes False, so the dialog stays open for another try.
        If (needAuth) Then
            GetSerialNumber()

            Dim ws As New PhoneFinder.CPhoneFinder
            ws.Credentials = System.Net.CredentialCache.DefaultCredentials
            ws.CookieContainer = New System.Net.CookieContainer
            ws.Url = ModHelper.getServiceURL()

            Try
                ws.AuthenticateSerialNo(txtUser.Text, txtPwd.Text, _serialNumber, _sc.CurrentUserID)
            Catch ex As Exception
                MsgBox("The username/password combination you have entered is not valid:" & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Information, ModHelper.getAppTitle)
                canProceed = False
            End Try
            ws.Dispose()
        End If

        ' E.g. opened for a refused login and OK pressed with the same values: the check runs, and
        ' if it passes nothing is saved but the dialog closes as not canceled.
        If (canProceed And haveNewSettings) Then
            _bag.UserName = txtUser.Text
            _bag.Password = txtPwd.Text
            _bag.savePropertyBag()
        End If

        If (canProceed) Then
            _canceled = False
            Me.Close()
        End If
    End Sub

    Private Sub lblCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblCancel.Click
        Me.Close()
    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        TestConnection()
    End Sub

    ''' <summary>
    ''' Ping returning False and Ping throwing get separate messages; this client is given no
    ''' credentials or cookie container.
    ''' </summary>
    Private Sub TestConnection()
        Dim ws As New PhoneFinder.CPhoneFinder
        ws.Url = ModHelper.getServiceURL()

        Try
            If (ws.Ping()) Then
                MsgBox("The PhoneFinder server is online and accepting requests.", MsgBoxStyle.Information, ModHelper.getAppTitle)
            Else
                MsgBox("Unable to connect to the PhoneFinder server.  It may be offline, or there may be a problem with your Internet connection.", MsgBoxStyle.Information, ModHelper.getAppTitle)
            End If
        Catch ex As Exception
            MsgBox("Error connecting to the PhoneFinder server:" & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Information, ModHelper.getAppTitle)
        End Try
        ws.Dispose()
    End Sub

    ''' <summary>The database's serial number, which the service checks with the login.</summary>
    Private Sub GetSerialNumber()
        ' The serial number is read once per dialog through a COM object created in the session's
        ' apartment, then reused on later OK clicks.
        If (_serialNumber.Length = 0) Then
            Dim ci As Eltelix.PIA.RE7.RELibB.CCommonCode = DirectCast(ModHelper.safeCOMNew(_sc, "RELibB7.CCommonCode"), Eltelix.PIA.RE7.RELibB.CCommonCode)
            _serialNumber = CStr(ci.GenInfo_GetField(Eltelix.PIA.RE7.RELibB.EGENINFOFields.giSerialNumber))
            ci.CloseDown()
        End If
    End Sub
End Class
