Imports DES.ScorecardGeneratorReference

Namespace ScorecardGenerator
    ''' <summary>
    ''' Fetches this database's scorecard from the scorecard service: the request names the
    ''' organization's serial number, database and server, and carries the security header.
    ''' </summary>
    <CLSCompliant(False)> _
    Public Class GeneratorManager
        Implements IGeneratorManager

        Public Function GetScorecardData(ByVal sc As Eltelix.PIA.RE7.BBInterfaces.IBBSessionContext) As GetScorecardDataResponse Implements IGeneratorManager.GetScorecardData
            Dim dbu As New DES.Utils.DatabaseUtils(sc)
            Dim request As New GetScorecardDataRequest()
            request.SerialNumber = dbu.GetSerialNumber()
            request.DatabaseName = dbu.GetDatabaseName()
            request.ServerName = dbu.GetServerName()
            Using service As New ScorecardService()
                service.SecurityValue = New Security() With {.AuthToken = request.SerialNumber, .Timestamp = DateTime.UtcNow.ToString("o")}
                Return service.GetScorecardData(request)
            End Using
        End Function

    End Class
End Namespace
