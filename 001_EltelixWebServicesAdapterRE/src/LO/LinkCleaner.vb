Imports System.Reflection
Imports System.Threading
Imports System.Text
Imports System.Text.RegularExpressions
Imports Microsoft.Win32
Imports System.Data.SqlClient
Imports Eltelix.WebServices.Common.Logging

Namespace LO

    ''' <summary>
    ''' Each instance starts its own background thread in the constructor, and all cleaning and
    ''' logging happen on that thread.
    ''' </summary>
    Public Class LinkCleaner

        ''' <summary>
        ''' Function assumes two Integer parameters potentially represent a valid record ID in RE or Luminate.
        ''' If valid and the change stops the user from needing to immediately run the Query a Constituent public
        ''' functoid, great.  If the change was unsuccessful and only reflects a change in state of the connection,
        ''' that's great.  It will happen "automagically (author's spelling) each time the callback to 
        ''' AddOrUpdateConstituent runs.  Either way, the damage cleaned up by running the public function is 
        ''' addressed asynchonously.
        ''' </summary>
        Public Sub New(ByVal reRecordID As Object, ByVal reLuminateID As Object, ByVal loMemberID As Object, ByVal loConsID As Object, ByVal apiOptions As Options, ByVal connection As SqlConnection)
            ' A missing or unparsable ID becomes 0, which ClearZeros later drops from the working
            ' sets.
            Me.reRecordID = ToInt(reRecordID)
            Me.reLuminateID = ToInt(reLuminateID)
            Me.loMemberID = ToInt(loMemberID)
            Me.loConsID = ToInt(loConsID)
            Me.connection = connection
            Me.apiOptions = apiOptions

            ' The constructor returns as soon as the thread starts. From then on, the connection
            ' and options are used only from that thread.
            backgroundThread = New Thread(AddressOf CleanLinks)
            ' Start the thread to clean up the links in the backround.
            ' This will release the Query A Constituent button on the page, and prevent
            ' the user from having to run the function again and again to get to a cleaner
            ' state. They will already be cleaner!
            backgroundThread.Start()
        End Sub

        Private reRecordID As Integer
        Private reLuminateID As Integer
        Private loMemberID As Integer
        Private loConsID As Integer
        Private connection As SqlConnection
        Private apiOptions As Options
        Private backgroundThread As Thread
        ''' <summary>
        ''' Caps how many cons IDs UnlinkInLO sends to the API, including IDs discovered from error
        ''' messages.
        ''' </summary>
        Private maxRuns As Integer = 100

        Private Function ToInt(ByVal id As Object) As Integer
            Try
                If id Is Nothing Then Return 0

                Return Integer.Parse(id.ToString())
            Catch ex As Exception
                Return 0
            End Try
        End Function


        Private Sub CleanLinks()
            Dim setOfConsIds As New HashSet(Of Integer)
            Dim setOfRecordIds As New HashSet(Of Integer)

            Try
                ' See if cleaning the links has been disabled.
                If RegistryPreventsCleaning() Then
                    Return
                End If

                ' See if the OpenAPI is loaded and working
                If Not HasOpenAPIAccess() Then
                    Return
                End If

                ' Order matters. The full link graph is gathered first, and LO unlinking may then
                ' add more IDs. Pending transactions are cleared for the final sets, and only then
                ' are records unlinked and dirtied on both sides. ClearZeros after each step keeps
                ' 0 out of later SQL lists and API calls.
                GetAllLinkedRecords(setOfConsIds, setOfRecordIds)
                ClearZeros(setOfConsIds, setOfRecordIds)

                UnlinkInLO(setOfConsIds, setOfRecordIds)
                ClearZeros(setOfConsIds, setOfRecordIds)

                ClearPendingTransactions(setOfConsIds, setOfRecordIds)
                ClearZeros(setOfConsIds, setOfRecordIds)


                UnlinkAndDirtyInRE(setOfRecordIds)
                DirtyInLO(setOfConsIds)

            Catch ex As Exception
                ' The exception is logged with the sets gathered so far and not rethrown. An
                ' unhandled exception on this thread would end the process.
                LogUnlinkingStatus(setOfConsIds, setOfRecordIds, MethodInfo.GetCurrentMethod().Name & " exception: " & ex.Message)
                ' Eat the exception.
            End Try
        End Sub

        Friend Function HasOpenAPIAccess() As Boolean
            Try
                ' A cheap API call used only as a probe. Any exception or a result that is not
                ' valid skips cleaning entirely.
                Dim result = Eltelix.OpenAPI.Proxy.V1_0.Constituent.IsEmailValid.GetResponse(apiOptions.ConvioAPIURL, apiOptions.ConvioAPIKey, apiOptions.ConvioAPIUsername, apiOptions.ConvioAPIPassword, "test@mail.example")
                Return result IsNot Nothing AndAlso result.valid
            Catch ex As Exception
                Return False
            End Try
        End Function

        Private Function RegistryPreventsCleaning() As Boolean
            Try
                ' Any non-blank LOPluginStopLinkCleaner value disables cleaning. A missing key or
                ' value, or a failure reading the registry, lets cleaning run.
                Using regKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software\Eltelix\Raisers Edge\7.0")
                    If regKey IsNot Nothing Then
                        Dim regValue = regKey.GetValue("LOPluginStopLinkCleaner")
                        If regValue IsNot Nothing Then
                            Return Not String.IsNullOrWhiteSpace(regValue.ToString())
                        End If
                    End If
                End Using
            Catch ex As Exception
                Return False
            End Try
            Return False
        End Function

        Private Sub GetAllLinkedRecords(ByVal setOfConsIds As HashSet(Of Integer), ByVal setOfRecordIds As HashSet(Of Integer))
            ' Manually follow what these records actually do to get the accurate state.
            ' Then we can set them appropriately.
            setOfRecordIds.Add(reRecordID)
            setOfRecordIds.Add(loMemberID)

            ClearZeros(setOfConsIds, setOfRecordIds)

            setOfRecordIds.UnionWith(Common.GetAllRecordIDs(reLuminateID, connection))
            setOfRecordIds.UnionWith(Common.GetAllRecordIDs(loConsID, connection))
            setOfConsIds.Add(reLuminateID)
            setOfConsIds.Add(loConsID)

            ClearZeros(setOfConsIds, setOfRecordIds)

            setOfConsIds.Add(Common.GetLuminateID(reRecordID, connection))
            setOfConsIds.Add(Common.GetLuminateID(loMemberID, connection))

            LogUnlinkingStatus(setOfConsIds, setOfRecordIds, MethodInfo.GetCurrentMethod().Name & " with pre-loaded values")
            Dim initialConsCount As Integer = 0
            Dim initialRecordCount As Integer = 0

            ' Repeats until a pass adds nothing to either set. The sets only grow, so the loop
            ' stops at the full set of linked IDs. Starting counts of 0 force at least one pass
            ' whenever either set is non-empty.
            While initialConsCount <> setOfConsIds.Count OrElse initialRecordCount <> setOfRecordIds.Count
                ' From what everything knows in RE, grab all the associated constituent records.
                ' This test indicated that many links were missing if the second cons
                ' holds the current record.
                initialRecordCount = setOfRecordIds.Count
                initialConsCount = setOfConsIds.Count

                For Each recordid In setOfRecordIds.Where(Function(x) x > 0)
                    setOfConsIds.Add(Common.GetLuminateID(recordid, connection))
                Next

                ' From what everything knows in LO, grab all the associated record IDs.
                ' This test indicated that many links were missing if only the first REcord
                ' Appeared in Luminate and only got to connect with a single ConsID.
                For Each consid In setOfConsIds.Where(Function(x) x > 0)
                    ' Get all the records that form a link with that ConsID
                    setOfRecordIds.UnionWith(Common.GetAllRecordIDs(consid, connection).Where(Function(x) x > 0))
                Next
            End While

            LogUnlinkingStatus(setOfConsIds, setOfRecordIds, MethodInfo.GetCurrentMethod().Name & " exit")
        End Sub

        Private Sub ClearZeros(ByVal setOfConsIds As HashSet(Of Integer), ByVal setOfRecordIds As HashSet(Of Integer))
            If setOfConsIds.Contains(0) Then
                setOfConsIds.Remove(0)
            End If

            If setOfRecordIds.Contains(0) Then
                setOfRecordIds.Remove(0)
            End If
        End Sub

        Private Sub UnlinkInLO(ByVal setOfConsIds As HashSet(Of Integer), ByVal setOfRecordIds As HashSet(Of Integer))
            LogUnlinkingStatus(setOfConsIds, setOfRecordIds, MethodInfo.GetCurrentMethod().Name & " enter")

            ' At most maxRuns cons IDs are queued at the start.
            Dim consQueue As New Queue(Of Integer)(setOfConsIds.Take(maxRuns))

            While consQueue.Count > 0
                Dim consID As Integer = consQueue.Dequeue()

                ' Call OpenAPI UnlinkConstituent with the two ids. That is it's :)
                Dim request = New Eltelix.OpenAPI.Proxy.V1_0.DTO.UnlinkConstituentRequest()

                ' Don't try to link to an LO ConsID
                request.MemberId = "0"
                ' MemberId stays "0", so only the cons ID identifies the link to remove.
                request.ConvioId = consID.ToString()

                Dim response As Eltelix.OpenAPI.Proxy.V1_0.DTO.UnlinkConstituentResponse
                response = Eltelix.OpenAPI.Proxy.V1_0.Force.UnlinkConstituent.GetResponse(apiOptions.ConvioAPIURL, apiOptions.ConvioAPIKey, apiOptions.ConvioAPIUsername, apiOptions.ConvioAPIPassword, request)

                ' Skip if there are no erorrs.
                If String.IsNullOrWhiteSpace(response.ErrorMessage.ToString()) Then
                    Continue While
                End If

                ' Errors usually occur because of four situations. The second will fix the first two.
                ' 1.) A matching record id is an ineligible or archived record
                ' 2.) A matching record id is a different record
                ' 3.) LO honestly thinks we are still linked and we have a stale cache situation that
                '     will die with the next sync or when the browser tab exits
                ' 4.) Crazy LO bug njeects excessive Cov_RE_ID values.

                For Each found As Match In Regex.Matches(response.ErrorMessage.ToString(), "existing member ID of ([0-9]+)", RegexOptions.IgnoreCase)
                    ' Each member ID named in an error is added as another linked record. Its cons
                    ' ID is queued only if it is new and the set holds at most maxRuns entries,
                    ' which bounds the loop. For example, with 100 cons IDs already known, a newly
                    ' found one is added to the set but never unlinked here.
                    Dim id As Integer
                    If Integer.TryParse(found.Groups(1).Value, id) AndAlso id > 0 Then
                        setOfRecordIds.Add(id)
                        Dim stat As Integer = Common.GetLuminateID(id, connection)

                        If Not setOfConsIds.Contains(stat) AndAlso stat > 0 Then
                            setOfConsIds.Add(stat)
                            If setOfConsIds.Count <= maxRuns Then
                                consQueue.Enqueue(stat)
                            End If
                        End If
                    End If
                Next

            End While


            LogUnlinkingStatus(setOfConsIds, setOfRecordIds, MethodInfo.GetCurrentMethod().Name & " exit")
        End Sub

        Private Sub ClearPendingTransactions(ByVal setOfConsIds As HashSet(Of Integer), ByVal setOfRecordIds As HashSet(Of Integer))
            LogUnlinkingStatus(setOfConsIds, setOfRecordIds, MethodInfo.GetCurrentMethod().Name)

            ' Runs after both sets are final, so every pending row of this type tied to any linked
            ' record or cons ID is flagged deleted.
            Common.RunNonQuerySQL("UPDATE LUMINATETRANSACTION SET isDeleted=1" & " WHERE TRANSACTIONTYPE='" & "DCEAFCC7-0290-488e-A194-953DE66D6AAB" & "'" &
                                       " AND (RECORDID IN(" & If(setOfRecordIds.Count > 0, String.Join(",", setOfRecordIds.ToArray()), "NULL") & ") " &
                                       " OR LUMINATEID IN (" & If(setOfConsIds.Count > 0, String.Join(",", setOfConsIds.ToArray()), "NULL") & "))", connection)
        End Sub

        Private Sub UnlinkAndDirtyInRE(ByVal setOfRecordIds As HashSet(Of Integer))
            LogUnlinkingStatus(Nothing, setOfRecordIds, MethodInfo.GetCurrentMethod().Name)

            For Each recordID In setOfRecordIds.Where(Function(x) x > 0)
                ' Each record's stored ID is cleared through the procedure. Its LuminateRecord row
                ' is then reset: versions set to 0, sent and confirmed dates cleared, and marked
                ' dirty.
                Common.RunNonQuerySQL("EXEC dbo.USP_LUMINATE_SETLUMINATEID @RECORDID = " & recordID & ", @LUMINATEID = NULL;", connection)
                Common.RunNonQuerySQL("UPDATE LUMINATERECORD SET LUMINATEID=NULL, DATECONFIRMED=NULL, DATESENT=NULL, LOVERSION=0, REVERSION=0, DATEMODIFIED=GETDATE(), ACTION=2, DIRTY=1 WHERE RECORDID=" & recordID, connection)
            Next
        End Sub

        Private Sub DirtyInLO(ByVal setOfConsIds As HashSet(Of Integer))
            LogUnlinkingStatus(setOfConsIds, Nothing, MethodInfo.GetCurrentMethod().Name)

            ' Skips the API call when no positive cons ID remains.
            If setOfConsIds IsNot Nothing AndAlso setOfConsIds.Where(Function(x) x > 0).Count() > 0 Then
                Eltelix.OpenAPI.Proxy.V1_0.Constituent.DirtyConsById.GetResponse(apiOptions.ConvioAPIURL, apiOptions.ConvioAPIKey, apiOptions.ConvioAPIUsername, apiOptions.ConvioAPIPassword, True, setOfConsIds.Where(Function(x) x > 0).ToList())
            End If
        End Sub

        ''' <summary>
        ''' A set passed as Nothing is left out of the entry, so the RE and LO steps log only the
        ''' set they touch.
        ''' </summary>
        Private Sub LogUnlinkingStatus(ByVal setOfConsIds As HashSet(Of Integer), ByVal setOfRecordIds As HashSet(Of Integer), ByVal location As String)
            Dim statusSB As New StringBuilder()
            statusSB.AppendLine("Automatic link cleaner")
            statusSB.AppendLine(location)

            If setOfConsIds IsNot Nothing Then
                statusSB.Append("Cons ids: ")
                statusSB.AppendLine(String.Join(",", setOfConsIds))
            End If

            If setOfRecordIds IsNot Nothing Then
                statusSB.Append("Record ids: ")
                statusSB.AppendLine(String.Join(",", setOfRecordIds))
            End If

            Log.AddEntry(statusSB.ToString(), LogLevel.Debug)
        End Sub

    End Class
End Namespace
