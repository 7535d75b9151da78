' Supplies a sealed caller context that can only be obtained through CreateContext, since its
' constructor is private. It reports the RELO application, a fixed module description, and that it
' uses no license.
Imports Eltelix.WebServices.Common


Namespace LO

    Friend NotInheritable Class CallerContext
        Inherits RE.CallerContext

        Private Const _moduleDescription As String = "The Raiser's Edge - Luminate Online"

        Private Sub New()

        End Sub

        ''' <summary>
        ''' Returns the result typed as the base RE.CallerContext, so callers only see base members.
        ''' Each call creates a new instance.
        ''' </summary>
        Public Shared Function CreateContext() As RE.CallerContext
            Return New CallerContext()
        End Function

        Public Overrides ReadOnly Property Application() As Eltelix.WebServices.Adapter.RE.Application
            Get
                Return Eltelix.WebServices.Adapter.RE.Application.RELO
            End Get
        End Property

        Public Overrides ReadOnly Property ModuleDescription() As String
            Get
                Return _moduleDescription
            End Get
        End Property

        Public Overrides ReadOnly Property UsesLicense() As Boolean
            Get
                Return False
            End Get
        End Property
    End Class
End Namespace
