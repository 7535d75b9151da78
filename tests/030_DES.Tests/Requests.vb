Imports System.IO

''' <summary>Requests as earlier runs of the console leave them (rows of DES_REQUESTS), the
''' vendor's result files on the SFTP server, and zip files made the console's way.</summary>
Public Module Requests

    Public Function Seed(ByVal f As DesFixture, ByVal service As Integer, ByVal fileName As String, ByVal status As Integer, Optional ByVal createdOn As Date = Nothing) As Integer
        f.Scalar("delete from dbo.DES_REQUESTS where SERVICE_ID = @p0", service)
        Return CInt(f.Scalar("insert into dbo.DES_REQUESTS (SERVICE_ID, REQUEST_FILENAME, STATUS, DATE_ADDED) values (@p0, @p1, @p2, @p3); select SCOPE_IDENTITY()",
                             service, fileName, status, If(createdOn = Nothing, Date.Now, createdOn)))
    End Function

    Public Function Status(ByVal f As DesFixture, ByVal id As Integer) As Integer
        Return CInt(f.Scalar("select STATUS from dbo.DES_REQUESTS where REQUEST_ID = @p0", id))
    End Function

    ''' <summary>Zips the files as the console does (its ZipHandler, on the calling UI thread);
    ''' the zip is the first file's name with .zip.</summary>
    Public Function MakeZip(ByVal sc As Object, ParamArray files() As String) As String
        Dim t As Type = GetType(DES.Console).Assembly.GetType("DES.ZipHandler")
        Dim z As Object = Activator.CreateInstance(t, {sc})
        t.GetMethod("Compress").Invoke(z, {files})
        Return Path.ChangeExtension(files(0), ".zip")
    End Function

    ''' <summary>A response file of the service's results in the temporary folder.</summary>
    Public Function ResponseFile(ByVal name As String, ByVal text As String) As String
        Dim p As String = Path.Combine(Path.GetTempPath(), name)
        File.WriteAllText(p, text)
        Return p
    End Function

End Module
