''' <summary>
''' The EE web API's access-token client that FeatureModal revokes an unchecked vendor's tokens with:
''' the web API's DELETE security/access_token route, sent by FeatureModal.DeleteToken with the
''' connection below.
''' </summary>
Public Class PIAConfiguration
    Public Property ServiceUrl As String
    Public Property DBNumber As Integer
End Class

Partial Public Class FeatureModal

    Private Function GetBBAuthService() As BBAuthService
        Return New BBAuthService(Me, New PIAConfiguration With {.ServiceUrl = ServiceUrl, .DBNumber = CInt(DBNumber)})
    End Function

    Private Class BBAuthService
        Private ReadOnly _modal As FeatureModal
        Private ReadOnly _pia As PIAConfiguration

        Public Sub New(modal As FeatureModal, pia As PIAConfiguration)
            _modal = modal
            _pia = pia
        End Sub

        Public Function DeleteAccessTokenAsync(vendorId As String) As Task
            _modal.DeleteToken(vendorId, _pia)
            Return Task.CompletedTask
        End Function
    End Class

End Class
