''' <summary>W2-1: the profile of the open organisation, found by its EIN attribute, in the viewer.</summary>
<Collection("NPC")>
Public Class ProfileViewerTests

    Private ReadOnly _npc As NpcFixture

    Public Sub New(ByVal npc As NpcFixture)
        _npc = npc
        ' Each test gets a fresh instance, so every test starts with a paid login saved for
        ' Supervisor.
        _npc.SaveOptions("Supervisor", "npc-paid", "paid-pw")
    End Sub

    <Fact>
    Public Sub W2_1_TheViewerShowsTheProfileOfTheOpenOrganisation()
        _npc.StandIn("organization", "ein", "57-1234567", "name", "Harbor Food Bank", "Mission", "Feeds families across the Lowcountry.")
        _npc.StandIn("organization", "ein", "98-7654321", "name", "Other Trust")
        Dim page As String = Nothing
        Dim result As Boolean = Host.Run("Supervisor", 2, False,
            Sub(f)
                ' Any message box means the profile was not shown, so its text fails the test.
                If IsMessageBox(f) Then Throw New InvalidOperationException(MessageText(f))
                Dim doc As Object = Member(f, "AxWebBrowser").Document
                ' The document is Nothing until the browser has loaded, so the check repeats on
                ' later calls until the name appears.
                Dim html As String = If(doc Is Nothing, "", CStr(doc.body.innerHTML))
                If html.Contains("Harbor Food Bank") Then
                    page = html
                    f.Close()
                End If
            End Sub)
        Assert.True(result)
        Assert.Contains("Feeds families across the Lowcountry.", page)
        Assert.Contains("57-1234567", page)
        Assert.DoesNotContain("Other Trust", page)
    End Sub

    <Fact>
    Public Sub W2_1_ItsOwnMessagesForAnIndividualAnOrganisationWithoutEinAndAnEinTheServiceDoesNotKnow()
        Dim withoutEin As Integer = _npc.AddOrganization("Quiet Trust", Nothing)
        Dim unknownEin As Integer = _npc.AddOrganization("Unlisted Fund", "11-1111111")
        Assert.Contains("available for organizations only", Message(1))
        Assert.Contains("has no EIN attribute", Message(withoutEin))
        Assert.Contains("No organization with EIN 11-1111111 was found", Message(unknownEin))
    End Sub

    ''' <summary>The message the viewer shows for the record (it closes itself afterwards).</summary>
    Private Function Message(ByVal recordId As Integer) As String
        Dim text As String = Nothing
        ' The text stays Nothing if the run ends without any message box.
        Host.Run("Supervisor", recordId, False,
            Sub(f)
                If IsMessageBox(f) Then
                    text = MessageText(f)
                    f.Close()
                End If
            End Sub)
        Return text
    End Function

End Class
