Namespace Handler
    ''' <summary>
    ''' The page handlers loaded in this session, by page name; CloseDown closes their events.
    ''' </summary>
    <CLSCompliant(False)>
    Public Class HandlerRegistry

        Private Shared _instance As HandlerRegistry
        Private ReadOnly _handlers As New Dictionary(Of String, IEventHandler)

        Public Shared Function GetInstance() As HandlerRegistry
            If _instance Is Nothing Then _instance = New HandlerRegistry()
            Return _instance
        End Function

        ''' <summary>Registers the page's handler, closing the one it replaces.</summary>
        Public Sub Register(ByVal handler As IEventHandler)
            Dim old As IEventHandler = Nothing
            If _handlers.TryGetValue(handler.GetPageName(), old) AndAlso old IsNot handler Then old.CloseHandler()
            _handlers(handler.GetPageName()) = handler
        End Sub

        Public Function GetHandler(ByVal pageName As String) As IEventHandler
            Dim h As IEventHandler = Nothing
            _handlers.TryGetValue(pageName, h)
            Return h
        End Function

        Public Sub CloseDown()
            For Each h As IEventHandler In _handlers.Values
                h.CloseHandler()
            Next
            _handlers.Clear()
        End Sub

    End Class
End Namespace
