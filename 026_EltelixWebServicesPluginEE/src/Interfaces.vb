Public Class Interfaces
    ''' <summary>
    ''' Download lifecycle callbacks: start, byte and percentage progress, completion, and error
    ''' message.
    ''' </summary>
    Public Interface IDownloadCallbacks
        Sub DownloadBegin()
        Sub ProgressUpdate(ByVal bytesReceived As Long, ByVal TotalBytesToReceive As Long, ByVal PercentComplete As Double)
        Sub DownloadComplete()
        Sub DownloadError(ByVal msg As String)
    End Interface

End Class
