''' <summary>
''' The rest of the dashboard: the feature table is shown only when there is a service to use
''' (hosted, or installed on this computer).
''' </summary>
Partial Public Class DashboardHandler

  Private Sub ToggleFeaturesTable(doc As mshtml.HTMLDocument, show As Boolean)
    doc.getElementById("divFeatures").style.display = If(show, "", "none")
  End Sub

End Class
