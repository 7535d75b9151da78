' Shows a busy page in an embedded browser while a people search runs on a background thread, then
' closes itself and reports the outcome through Output, Canceled and ErrorMessage. On first
' activation it loads a blank page, waits for it by pumping messages, writes the busy markup into
' it, and only then starts the worker, which calls Search with the request passed to the
' constructor. When the worker finishes, the form records success or the error and closes, while
' closing early aborts the search.
Imports System.ComponentModel
Imports System.Text

Friend Class frmProgress
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private WithEvents mworker As BackgroundWorker

    Sub New(ByRef oPeopleFinderWS As PeopleFinderWS.CPeopleFinder, ByRef oInput As PeopleFinderWS.RequestStructure)
        MyClass.New()
        moPeopleFinderWS = oPeopleFinderWS
        moInput = oInput
    End Sub

    Private moDoc As mshtml.HTMLDocument
    Private mbLoaded As Boolean
    Private moInput As PeopleFinderWS.RequestStructure
    Private moPeopleFinderWS As PeopleFinderWS.CPeopleFinder
    Private m_oOutput As PeopleFinderWS.ResponseStructure
    Public ReadOnly Property Output() As PeopleFinderWS.ResponseStructure
        Get
            Return m_oOutput
        End Get
    End Property

    ''' <summary>
    ''' Starts True so a form closed before the search begins reads as canceled; DoWork clears it
    ''' once the search starts.
    ''' </summary>
    Private m_bCanceled As Boolean = True
    Public ReadOnly Property Canceled() As Boolean
        Get
            Return m_bCanceled
        End Get
    End Property

    Private m_sErrorMessage As String = ""
    Public ReadOnly Property ErrorMessage() As String
        Get
            Return m_sErrorMessage
        End Get
    End Property

    Private mbPerformingSearch As Boolean = False

    Protected Overrides Sub OnActivated(ByVal e As System.EventArgs)
        ' Static keeps this flag across calls, so the page load, busy markup and search happen on
        ' the first activation only, not each time the form regains focus.
        Static bDone As Boolean
        If Not bDone Then
            NavigateBlocked()
            BuildBusyUI()
            StartWorker()
            bDone = True
        End If
    End Sub

    Protected Overrides Sub OnClosing(ByVal e As CancelEventArgs)
        If mbPerformingSearch Then
            ' Stops the web service call in progress, and the caller then sees Canceled as True.
            moPeopleFinderWS.Abort()
            mbPerformingSearch = False
            m_bCanceled = True
            mworker.CancelAsync()
        End If
        ' The worker is made only once the blank page has loaded; a close before that has none.
        If Not mworker Is Nothing Then mworker.Dispose()
        mworker = Nothing
        MyBase.OnClosing(e)
    End Sub

    Private Sub NavigateBlocked()
        If Not moDoc Is Nothing Then
            moDoc = Nothing
        End If

        mbLoaded = False
        AxWebBrowser1.Navigate2("about:blank")

        ' Pumps messages so DocumentComplete can fire and set mbLoaded; BuildBusyUI needs moDoc
        ' assigned before it writes to body.
        Do
            Application.DoEvents()
        Loop Until mbLoaded
    End Sub

    Private Sub BuildBusyUI()
        Dim oSB As New StringBuilder
        extractBinaryResource(Me, "processingani.gif")

        oSB.Append("<DIV style='position:absolute;top:25;left:60'>")
        oSB.Append("<DIV style='font-family:tahoma;font-size:14pt;color:rgb(33,60,81)'>Processing Request</DIV>")

        ' The image is read from processingani.gif in the application's base directory through a
        ' file URL.
        Dim sSrc As String = "file://" & AppDomain.CurrentDomain.BaseDirectory & "\processingani.gif"
        oSB.Append("<IMG style='position:relative;top:10px;left:40px' src='" & sSrc & "'>")

        oSB.Append("</DIV>")

        moDoc.body.innerHTML = oSB.ToString

    End Sub

    Private Sub AxWebBrowser1_DocumentComplete(ByVal sender As Object, ByVal e As AxSHDocVw.DWebBrowserEvents2_DocumentCompleteEvent) Handles AxWebBrowser1.DocumentComplete
        moDoc = AxWebBrowser1.Document
        mbLoaded = True
        Button1.Focus()
    End Sub

    Private Sub StartWorker()
        mworker = New BackgroundWorker
        mworker.WorkerSupportsCancellation = True
        mworker.RunWorkerAsync()
    End Sub

    Private Sub mworker_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles mworker.DoWork
        ' Runs on the worker thread; Search blocks until the service replies, and its result is
        ' exposed through Output.
        mbPerformingSearch = True
        m_bCanceled = False
        m_oOutput = moPeopleFinderWS.Search(moInput)
    End Sub

    Private Sub mworker_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles mworker.RunWorkerCompleted
        mbPerformingSearch = False
        ' An exception thrown by Search arrives here as e.Error, so its message is kept and the
        ' run counts as canceled.
        If e.Error Is Nothing Then
            m_bCanceled = False
        Else
            m_bCanceled = True
            m_sErrorMessage = e.Error.Message
        End If
        ' mbPerformingSearch is already False here, so OnClosing skips the abort and only disposes
        ' the worker.
        Me.Close()
    End Sub

End Class
