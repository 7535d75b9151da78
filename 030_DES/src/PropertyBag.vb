''' <summary>
''' Base for settings objects that store their public fields as XML in a per-user database text
''' stream. The session constructor builds the stream path and opens the streams object. Load
''' applies defaults and then overlays the deserialized data. Save serializes through ToXml and
''' replaces the stream contents inside a transaction. Subclasses supply the type for XmlSerializer,
''' the defaults, and the copy out of a deserialized instance.
''' </summary>
<CLSCompliant(False)> _
Public MustInherit Class PropertyBag
    Private _streamName As String = ""
    Private Const STREAM_BASE As String = "Eltelix\System\DataHealthCenter"
    Protected m_sc As Eltelix.PIA.RE7.BBInterfaces.IBBSessionContext
    Private _streams As Eltelix.PIA.RE7.REAPI.CDBTextStreams


   
    Protected MustOverride Function GetMyType() As System.Type
    Protected MustOverride Sub SetProperties(ByVal o As Object)
    Protected MustOverride Sub SetDefaultProperties()
    Public Sub New()

    End Sub
    Public Sub New(ByVal sc As Eltelix.PIA.RE7.BBInterfaces.IBBSessionContext, ByVal streamName As String)
        m_sc = sc
        ' For stream name "ExportForm" and user ID 12, the path is
        ' Eltelix\System\DataHealthCenter\ExportForm\12, so each user keeps a separate copy.
        _streamName = STREAM_BASE & "\" & streamName & "\" & m_sc.CurrentUserID
        _streams = CreateInSameApartment(m_sc, "REAPI7.CDBTextStreams")
        _streams.Init(m_sc)
    End Sub
    Public Overridable Sub ReleaseUnmanagedResources()
        Try
            If _streams IsNot Nothing Then
                _streams.CloseDown()
                Marshal.ReleaseComObject(_streams)
            End If
        Catch ex As Exception
        Finally
            _streams = Nothing
        End Try
    End Sub
    Public Sub Load()
        Dim _text As String = ""
        Dim _tsm As Eltelix.PIA.RE7.REAPI.CDBTextStream = Nothing
        Dim _reader As System.IO.StringReader = Nothing

        Try
            ' A failure while opening, reading or deserializing is caught below and the defaults
            ' are applied again, so a broken or unreadable stream leaves the bag at its defaults.
            _tsm = _streams.OpenStream(_streamName)
            _text = _tsm.ReadAll

            ' set default values
            SetDefaultProperties()

            ' An empty stream means nothing has been saved yet, so the defaults set just above
            ' stand.
            If _text.Length > 0 Then
                ' deserialize xml and update object properties
                Dim _serializer As System.Xml.Serialization.XmlSerializer = New System.Xml.Serialization.XmlSerializer(Me.GetMyType())
                _reader = New System.IO.StringReader(_text)
                Dim o As Object = _serializer.Deserialize(_reader)
                SetProperties(o)
            End If

        Catch ex As Exception
            SetDefaultProperties()
        Finally
            If _reader IsNot Nothing Then
                _reader.Close()
                _reader = Nothing
            End If

            If _tsm IsNot Nothing Then
                _tsm.CloseDown()
                Marshal.ReleaseComObject(_tsm)
                _tsm = Nothing
            End If
        End Try
    End Sub
    Public Sub Save()
        Dim _tsm As Eltelix.PIA.RE7.REAPI.CDBTextStream = Nothing
        Dim _xml As String

        ' Serialization runs before any transaction starts, so a serializer error reaches the
        ' caller with nothing to roll back.
        _xml = ToXml()
        Try

            _tsm = _streams.OpenStream(_streamName)

            m_sc.Transactor.BeginTrans(_streamName)

            ' Clearing first makes the write replace the earlier XML rather than append to it.
            _tsm.Clear()
            _tsm.WriteText(_xml)
            m_sc.Transactor.Commit()

        Catch ex As Exception
            ' The rollback is guarded because OpenStream can fail before BeginTrans runs. The
            ' original error is then rethrown to the caller.
            If m_sc.Transactor.TranCount > 0 Then m_sc.Transactor.Rollback()
            Throw
        Finally
            If _tsm IsNot Nothing Then
                _tsm.CloseDown()
                Marshal.ReleaseComObject(_tsm)
                _tsm = Nothing
            End If
        End Try
    End Sub


    Public Function ToXml() As String
        ' serialize properties to xml string
        Dim _serializer As System.Xml.Serialization.XmlSerializer = New System.Xml.Serialization.XmlSerializer(Me.GetMyType())
        Dim _strm As System.IO.MemoryStream = New System.IO.MemoryStream
        Dim _wr As System.IO.StreamWriter = New System.IO.StreamWriter(_strm, System.Text.Encoding.UTF8)
        _serializer.Serialize(_wr, Me)

        ' read xml string from stream
        _strm.Position = 0
        ' The memory stream is rewound to 0 and its UTF-8 bytes are decoded back into the string
        ' that Save writes.
        Dim _rd As System.IO.StreamReader = New System.IO.StreamReader(_strm)
        Dim _xml As String = _rd.ReadToEnd()

        'release
        _rd.Close()
        _strm.Close()

        'return
        Return _xml
    End Function
End Class
