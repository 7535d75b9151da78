' Shows an organization profile in a dialog that hosts a browser control. While the profile is
' fetched on a background thread, the dialog displays a busy page. When shown, the form loads a
' blank document, pumping messages until DocumentComplete marks it loaded. It then writes busy
' markup into that document and starts a ProfileViewer on an STA worker thread with events
' enabled. The viewer's HtmlRetrieved and ExceptionOccurred events are marshalled back to the UI
' thread. There the page body is replaced, or the error is shown and the form closed. While the
' form is open, it also filters messages sent to the browser window.
Imports Microsoft.VisualBasic.ApplicationServices
Imports mshtml
Imports System.Text

Friend Partial Class ProfileViewerForm
    Implements System.Windows.Forms.IMessageFilter

#Region "Events"
    Private Delegate Sub HtmlRetrievedCallback(ByVal html As String)
    Private Delegate Sub ExceptionOccurredCallback(ByVal exception As String)
#End Region

#Region "Constants"
    Private Const WM_KEYDOWN As Integer = &H100
    Private Const WM_KEYUP As Integer = &H101
    Private Const WM_SYSKEYDOWN As Integer = &H104
    Private Const WM_RBUTTONDOWN As Integer = &H204
    Private Const BUSY_GIF As String = "processingani.gif"
#End Region

#Region "Private Member Variables"
    Private _document As HTMLDocument
    Private _pageLoaded As Boolean
    Private _sessionContext As Eltelix.PIA.RE7.BBInterfaces.IBBSessionContext
    Private _dataobject As Eltelix.PIA.RE7.BBInterfaces.IBBDataObject
    ''' <summary>
    ''' Created in RetrieveProfile and disposed when the form closes. WithEvents connects its two
    ''' events to the handlers below.
    ''' </summary>
    Private WithEvents _profileViewer As ProfileViewer
#End Region

    Friend Sub New(ByVal sessionContext As Eltelix.PIA.RE7.BBInterfaces.IBBSessionContext, ByVal dataobject As Eltelix.PIA.RE7.BBInterfaces.IBBDataObject)
        InitializeComponent()
        _sessionContext = sessionContext
        _dataobject = dataobject
        Me.Text = My.Resources.Content.WebServiceName
        ' PreFilterMessage sees the browser's messages only while the form has it registered.
        Application.AddMessageFilter(Me)
    End Sub

#Region "Private Methods"
    ''' <summary>
    ''' The document and the loaded flag are cleared first so the loop waits for this navigation's
    ''' DocumentComplete, not an earlier one. DoEvents lets that event be delivered.
    ''' </summary>
    Private Sub NavigateAndBlock(ByVal url As String)
        _document = Nothing
        _pageLoaded = False

        AxWebBrowser.Navigate2(url)
        'Block Until the Page Loads
        Do
            Application.DoEvents()
        Loop Until _pageLoaded = True
    End Sub

    Private Sub LoadInitialDoc()
        NavigateAndBlock("about:blank")
    End Sub

    Private Sub BuildBusyUI()
        Dim sb As New StringBuilder()

        ' The gif is written into the application base directory and referenced by a file URL, so
        ' the markup points at a real file.
        Utility.ExtractBinaryResource(Me, BUSY_GIF)
        Dim imageSrc As String = "file://" & IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, BUSY_GIF)

        sb.Append("<div style='position:absolute;top:179;left:285'>")
        sb.Append("<div style='font-family:tahoma;font-size:14pt;color:rgb(33,60,81)'>Processing Request</div>")
        sb.Append(String.Format("<img style='position:relative;top:10px;left:40px' src='{0}'>", imageSrc))
        sb.Append("</div>")

        ' Needs _document, which is set by the blank-page load that Shown runs just before this.
        Me._document.body.innerHTML = sb.ToString()
    End Sub

    ''' <summary>
    ''' The service is called on a background thread, so the busy message stays up; the viewer
    ''' reports back through HtmlRetrieved or ExceptionOccurred.
    ''' </summary>
    Private Sub RetrieveProfile()
        _profileViewer = New ProfileViewer(_sessionContext, _dataobject)
        _profileViewer.EnableEvents = True
        ' The viewer's events fire on this worker thread. The handlers below check InvokeRequired
        ' and forward the call to the UI thread.
        Dim worker As New Threading.Thread(AddressOf _profileViewer.RetrieveProfileBackground)
        ' Running as a background thread means an unfinished retrieval does not keep the process
        ' alive.
        worker.IsBackground = True
        ' The viewer may open the options dialog on this thread.
        worker.SetApartmentState(Threading.ApartmentState.STA)
        worker.Start()
    End Sub

    Public Overrides Sub Refresh()
        Try
            MyBase.Refresh()
            ' Pumps pending messages so the form repaints between the Shown steps. Errors from
            ' either call are ignored.
            Application.DoEvents()
        Catch ex As Exception
            'Eat errors
        End Try
    End Sub

