' Shows a terms-acknowledgment dialog for a service, with text, a knowledge-base link and layout
' chosen from the service Id. _canceled starts True and only Button1 clears it, so any other way
' of leaving the dialog reports Canceled to the caller.
Imports Eltelix.PIA.RE7.BBInterfaces
Friend Class NCOAForm

    ''' <summary>
    ''' True until OK is clicked, so closing by any route other than Button1 reads as a
    ''' cancellation.
    ''' </summary>
    Private _canceled As Boolean = True
    Private _sc As IBBSessionContext
    Private _service As Service

    Private _acknowledgment As String
    Private _article As String

    Sub New(ByVal service As Service)
        MyBase.New()
        InitializeComponent()
        _service = service
        _sc = service.SessionContext
        SetupForm()
    End Sub

    Public ReadOnly Property Canceled() As Boolean
        Get
            Return (_canceled)
        End Get
    End Property

    Private Sub NCOAForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Common.CenterFormOnMain(_sc, Me)
    End Sub
    ''' <summary>
    ''' Closes without touching _canceled, so the caller sees a cancellation.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Close()
    End Sub

    ''' <summary>
    ''' Process.Start with a URL hands it to the shell's default handler.
    ''' </summary>
    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        Process.Start(Article)
    End Sub

    ''' <summary>
    ''' Only clears the flag. This handler does not close the form itself.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        _canceled = False
    End Sub

    Public Sub ReleaseUnmanagedResources()
        _sc = Nothing
    End Sub

#Region " Privates "
    ''' <summary>
    ''' Runs from the constructor after InitializeComponent because it writes to designer controls.
    ''' Every Id other than DeceasedRecordFinder gets the address-service text and link.
    ''' </summary>
    Private Sub SetupForm()
        Select Case (_service.Id)
            Case Common.ServiceId.DeceasedRecordFinder
                Acknowledgment = "By clicking OK, you acknowledge that you have received and reviewed the Deceased Record Finder Services Terms and Conditions located in the following Knowledgebase link:"
                Article = "https://kb.example/articles/Article/110648"
                Me.Text = "DeceasedRecordFinder Acknowledgement"
            Case Else
                Acknowledgment = "By clicking OK, you acknowledge that your data is being processed by an NCOALink® Licensee and have received and reviewed the NCOA (Address Finder) Services Terms and Conditions located in the Knowledgebase link below. The NCOALink® Licensee used to process the data is a licensed, non-exclusive Service Provider of the United States Postal Service®."
                Article = "https://kb.example/articles/Article/110319"
        End Select

        Label1.Text = Acknowledgment
        LinkLabel1.Text = Article

        ResizeForm()
    End Sub

    ''' <summary>
    ''' The shorter Deceased Record Finder text gets a compact fixed layout with Label2 hidden.
    ''' Other services keep the designer layout.
    ''' </summary>
    Private Sub ResizeForm()
        Select Case (_service.Id)
            Case Common.ServiceId.DeceasedRecordFinder
                Label2.Visible = False
                Label1.Height = 60
                Me.Size = New Size(345, 170)
                LinkLabel1.Location = New Point(12, 78)
                Button1.Location = New Point(169, 108)
                Button2.Location = New Point(250, 108)
            Case Else

        End Select
    End Sub

    Private Property Acknowledgment() As String
        Get
            Return _acknowledgment
        End Get
        Set(ByVal value As String)
            _acknowledgment = value
        End Set
    End Property

    Private Property Article() As String
        Get
            Return (_article)
        End Get
        Set(ByVal value As String)
            _article = value
        End Set
    End Property

#End Region

End Class
