Imports System.IO

Partial Friend Class FtpHandler

    ''' <summary>
    ''' Puts the semaphore file of a request or response file on the server (its name with .sem,
    ''' holding the value, such as UPLOADED or DOWNLOADED), the way TestTransfer puts PING.sem.
    ''' </summary>
    Public Overloads Sub PutSemaphore(ByVal fileName As String, ByVal value As String)
        Dim semaphore As String = Common.ChangeExtension(Path.GetFileName(fileName), ".sem")
        Dim local As String = Path.GetTempPath() & semaphore
        File.WriteAllText(local, value)
        Try
            _operation = FtpOperation.Semaphore
            _localFile = local
            _remoteFile = semaphore
            Transfer()
        Finally
            _operation = FtpOperation.Unspecified
            Try
                File.Delete(local)
            Catch ex As Exception
            End Try
        End Try
    End Sub

End Class
