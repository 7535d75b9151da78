' Keeps three settings, ServerName, Key and EndpointUrl, as an XML document in a named database
' text stream reached through a COM session. The session constructor creates the stream collection
' and loads the stored XML into the public fields, and Save serializes those fields back inside a
' transaction. XmlSerializer uses the parameterless constructor, which leaves the COM members
' unset, so only an instance built from a session can read or save. Dispose releases the stream
' collection.
Imports System.Xml
Imports System.IO

<CLSCompliant(False)> _
Public NotInheritable Class MobileWSEPropertyBag
    Implements IDisposable

    Private Const RE_DB_STREAM_BASE As String = "Eltelix\System\MobileWSE"
    Private _streamName As String = String.Empty
    Private _sessionContext As Eltelix.PIA.RE7.BBInterfaces.IBBSessionContext
    Private _dbStreams As Eltelix.PIA.RE7.REAPI.CDBTextStreams
    Private _disposed As Boolean = False

    Public ServerName As String = String.Empty
    Public Key As String = String.Empty
    Public EndpointUrl As String = String.Empty

    Public Sub New()
        ' Needed for serialization
    End Sub

    Friend Sub New(ByVal sessionContext As Eltelix.PIA.RE7.BBInterfaces.IBBSessionContext)
        Me.New()
        Me._sessionContext = sessionContext
        _streamName = RE_DB_STREAM_BASE
        ' The stream collection is created once here and reused by ReadStream and Save until
        ' Dispose releases it.
        _dbStreams = CType(Utility.SafeComNew(_sessionContext, "REAPI7.CDBTextStreams"), Eltelix.PIA.RE7.REAPI.CDBTextStreams)

        ReadStream()
    End Sub

    Friend Sub Save()
        Dim stream As Eltelix.PIA.RE7.REAPI.CDBTextStream = Nothing
        Dim success As Boolean
        Try
            Dim savedString As String = ToXML()

            ' Save the current options to the stream
            stream = _dbStreams.OpenStream(_streamName)
            ' success becomes True only after the transaction begins, so the Finally rolls back
            ' when Clear, WriteText or Commit throws. It is reset once Commit succeeds, so nothing
            ' is rolled back then.
            Me._sessionContext.Transactor.BeginTrans()
            success = True
            stream.Clear()
            stream.WriteText(savedString)      ' using WriteText along with Transactor.BeginTrans

            Me._sessionContext.Transactor.Commit()
            success = False         ' avoid calling rollback in the finally section
        Catch ex As Exception
            ' Errors are reported in a message box and not rethrown, so callers cannot tell
            ' whether the save happened.
            MessageBox.Show("Unable to save " & My.Resources.Content.WebServiceName & " user options.", My.Resources.Content.WebServiceName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Finally
            If success Then
                Me._sessionContext.Transactor.Rollback()
            End If
            If Not (stream Is Nothing) Then
                stream.CloseDown()
                stream = Nothing
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Serializes the public fields through a UTF-8 writer on a memory stream, rewinds the stream
    ''' and reads it back as text.
    ''' </summary>
    Private Function ToXML() As String
        Dim writeData As String = String.Empty

        Dim xmlSer As New System.Xml.Serialization.XmlSerializer(Me.GetType())
        Using ms As New MemoryStream()
            Using sw As New StreamWriter(ms, System.Text.Encoding.UTF8)
                xmlSer.Serialize(sw, Me)
                ms.Position = 0
                Using sr As New StreamReader(ms)
                    writeData = sr.ReadToEnd()
                    sr.Close()
                End Using
                sw.Close()
            End Using
            ms.Close()
        End Using

        Return writeData
    End Function

    Private Sub SetDefaultProps()
        ServerName = String.Empty
        Key = String.Empty
        EndpointUrl = String.Empty
    End Sub

    Private Sub ReadStream()
        Dim xmlText As String = String.Empty
        Dim stream As Eltelix.PIA.RE7.REAPI.CDBTextStream = Nothing
        Try
            stream = _dbStreams.OpenStream(_streamName)
            xmlText = stream.ReadAll

            If Not String.IsNullOrEmpty(xmlText) Then
                ' Deserializing builds a separate instance through the parameterless constructor,
                ' which opens no COM objects; its three fields are then copied into this one.
                Dim xmlSer As System.Xml.Serialization.XmlSerializer = New System.Xml.Serialization.XmlSerializer(Me.GetType())
                Using reader As StringReader = New StringReader(xmlText)
                    Dim readResults As MobileWSEPropertyBag = CType(xmlSer.Deserialize(reader), MobileWSEPropertyBag)

                    Me.ServerName = readResults.ServerName
                    Me.Key = readResults.Key
                    Me.EndpointUrl = readResults.EndpointUrl
                End Using
            Else
                ' An empty or absent stream means nothing was saved yet, so all three fields are
                ' reset to empty strings.
                Me.SetDefaultProps()
            End If
        Catch ex As Exception
            MessageBox.Show("Unable to load " & My.Resources.Content.WebServiceName & " user options.", My.Resources.Content.WebServiceName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Finally
            If Not (stream Is Nothing) Then
                stream.CloseDown()
                stream = Nothing
            End If
        End Try
    End Sub

    ''' <summary>
    ''' The _disposed flag keeps the COM object from being closed and released twice; it is set even
    ''' when the release throws.
    ''' </summary>
    Private Sub Dispose(ByVal disposing As Boolean)
        If _disposed = False Then
            Try
                If Not (Me._dbStreams Is Nothing) Then
                    Me._dbStreams.CloseDown()
                    System.Runtime.InteropServices.Marshal.ReleaseComObject(Me._dbStreams)
                    Me._dbStreams = Nothing
                End If
            Catch ex As Exception
                '' Eat it. Not much we can do; it failed.
            End Try
        End If
        _disposed = True
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

End Class
