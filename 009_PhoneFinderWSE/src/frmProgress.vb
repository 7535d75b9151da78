Imports PhoneFinderWSE.PhoneFinder

Friend Class frmProgress
    Dim moDoc As mshtml.HTMLDocument
    Dim mbLoaded As Boolean
    Dim moPhoneWebService As CPhoneFinder
    Dim msInputFieldsArray() As String = {}
    ''' <summary>
    ''' Holds 14 empty slots (0 to 13); the caller gets these if PerformSearch never returns.
    ''' </summary>
    Dim m_sOutputFieldsArray(13) As String
    ''' <summary>
    ''' Starts True so that closing the window before the search begins reports a cancel; DoWork
    ''' clears it once the search starts.
    ''' </summary>
    Dim m_bCanceled As Boolean = True
    Dim m_sErrorMessage As String = ""
    Dim mbPerformingSearch As Boolean = False

    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    Public Sub New(ByRef oPhoneWebService As CPhoneFinder, ByVal sInputFieldsArray() As String)
        Me.New()
        moPhoneWebService = oPhoneWebService
        msInputFieldsArray = sInputFieldsArray
    End Sub

    'Properties
    Public ReadOnly Property OutputFieldsArray() As String()
        Get
            OutputFieldsArray = m_sOutputFieldsArray
        End Get
    End Property
    Public ReadOnly Property Canceled() As Boolean
        Get
            Canceled = m_bCanceled
        End Get
    End Property
    Public ReadOnly Property ErrorMessage() As String
        Get
            ErrorMessage = m_sErrorMessage
        End Get
    End Property

    'Events

    Protected Overrides Sub OnActivated(ByVal e As System.EventArgs)
        Static bRunOnce As Boolean
        ' A Static local in an instance method is kept per form, so this runs once for each
        ' window.
        If Not bRunOnce Then 'Our OnActivated function is invoked more than once, we only run this code the first time
            NavigateBlocked()
            BuildBusyUI()
            StartWorker()

            bRunOnce = True
        End If
    End Sub

    Protected Overrides Sub OnClosing(ByVal e As System.ComponentModel.CancelEventArgs)

        If mbPerformingSearch Then
            'This block of code typically hits if user wants to cancel back to the PA prior to class presence of this form being killed
            moPhoneWebService.Abort()
            mbPerformingSearch = False
            m_bCanceled = True
            ' CancelAsync only raises a request flag; DoWork never checks CancellationPending.
            mworker.CancelAsync()
        End If

        'This block of code only hits when the form is naturally closed, not when it is cancelled
        ' The worker is made only once the blank page has loaded; a close before that has none.
        If Not mworker Is Nothing Then mworker.Dispose()
        mworker = Nothing

        MyBase.OnClosing(e)
    End Sub

    Private WithEvents mworker As System.ComponentModel.BackgroundWorker

    Sub NavigateBlocked()
        'Navigate about:blank
        If Not moDoc Is Nothing Then moDoc = Nothing
        mbLoaded = False
        AxWebBrowser1.Navigate2("about:blank")
        ' Pumps messages until DocumentComplete sets mbLoaded; moDoc stays Nothing until then, so
        ' this must run before BuildBusyUI writes to moDoc.body.
        While (mbLoaded = False)
            Application.DoEvents()
        End While
    End Sub

    Sub BuildBusyUI()
        Dim sMessage As New System.Text.StringBuilder

        extractBinaryResource(Me, "processingani.gif") 'copies file from DLL resource to the user's current application space (inc the default theme for now)

        sMessage.Append("<DIV style='position:absolute;top:25;left:60'>")
        sMessage.Append("<DIV style='font-family:tahoma;font-size:14pt;color:rgb(33,60,81)'>Processing Request</DIV>")

        Dim sImgSrc As String
        sImgSrc = "file://" & System.AppDomain.CurrentDomain.BaseDirectory & "\processingani.gif"
        sMessage.Append("<IMG style='position:relative;top:10px;left:40px' src='" & sImgSrc & "'>")
        sMessage.Append("</DIV>")

        moDoc.body.innerHTML = sMessage.ToString

    End Sub

    Private Sub AxWebBrowser1_DocumentComplete(ByVal sender As Object, ByVal e As AxSHDocVw.DWebBrowserEvents2_DocumentCompleteEvent) Handles AxWebBrowser1.DocumentComplete
        moDoc = CType(AxWebBrowser1.Document, mshtml.HTMLDocument)
        mbLoaded = True   'This variable is used by other functions
        ' Focus goes to the off-screen CancelButton so that Esc closes the form instead of being
        ' taken by the browser control.
        Button1.Focus()
    End Sub

    Private Sub StartWorker()
        'The background worker and this cleanup code assume that this method will never be called when a thread is already running
        mworker = New System.ComponentModel.BackgroundWorker
        mworker.WorkerSupportsCancellation = True
        mworker.RunWorkerAsync()
    End Sub

    Private Sub mworker_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles mworker.DoWork
        mbPerformingSearch = True
        m_bCanceled = False
        Me.m_sOutputFieldsArray = moPhoneWebService.PerformSearch(msInputFieldsArray)
    End Sub

    Private Sub mworker_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles mworker.RunWorkerCompleted
        'On a background thread, any unhandled errors in Background_DoWork go here
        'These will not be wrapped.  To get to the wrapped exception use "e.Error.InnerException"
        mbPerformingSearch = False
        If e.Error Is Nothing Then
            m_bCanceled = False
        Else
            ' A search that throws is reported as cancelled, with its message available through
            ' ErrorMessage.
            m_bCanceled = True
            m_sErrorMessage = e.Error.Message
        End If
        ' mbPerformingSearch is already False here, so OnClosing skips the abort and just disposes
        ' the worker.
        Me.Close()
    End Sub

End Class
