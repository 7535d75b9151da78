' Holds two fixed servlet path segments and exposes them through shared read-only properties, so
' request classes that inherit ApiBase can use ServerServlet or ClientServlet without
' qualification.
Imports Eltelix.OpenAPI.Proxy.V1_0.DTO
Namespace Global.Eltelix.OpenAPI.Proxy.V1_0.Constituent

    Public Class ApiBase
        Private Const _clientServlet As String = "site/CRConsAPI"
        Private Const _serverServlet As String = "site/SRConsAPI"

        Public Shared ReadOnly Property ClientServlet() As [String]
            Get
                Return _clientServlet
            End Get
        End Property

        Public Shared ReadOnly Property ServerServlet() As [String]
            Get
                Return _serverServlet
            End Get
        End Property

    End Class

End Namespace
