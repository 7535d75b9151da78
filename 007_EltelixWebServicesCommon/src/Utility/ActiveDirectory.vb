Imports System.DirectoryServices.AccountManagement
Imports System.Configuration

Namespace Utility

    ''' <summary>
    ''' Utility class to help with actions related to Active Directory
    ''' </summary>
    Public Class ActiveDirectory

        Private Sub New()
        End Sub


        Public Shared Function GetSidFromCredentials(ByVal userName As String, ByVal password As String) As String
            If String.IsNullOrEmpty(userName) Then Throw New ArgumentNullException("userName")

            Dim domain As String
            Dim justUserName As String = Nothing

            Dim backslashIndex As Integer = userName.IndexOf("\")

            ' For CORP\jdoe the backslash is at index 4, giving domain CORP and user jdoe. A
            ' leading backslash (index 0) or no backslash (-1) uses the configured domain with the
            ' whole name. CORP\ yields an empty user name, so the call ends with String.Empty.
            If backslashIndex > 0 AndAlso userName.Length > backslashIndex Then
                domain = userName.Substring(0, backslashIndex)
                justUserName = userName.Substring(backslashIndex + 1)
            Else
                domain = ConfigurationManager.AppSettings("Domain")
                justUserName = userName
            End If

            If Not String.IsNullOrEmpty(domain) AndAlso Not String.IsNullOrEmpty(justUserName) Then
                Return GetSidFromCredentials(domain, justUserName, password)
            End If

            Return String.Empty
        End Function

        Public Shared Function GetSidFromCredentials(ByVal domain As String, ByVal userName As String, ByVal password As String) As String
            If String.IsNullOrEmpty(domain) Then Throw New ArgumentNullException("domain")
            If String.IsNullOrEmpty(userName) Then Throw New ArgumentNullException("userName")

            Dim retVal As String = String.Empty

            Using principalContext = New PrincipalContext(ContextType.Domain, domain)
                ' These are the default bind options. If the DomainUserValidateOptions setting is
                ' present, it replaces them entirely with its integer value read as a
                ' ContextOptions bit combination, and a non-numeric value makes CInt throw.
                Dim validateOptions As ContextOptions = ContextOptions.Negotiate Or ContextOptions.Sealing
                Dim customContextOptions As String = ConfigurationManager.AppSettings("DomainUserValidateOptions")

                If Not String.IsNullOrEmpty(customContextOptions) Then
                    validateOptions = CType(CInt(customContextOptions), ContextOptions)
                End If

                ' Validate existence of supplied credentials
                If principalContext.ValidateCredentials(userName, password, validateOptions) Then
                    ' If credentials are validated, get user principal for SID.
                    Using userPrincipal As UserPrincipal = UserPrincipal.FindByIdentity(principalContext, IdentityType.SamAccountName, userName)
                        ' The lookup runs only after validation succeeds. An account that
                        ' validates but is not found by SAM name still returns String.Empty.
                        If userPrincipal IsNot Nothing Then
                            retVal = userPrincipal.Sid.Value
                        End If
                    End Using
                End If
            End Using

            Return retVal
        End Function

    End Class

End Namespace
