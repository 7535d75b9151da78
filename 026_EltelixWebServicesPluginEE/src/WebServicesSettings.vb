' Stores and retrieves a Settings object as XML text in one named database text stream. Save
' serializes the object and replaces the stream contents inside a transaction. Load reads the
' stream and deserializes it. The createIfMissing overload writes default settings when nothing is
' stored yet. Every stream object opened is closed after use.
Imports System.Xml.Serialization
Imports Eltelix.WebServices.CommonComponents.DTO

Public Module WebServicesSettings
    Private Const STREAM_BASE_NAME As String = "Eltelix.WebServices.Settings"

    ''' <summary>
    ''' Exceptions are not caught here and reach the caller. The Finally block rolls back any
    ''' transaction still open and closes whatever stream objects were opened.
    ''' </summary>
    Public Sub Save(ByVal settings As Settings, ByVal sessionContext As Eltelix.PIA.FE7.AFNInterfaces.IBBSessionContext)
        Dim inTransaction As Boolean
        Dim textStreams As PIA.FE7.AFNAPI.CDBTextStreams = Nothing
        Dim textStream As PIA.FE7.AFNAPI.CDBTextStream = Nothing

        Try
            Dim settingsAsString As String = ToXML(settings)

            textStreams = New PIA.FE7.AFNAPI.CDBTextStreams
            textStreams.Init(sessionContext)

            textStream = textStreams.OpenStream(STREAM_BASE_NAME)
            sessionContext.Transactor.BeginTrans()
            ' Set only after BeginTrans succeeds, so a failure before this point causes no
            ' rollback.
            inTransaction = True
            ' Clearing first makes the write replace the old contents rather than add to them.
            textStream.Clear()
            textStream.WriteText(settingsAsString)

            sessionContext.Transactor.Commit()
            inTransaction = False
        Finally
            If inTransaction Then
                sessionContext.Transactor.Rollback()
            End If
            If Not textStream Is Nothing Then
                textStream.CloseDown()
                textStream = Nothing
            End If
            If Not textStreams Is Nothing Then
                textStreams.CloseDown()
                textStreams = Nothing
            End If
        End Try
    End Sub
    ''' <summary>
    ''' Defaults are created only when Load returns Nothing, meaning the stream is empty. Unreadable
    ''' stored XML yields an empty Settings object instead, so it is not replaced.
    ''' </summary>
    Friend Function Load(ByVal sessionContext As Eltelix.PIA.FE7.AFNInterfaces.IBBSessionContext, ByVal createIfMissing As Boolean) As Settings
        Dim settings As Settings = Load(sessionContext)

        If (createIfMissing AndAlso (settings Is Nothing)) Then
            settings = Eltelix.WebServices.CommonComponents.WebServicesSettings.DefaultNewSettings()
            Save(settings, sessionContext)
        End If

        Return settings
    End Function
    ''' <summary>
    ''' An empty stream gives Nothing. Content that fails to deserialize is traced, and the New
    ''' Settings created at the start is returned.
    ''' </summary>
    Friend Function Load(ByVal sessionContext As Eltelix.PIA.FE7.AFNInterfaces.IBBSessionContext) As Settings
        Dim settings As New Settings
        Dim textStreams As New PIA.FE7.AFNAPI.CDBTextStreams
        Dim textStream As PIA.FE7.AFNAPI.CDBTextStream

        textStreams.Init(sessionContext)
        textStream = textStreams.OpenStream(STREAM_BASE_NAME)
        Dim settingsAsString As String = textStream.ReadAll
        textStream.CloseDown()
        textStream = Nothing
        textStreams.CloseDown()
        textStreams = Nothing

        If (Len(settingsAsString) > 0) Then
            Try
                Using reader As New System.IO.StringReader(settingsAsString)
                    Dim xs As New XmlSerializer(GetType(Settings))
                    settings = DirectCast(xs.Deserialize(reader), Settings)
                End Using
            Catch ex As Exception
                Trace.WriteLineIf(PluginListener.PluginTrace.TraceError, System.Reflection.MethodBase.GetCurrentMethod.ReflectedType.Name & "." & System.Reflection.MethodBase.GetCurrentMethod.Name & _
                                  ":Error " & ex.Message & " " & ex.StackTrace)
            End Try
        Else
            settings = Nothing
        End If

        Trace.WriteLineIf(PluginListener.PluginTrace.TraceVerbose, System.Reflection.MethodBase.GetCurrentMethod.ReflectedType.Name & "." & System.Reflection.MethodBase.GetCurrentMethod.Name & _
                          ":Exit")
        Return settings
    End Function
    ''' <summary>
    ''' Serializes through a UTF-8 writer into memory, then reads the bytes back as a string.
    ''' </summary>
    Private Function ToXML(ByVal settings As Settings) As String
        Dim result As String = String.Empty
        Dim xs As New XmlSerializer(GetType(Settings))

        Using memoryStream As New System.IO.MemoryStream
            Using writer As New System.IO.StreamWriter(memoryStream, System.Text.Encoding.UTF8)
                xs.Serialize(writer, settings)
                ' Rewinds the stream so the reader starts at the beginning of the serialized XML.
                memoryStream.Position = 0

                Using reader As New System.IO.StreamReader(memoryStream)
                    result = reader.ReadToEnd
                    reader.Close()
                End Using

                writer.Close()
            End Using

            memoryStream.Close()
        End Using

        Return result
    End Function

End Module
