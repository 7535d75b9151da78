Imports Eltelix.PIA.RE7.BBInterfaces
Imports mshtml

<CLSCompliant(False)>
Public Class Logger
    Private Shared isDebugMode As Boolean = False
    Private Shared isLoggingEnabled As Boolean = False

    ''' <summary>
    ''' Appends only when logging is enabled and the document has a "log-info" element. Otherwise
    ''' the message is dropped.
    ''' </summary>
    Public Shared Sub Log(ByVal info As String)
        If isLoggingEnabled And Document IsNot Nothing Then
            Dim logDiv As IHTMLElement = DirectCast(Document, DispHTMLDocument).getElementById("log-info")
            If logDiv IsNot Nothing Then
                ' Each call rewrites the element's whole innerHTML.
                logDiv.innerHTML += "</br>" & info
            End If
        End If
    End Sub

    Public Shared Sub Debug(ByVal info As String)
        ' Debug output also requires debug mode, and it goes through Log.
        If isLoggingEnabled And Document IsNot Nothing And isDebugMode Then
            Log(info)
        End If
    End Sub

    Public Shared ReadOnly Property Document() As HTMLDocument
        Get
            Return Console.Document
        End Get
    End Property

End Class
