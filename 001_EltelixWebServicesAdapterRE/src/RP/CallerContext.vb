' Supplies the Research Point flavour of the adapter's caller context, reporting the RERP
' application, a fixed module description, and no license use or connection locking.
Namespace RP

    Friend NotInheritable Class CallerContext : Inherits Eltelix.WebServices.Adapter.RE.CallerContext

#Region "Class variables"

        Private Const _moduleDescription As String = "The Raiser's Edge - Research Point"

#End Region

#Region "Constructors"

        ''' <summary>
        ''' Private so instances come only through CreateContext, which hands them back typed as the
        ''' base context.
        ''' </summary>
        Private Sub New()
            MyBase.New()
        End Sub

#End Region

#Region "Public methods"

        Public Shared Function CreateContext() As Eltelix.WebServices.Adapter.RE.CallerContext
            Return New CallerContext
        End Function

#End Region

#Region "Public properties"

        Public Overrides ReadOnly Property Application As Application
            Get
                Return Eltelix.WebServices.Adapter.RE.Application.RERP
            End Get
        End Property

        Public Overrides ReadOnly Property ModuleDescription As String
            Get
                Return _moduleDescription
            End Get
        End Property


        ''' <summary>
        ''' Both flags are fixed at False for every instance of this context.
        ''' </summary>
        Public Overrides ReadOnly Property UsesLicense As Boolean
            Get
                Return False
            End Get
        End Property

        Public Overrides ReadOnly Property LockConnection As Boolean
            Get
                Return False
            End Get
        End Property
#End Region

    End Class
End Namespace
