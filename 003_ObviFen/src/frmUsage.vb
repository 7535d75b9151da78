''' <summary>
''' Shows a site's validity period and its total and remaining search counts in a small dialog. The
''' constructor that takes a session context fills four private fields through
''' CGarveRix.GetSiteInformation, and the Load handler then copies them into labels as short dates
''' and numbers. lblOK works as a close button, with a border drawn while the mouse is over it.
''' </summary>
Friend Class frmUsage
    Inherits System.Windows.Forms.Form

#Region " Properties "
    Private _validFrom As String
    Private _validTo As String
    Private _searches As Integer
    Private _searchesRemaining As Integer
#End Region

    Public Sub New()

        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Public Sub New(ByVal sc As Eltelix.PIA.RE7.BBInterfaces.IBBSessionContext)

        Me.New()

        Dim oGarveRix As New CGarveRix(sc)
        Try
            oGarveRix.GetSiteInformation(_validFrom, _validTo, _searches, _searchesRemaining)
        Finally
            ' Runs in Finally so server resources are released even when GetSiteInformation
            ' throws.
            oGarveRix.ReleaseServerResources()
            oGarveRix = Nothing
        End Try

    End Sub

    Private Sub frmUsage_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' If a value cannot be formatted as a date, that label keeps its text and the remaining
        ' lines still run.
        On Error Resume Next

        lblStartDate.Text = FormatDateTime(_validFrom, DateFormat.ShortDate)
        lblEndDate.Text = FormatDateTime(_validTo, DateFormat.ShortDate)

        lblSearches.Text = _searches
        lblAvailable.Text = _searchesRemaining

        Button1.Focus()

    End Sub

    ''' <summary>
    ''' Clears the hover border when the pointer moves over the form outside the label.
    ''' </summary>
    Protected Overrides Sub OnMouseMove(ByVal e As System.Windows.Forms.MouseEventArgs)

        lblOK.BorderStyle = BorderStyle.None

    End Sub

    Private Sub lblOK_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblOK.MouseEnter
        If System.Type.GetType("Mono.Runtime") IsNot Nothing Then Return ' Mono: a new border recreates the label's window and loses the click

        lblOK.BorderStyle = BorderStyle.FixedSingle

    End Sub

    Private Sub lblOK_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblOK.MouseLeave

        lblOK.BorderStyle = BorderStyle.None

    End Sub

    Private Sub lblOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblOK.Click

        Me.Close()

    End Sub

    ''' <summary>
    ''' Both the click and the link-click handlers close the form.
    ''' </summary>
    Private Sub lblOK_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblOK.LinkClicked

        Me.Close()

    End Sub

End Class
