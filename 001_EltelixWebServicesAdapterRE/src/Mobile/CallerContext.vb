' Supplies the caller context for mobile requests, reporting the REMobile application and a fixed
' module description.
Namespace Mobile
  Friend NotInheritable Class CallerContext
    Inherits RE.CallerContext
    Private Const _moduleDescription As String = "The Raiser's Edge - Mobile"

    ''' <summary>
    ''' The private constructor leaves CreateContext as the only way to obtain an instance.
    ''' </summary>
    Private Sub New()
    End Sub

    Public Overrides ReadOnly Property Application As RE.Application
      Get
        Return Eltelix.WebServices.Adapter.RE.Application.REMobile
      End Get
    End Property
    Public Overrides ReadOnly Property ModuleDescription As String
      Get
        Return _moduleDescription
      End Get
    End Property

    Public Shared Function CreateContext() As RE.CallerContext
      Return New CallerContext()
    End Function
  End Class
End Namespace
