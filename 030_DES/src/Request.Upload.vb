Imports System.IO

Partial Friend Class Request

    ''' <summary>
    ''' The request of the service as the database last stored it (none: Unknown), with its
    ''' response, which looks on the server for the results of a pending request.
    ''' </summary>
    Public Sub New(ByVal service As Service)
        Me.Service = service
        _systemDatabase = String.Empty
        Status = ResponseStatus.Unknown
        LastUpdateRunDate = #1/1/1900#
        Dim db As New DbHandler(service.SessionContext)
        Try
            db.RetrieveRequest(Me, False)
        Catch ex As Common.NoRequestsPendingException
            Return
        Finally
            db.ReleaseUnmanagedResources()
        End Try
        Response = New Response(Me)
    End Sub

    ''' <summary>
    ''' Sends the request's zip file to the server. A new request's file is still in the temporary
    ''' folder; an existing one is taken from the database first. A resent request is pending
    ''' again.
    ''' </summary>
    Private Sub UploadRequestFile(ByVal creating As Boolean, ByVal resending As Boolean)
        Dim zipName As String = Common.ChangeExtension(FileName, ".zip")
        If Not creating Then
            Dim db As New DbHandler(Service.SessionContext)
            Try
                db.RetrieveRequestFile(Me)
                If resending Then db.UpdateStatus(Id, ResponseStatus.Pending)
            Finally
                db.ReleaseUnmanagedResources()
            End Try
            If resending Then Status = ResponseStatus.Pending
        End If
        Dim ftp As New FtpHandler(Service.SessionContext)
        Try
            ftp.Upload(Path.GetTempPath() & zipName, zipName)
        Finally
            ftp.ReleaseUnmanagedResources()
        End Try
    End Sub

End Class
