''' <summary>
''' Whether this computer belongs to a domain, and which: the machine's network identity as the
''' operating system reports it (the DNS domain of the host's network configuration).
''' </summary>
Friend NotInheritable Class NetworkInformation

    Public Enum JoinStatus
        Unknown
        Unjoined
        Workgroup
        Domain
    End Enum

    Private Sub New()
    End Sub

    Public Property Status As JoinStatus
    Public Property DomainName As String

    Public Shared ReadOnly Property LocalComputer As NetworkInformation
        Get
            Dim info As New NetworkInformation With {.Status = JoinStatus.Unknown, .DomainName = String.Empty}
            Try
                Dim domain As String = System.Net.NetworkInformation.IPGlobalProperties.GetIPGlobalProperties().DomainName
                If String.IsNullOrEmpty(domain) OrElse domain = "(none)" Then
                    info.Status = JoinStatus.Workgroup
                Else
                    info.Status = JoinStatus.Domain
                    info.DomainName = domain
                End If
            Catch
            End Try
            Return info
        End Get
    End Property

End Class
