' Shows on load whether the given application has a stored key, with red for inactive and green
' for active. Clicking the name link opens a modal feature form whose update event is re-raised to
' this control's listeners.
Namespace WebServices.WSE.RE
Public Class FeatureControl
  Public Event FeatureUpdated()
  Private _service As Application

  Private Sub New()
    InitializeComponent()
  End Sub

  Public Sub New(ByVal service As Application)
    InitializeComponent()
    _service = service
  End Sub

  Private Sub FeatureControl_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
    ' An empty or missing key counts as inactive.
    If String.IsNullOrEmpty(Common.Settings.Applications(_service).Key) Then
      lblStatus.Text = My.Resources.Content.Status_Inactive
      lblStatus.ForeColor = Color.Red
    Else
      lblStatus.Text = My.Resources.Content.Status_Active
      lblStatus.ForeColor = Color.Green
    End If
  End Sub

  Private Sub lnkName_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkName.LinkClicked
    Using featureForm As FeatureForm = New FeatureForm(_service)
      featureForm.Text = My.Resources.Content.WebServiceName
      ' Forwarding the event lets the host refresh without knowing about the form.
      AddHandler featureForm.FeatureUpdated, Sub() RaiseEvent FeatureUpdated()
      featureForm.ShowDialog()
    End Using
  End Sub
End Class
End Namespace
