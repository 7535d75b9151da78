' Collects a user's choices for a credit card update run. Each checkbox or option button writes
' its state into a private field, and the caller reads those fields through read-only properties
' once the form has closed. Canceled stays True unless Submit is pressed, so any other way of
' closing counts as a cancel. The session context taken in the constructor is used only to center
' the form when it loads.
Imports Eltelix.PIA.RE7.BBInterfaces

Partial Friend NotInheritable Class CreditCardUpdaterForm

    ''' <summary>
    ''' Starts True so that closing with Cancel or the window's close box reports a cancel; only
    ''' btnSubmit_Click clears it.
    ''' </summary>
    Private _Canceled As Boolean = True
    ''' <summary>
    ''' These option fields keep their starting values until the matching control raises
    ''' CheckedChanged.
    ''' </summary>
    Private _CreateControlReport As Boolean = True
    Private _PrintControlReport As Boolean = False
    Private _CreateOutputQueries As Boolean = True
    Private _AddAttributes As Boolean = True
    Private _sc As IBBSessionContext

    Public Sub New(ByVal service As Service)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        _sc = service.SessionContext
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub chkCCUCreateControlReport_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCCUCreateControlReport.CheckedChanged
        _CreateControlReport = chkCCUCreateControlReport.Checked
        ' The print or preview choice only matters when a control report is made, so its panel is
        ' disabled while the report is off.
        pnlCCUPreviewPrint.Enabled = chkCCUCreateControlReport.Checked
    End Sub

    Private Sub btnSubmit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSubmit.Click
        _Canceled = False
        Me.Close()
    End Sub

    ''' <summary>
    ''' Callers check this after the form closes, before they act on the other option properties.
    ''' </summary>
    Public ReadOnly Property Canceled() As Boolean
        Get
            Return _Canceled
        End Get
    End Property

    Public ReadOnly Property CreateControlReport() As Boolean
        Get
            Return _CreateControlReport
        End Get
    End Property

    Public ReadOnly Property PrintControlReport() As Boolean
        Get
            Return _PrintControlReport
        End Get
    End Property

    Public ReadOnly Property CreateOutputQueries() As Boolean
        Get
            Return _CreateOutputQueries
        End Get
    End Property

    Public ReadOnly Property AddAttributes() As Boolean
        Get
            Return _AddAttributes
        End Get
    End Property

    Private Sub optCCUPrint_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optCCUPrint.CheckedChanged
        _PrintControlReport = optCCUPrint.Checked
    End Sub

    Private Sub optCCUPreview_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optCCUPreview.CheckedChanged
        ' Reads optCCUPrint, not optCCUPreview, so either button's event stores the same value:
        ' whether Print is checked.
        _PrintControlReport = optCCUPrint.Checked
    End Sub

    Private Sub chkCCUCreateOutputQueries_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkCCUCreateOutputQueries.CheckedChanged
        _CreateOutputQueries = chkCCUCreateOutputQueries.Checked
    End Sub

    Private Sub CreditCardUpdaterForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Common.CenterFormOnMain(_sc, Me)
    End Sub

    Private Sub chkCCUAddAttributes_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkCCUAddAttributes.CheckedChanged
        _AddAttributes = chkCCUAddAttributes.Checked
    End Sub
End Class
