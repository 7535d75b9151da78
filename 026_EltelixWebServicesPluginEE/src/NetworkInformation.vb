''' <summary>
''' Whether this computer is joined to a domain, and the domain's name, for the sign-in domain
''' guess in ConfigurationModal. Read from the machine's network settings (its DNS domain).
''' </summary>
Public NotInheritable Class NetworkInformation

    Public Enum JoinStatus
        Unknown
        Unjoined
        Workgroup
        Domain
    End Enum

    Public Class Computer
        Public Property Status As JoinStatus
        Public Property DomainName As String
    End Class

    Private Sub New()
    End Sub

    Public Shared ReadOnly Property LocalComputer As Computer
        Get
            Dim name As String = Net.NetworkInformation.IPGlobalProperties.GetIPGlobalProperties().DomainName
            Return New Computer With {.DomainName = name, .Status = If(String.IsNullOrEmpty(name), JoinStatus.Workgroup, JoinStatus.Domain)}
        End Get
    End Property

End Class