#End Region

#Region "IMessageFilter Members"
    Public Function PreFilterMessage(ByRef m As System.Windows.Forms.Message) As Boolean Implements System.Windows.Forms.IMessageFilter.PreFilterMessage
        Dim hwnd As Integer
        ' The key is the low 16 bits of WParam; for example, a WParam of &H41 gives Keys.A.
        Dim key As Keys = CType(m.WParam.ToInt32 And &HFFFF, Keys)
        Try
            hwnd = m.HWnd.ToInt32
        Catch ex As Exception
            hwnd = Convert.ToInt32(m.HWnd.ToInt64)
        End Try
        ' Messages for any other window skip this block and return the function's default False,
        ' so they pass through.
        If hwnd = Me.AxWebBrowser.HWND Then
            Select Case m.Msg
                Case WM_KEYDOWN, WM_KEYUP
                    Select Case key
                    End Select
                ' Returning True swallows the message, so Alt-key presses and right-button presses
                ' never reach the browser.
                Case WM_SYSKEYDOWN
                    Return True
                Case WM_RBUTTONDOWN
                    Return True
                Case Else
                    Return False
            End Select
        End If
    End Function
#End Region

#Region "Private Event Handlers"

    Private Sub AxWebBrowser_DocumentComplete(ByVal sender As Object, ByVal e As AxSHDocVw.DWebBrowserEvents2_DocumentCompleteEvent) Handles AxWebBrowser.DocumentComplete
        _document = CType(AxWebBrowser.Document, HTMLDocument)
        _pageLoaded = True
        Try
            Me.Activate()
            Me.AxWebBrowser.Focus()
        Catch ex As Exception
            'Eat errors
        End Try
    End Sub

    ''' <summary>
    ''' The order matters: the blank document must exist before the busy markup is written, and the
    ''' markup must be in place before retrieval starts. An exception here, for example while
    ''' constructing the viewer, is shown and closes the form.
    ''' </summary>
    Private Sub ProfileViewerForm_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        Try
            Refresh()

            LoadInitialDoc()
            BuildBusyUI()
            Refresh()
            RetrieveProfile()
            Refresh()
        Catch ex As Exception
            Me.Visible = False
            MessageBox.Show(ex.Message, My.Resources.Content.WebServiceName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Close()
        End Try
    End Sub

    Private Sub ProfileViewerForm_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' Pairs with the AddMessageFilter call in the constructor.
        Application.RemoveMessageFilter(Me)
        If _profileViewer IsNot Nothing Then
            _profileViewer.Dispose()
        End If
    End Sub

    Private Sub _profileViewer_ExceptionOccurred(ByVal exception As String) Handles _profileViewer.ExceptionOccurred
        ' Invoke reruns this same handler on the UI thread, where the Else branch does the work.
        If Me.InvokeRequired Then
            Me.Invoke(New ExceptionOccurredCallback(AddressOf _profileViewer_ExceptionOccurred), New Object() {exception})
        Else
            Me.Visible = False
            MessageBox.Show(exception, My.Resources.Content.WebServiceName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Close()
        End If
    End Sub

    Private Sub _profileViewer_HtmlRetrieved(ByVal html As String) Handles _profileViewer.HtmlRetrieved
        If Me.InvokeRequired Then
            Me.Invoke(New HtmlRetrievedCallback(AddressOf _profileViewer_HtmlRetrieved), New Object() {html})
        Else
            ' Replaces the busy markup with the retrieved profile.
            Me._document.body.innerHTML = html
            Me.Refresh()
        End If
    End Sub

#End Region

End Class
