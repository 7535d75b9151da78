' Defines an exception that can carry the parsed errorResponse DTO along with the usual message
' and inner exception, so a caller that catches it can read the API's error payload.
Imports Eltelix.OpenAPI.Proxy.V1_0.DTO
Namespace Global.Eltelix.OpenAPI.Proxy.V1_0

    Public Class ApiException : Inherits Exception

        ''' <summary>
        ''' Stays Nothing when one of the first three constructors is used.
        ''' </summary>
        Private _ErrorResponse As DTO.errorResponse

        Public Property ErrorResponse() As DTO.errorResponse
            Get
                Return _ErrorResponse
            End Get
            Set(ByVal value As DTO.errorResponse)
                _ErrorResponse = value
            End Set
        End Property


        Public Sub New()
            MyBase.New()
        End Sub

        Public Sub New(ByVal message As String)
            MyBase.New(message)
        End Sub

        Public Sub New(ByVal message As String, ByVal innerException As Exception)
            MyBase.New(message, innerException)
        End Sub

        ''' <summary>
        ''' Calls the parameterless base constructor implicitly, so Message keeps the framework's
        ''' default text.
        ''' </summary>
        Public Sub New(ByVal errorResponse As DTO.errorResponse)
            Me.ErrorResponse = errorResponse
        End Sub

        Public Sub New(ByVal message As String, ByVal errorResponse As DTO.errorResponse)
            MyBase.New(message)
            Me.ErrorResponse = errorResponse
        End Sub

        Public Sub New(ByVal message As String, ByVal innerException As Exception, ByVal errorResponse As DTO.errorResponse)
            MyBase.New(message, innerException)
            Me.ErrorResponse = errorResponse
        End Sub

    End Class

End Namespace
