Namespace PeopleFinderWS

    ' The proxy's completion events (CPeopleFinder.*Completed) take these handlers; their event
    ' argument classes are in Reference.vb.
    Public Delegate Sub DummyMethodCompletedEventHandler(ByVal sender As Object, ByVal e As DummyMethodCompletedEventArgs)

    ''' <summary>
    ''' frmOptions.TestConnection calls Ping synchronously and reads its Boolean result, so it does
    ''' not go through this event.
    ''' </summary>
    Public Delegate Sub PingCompletedEventHandler(ByVal sender As Object, ByVal e As PingCompletedEventArgs)

    ''' <summary>
    ''' frmOptions.lblOK_Click calls AuthenticateSerialNo synchronously and treats any exception as
    ''' a rejected login, rather than waiting on this event.
    ''' </summary>
    Public Delegate Sub AuthenticateSerialNoCompletedEventHandler(ByVal sender As Object, ByVal e As AuthenticateSerialNoCompletedEventArgs)

    Public Delegate Sub SearchCompletedEventHandler(ByVal sender As Object, ByVal e As SearchCompletedEventArgs)

    Public Delegate Sub TestSearchCompletedEventHandler(ByVal sender As Object, ByVal e As TestSearchCompletedEventArgs)

    Public Delegate Sub GetSiteInformationCompletedEventHandler(ByVal sender As Object, ByVal e As GetSiteInformationCompletedEventArgs)

End Namespace
