Friend Class DiagnosticsForm
    Inherits System.Windows.Forms.Form

    Private _sc As Eltelix.PIA.RE7.BBInterfaces.IBBSessionContext
    Private _sd As Eltelix.PIA.RE7.SuperData7_2.CSuperData
    Private _services As Collection

    Public Sub New(ByVal sc As Eltelix.PIA.RE7.BBInterfaces.IBBSessionContext, ByVal version As String, ByVal services As Collection)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        _sc = sc
        ' sc must not be Nothing, because it is dereferenced here.
        _sd = _sc.SuperData(Common.ReAuthorization)

        Me._services = services

        ' localize the UI
        Me.Text = Common.Localize(_sc, Me.Text)
        Me.lblVersion.Text = "Version: " + version
    End Sub

    ''' <summary>
    ''' Drops the session and data references. Call it only once the form is finished, since Load
    ''' still passes _sc to CenterFormOnMain.
    ''' </summary>
    Public Sub ReleaseUnmanagedResources()
        _sd = Nothing
        _sc = Nothing
    End Sub

#Region " Event handlers"
    ' Occurs when help is requested - opens the help file's table of contents
    Private Sub Diagnostics_HelpRequested( _
        ByVal sender As System.Object, ByVal helpevent As System.Windows.Forms.HelpEventArgs) _
        Handles Me.HelpRequested

        Help.ShowHelp(Me, Common.g_helpFile, HelpNavigator.TableOfContents)
        ' Marking the request handled stops it bubbling up to a parent control's help handler.
        helpevent.Handled = True
    End Sub

    ' Occurs when form is loading - responsible for setting initial UI states
    Private Sub Diagnostics_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles MyBase.Load

        Common.CenterFormOnMain(_sc, Me)

    End Sub
#End Region

#Region " Eventhandlers"
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
#End Region

End Class
