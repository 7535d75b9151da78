' Defines a caller context for event requests. It is a sealed subclass of RE.CallerContext that
' reports the REEvents application and a fixed module description, and returns False for
' UsesLicense.
Namespace Events
    Friend NotInheritable Class CallerContext
        Inherits RE.CallerContext

        Const _moduleDescription As String = "The Raiser's Edge - Mobile"

        ''' <summary>
        ''' Private constructor for CallerContext
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub New()

        End Sub

        ''' <summary>
        ''' The constructor is private, so this is the only way to get an instance; each call builds
        ''' a new object and returns it typed as the base class.
        ''' </summary>
        Public Shared Function CreateContext() As RE.CallerContext
            Return New CallerContext()
        End Function

        ''' <summary>
        ''' The Application Value
        ''' </summary>
        Public Overrides ReadOnly Property Application() As RE.Application
            Get
                Return RE.Application.REEvents
            End Get
        End Property

        ''' <summary>
        ''' The ModuleDescription
        ''' </summary>
        Public Overrides ReadOnly Property ModuleDescription As String
            Get
                Return _moduleDescription
            End Get
        End Property


        ''' <summary>
        ''' The UsesLicense
        ''' </summary>
        Public Overrides ReadOnly Property UsesLicense() As Boolean
            Get
                Return False
            End Get
        End Property
     
    End Class
End Namespace
