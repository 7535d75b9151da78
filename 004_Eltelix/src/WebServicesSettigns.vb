' Stores web service settings (server name, extension and a per-application map) as one XML
' document in a named database text stream. The public constructor creates the stream collection
' through the session context and loads the document immediately. Save serializes the current
' object and rewrites the stream inside a transaction, and Dispose releases the stream collection.
' ApplicationDictionary supplies its own XML reading and writing because XmlSerializer cannot
' serialize a Dictionary: each entry becomes a wrapper element holding the serialized key followed
' by the serialized settings.
Imports System
Imports System.IO
Imports System.Collections.Generic
Imports System.Runtime.InteropServices
Imports System.Text
Imports System.Xml
Imports System.Xml.Serialization
Imports Eltelix.PIA.RE7

Namespace WebServices.WSE.RE
  ''' <summary>
  ''' XmlType gives this class the XML type name Settings instead of its class name.
  ''' </summary>
  <XmlType("Settings")> _
  Public Class ApplicationSettings
    Public Property Key() As String
      Get
        Return _Key
      End Get
      Set(ByVal value As String)
        _Key = value
      End Set
    End Property
    Private _Key As String

    Public Property Revision() As Integer
      Get
        Return _Revision
      End Get
      Set(ByVal value As Integer)
        _Revision = value
      End Set
    End Property
    Private _Revision As Integer
  End Class

  ''' <summary>Web services related settings.</summary>
  <CLSCompliant(False),
  XmlType("Eltelix.WebServices.Settings")>
  Public NotInheritable Class WebServicesSettings
    Implements IDisposable
    ''' <summary>
    ''' Every instance reads and writes this same stream name, so the last Save replaces whatever an
    ''' earlier one stored.
    ''' </summary>
    Private Const STREAM_BASE_NAME As String = "Eltelix.WebServices.Settings"
    Private _streamName As String = String.Empty
    ''' <summary>
    ''' Kept for the object's lifetime because Save needs the session's Transactor and the stream
    ''' collection; Dispose clears _dbStreams, so Save cannot work afterwards.
    ''' </summary>
    Private _sessionContext As BBInterfaces.IBBSessionContext
    Private _dbStreams As REAPI.CDBTextStreams
    Private _disposed As Boolean = False

    ''' <summary>The server name where the web services are hosted</summary>
    Public Property ServerName() As String
      Get
        Return _ServerName
      End Get
      Set(ByVal value As String)
        _ServerName = value
      End Set
    End Property
    Private _ServerName As String

    Public Property Extension() As String
      Get
        Return _Extension
      End Get
      Set(ByVal value As String)
        _Extension = value
      End Set
    End Property
    Private _Extension As String

    Public Property Applications() As ApplicationDictionary
      Get
        Return _Applications
      End Get
      Set(ByVal value As ApplicationDictionary)
        _Applications = value
      End Set
    End Property
    Private _Applications As ApplicationDictionary

    ''' <summary>
    ''' Private, so code outside the class cannot build an instance without a session context.
    ''' </summary>
    Private Sub New()
    End Sub

    Public Sub New(ByVal sessionContext As BBInterfaces.IBBSessionContext)
      Me.New()

      _sessionContext = sessionContext
      _streamName = STREAM_BASE_NAME
      ' Creates the stream collection in the session's COM apartment and initialises it with the
      ' same context before ReadStream opens the stream.
      _dbStreams = CType(DirectCast(sessionContext, BBInterfaces.IBBCOMRoomate).CreateObjectInSameApartment("REAPI7.CDBTextStreams"), REAPI.CDBTextStreams)
      _dbStreams.Init(_sessionContext)
      ' Loading happens inside the constructor, so a read failure or malformed XML throws out of
      ' New.
      ReadStream()
    End Sub

    Public Sub Save()
      Dim stream As REAPI.CDBTextStream = Nothing
      Dim tranStarted As Boolean
      Dim xmlText As String
      Try
        ' The XML is built before the stream is opened and before the transaction begins, so a
        ' serialization failure changes nothing in the database.
        xmlText = ToXML()
        stream = _dbStreams.OpenStream(_streamName)
        ' tranStarted is set right after BeginTrans and cleared right after Commit, so the Finally
        ' block rolls back only a transaction that began and never committed, for example when
        ' Clear or WriteText throws.
        _sessionContext.Transactor.BeginTrans(Nothing)
        tranStarted = True
        stream.Clear()
        stream.WriteText(xmlText)
        _sessionContext.Transactor.Commit()
        tranStarted = False
      Finally
        If tranStarted Then
          _sessionContext.Transactor.Rollback()
        End If
        ' The stream is closed on every path, after any rollback.
        If stream IsNot Nothing Then
          stream.CloseDown()
          stream = Nothing
        End If
      End Try
    End Sub

    Private Sub ReadStream()
      Dim xmlText As String = String.Empty
      Dim stream As REAPI.CDBTextStream = Nothing
      Try
        stream = _dbStreams.OpenStream(_streamName)
        xmlText = stream.ReadAll()
        ' An empty or missing document is treated as first use: ServerName and Extension stay
        ' Nothing, and Applications starts empty.
        If Not String.IsNullOrEmpty(xmlText) Then
          ' Deserialization builds a separate instance, and only its three settings are copied, so
          ' this object's session and stream fields stay in place.
          Dim serializer As XmlSerializer = New XmlSerializer(Me.GetType)
          Dim settings As WebServicesSettings
          Using reader As StringReader = New StringReader(xmlText)
            settings = CType(serializer.Deserialize(reader), WebServicesSettings)
            ServerName = settings.ServerName
            Extension = settings.Extension
            Applications = settings.Applications
            ' The Applications element may be absent, so after ReadStream returns, Applications is
            ' not Nothing.
            If Applications Is Nothing Then
              Applications = New ApplicationDictionary()
            End If
          End Using
        Else
          Applications = New ApplicationDictionary()
        End If
      Catch ex As Exception
        Throw
      Finally
        If stream IsNot Nothing Then
          stream.CloseDown()
          stream = Nothing
        End If
      End Try
    End Sub

    Private Function ToXML() As String
      Dim xmlText As String = String.Empty
      Dim serializer As XmlSerializer = New XmlSerializer(Me.GetType)

      Using memStream As MemoryStream = New MemoryStream()
        Using writer As StreamWriter = New StreamWriter(memStream, Encoding.UTF8)
          ' Serialized as UTF-8 into memory, rewound to position 0 and read back whole, so the
          ' returned string is the complete document that Save stores.
          serializer.Serialize(writer, Me)
          memStream.Position = 0
          Using reader As StreamReader = New StreamReader(memStream)
            xmlText = reader.ReadToEnd()
            reader.Close()
          End Using
          writer.Close()
        End Using
        memStream.Close()
      End Using

      Return xmlText
    End Function

    ''' <summary>
    ''' Only the first call releases the COM stream collection, because _disposed then blocks later
    ''' calls; errors while closing are swallowed so Dispose does not throw.
    ''' </summary>
    Private Sub Dispose(ByVal disposing As Boolean)
      If Not Me._disposed Then
        Try
          If _dbStreams IsNot Nothing Then
            _dbStreams.CloseDown()
            ' Drops the runtime-callable wrapper's reference immediately instead of waiting for
            ' garbage collection.
            Marshal.ReleaseComObject(CType(_dbStreams, Object))
            _dbStreams = Nothing
          End If
        Catch ex As Exception
        End Try
      End If
      Me._disposed = True
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
      Dispose(True)
      GC.SuppressFinalize(Me)
    End Sub

  End Class

  Public Class ApplicationDictionary
    Inherits Dictionary(Of Application, ApplicationSettings)
    Implements IXmlSerializable

    Private itemElement As String

    Public Sub New()
      ' Each entry's wrapper element is named after the Application type, and ReadXml expects
      ' exactly that name.
      itemElement = GetType(Application).Name
    End Sub

    ''' <summary>
    ''' Reading a missing key does not throw: it stores a new empty ApplicationSettings under that
    ''' key and returns it, so a plain lookup grows the dictionary and the entry appears in the next
    ''' saved XML.
    ''' </summary>
    Default Public Overloads Property Item(ByVal key As Application) As ApplicationSettings
      Get
        Dim value As ApplicationSettings = Nothing
        If MyBase.TryGetValue(key, value) Then
          Return value
        Else
          value = New ApplicationSettings
          MyBase.Item(key) = value
          Return value
        End If
      End Get
      Set(value As ApplicationSettings)
        MyBase.Item(key) = value
      End Set
    End Property

    Public Sub ReadXml(reader As System.Xml.XmlReader) Implements System.Xml.Serialization.IXmlSerializable.ReadXml
      Dim keySerializer As XmlSerializer = New XmlSerializer(GetType(Application))
      Dim valueSerializer As XmlSerializer = New XmlSerializer(GetType(ApplicationSettings))

      ' An empty container holds no entries; reading past it and returning leaves the reader after
      ' the element, as the enclosing serializer expects.
      If reader.IsEmptyElement Then
        ' Move past container 
        reader.Read()
        Exit Sub
      End If

      ' Move past container 
      reader.Read()

      ' Loops until the container's end tag. Each pass consumes one wrapper holding the key and
      ' then the settings, in the order WriteXml writes them, and MoveToContent skips whitespace
      ' so the test sees the next node.
      While reader.NodeType <> XmlNodeType.EndElement
        reader.ReadStartElement(itemElement)
        Dim key As Application = CType(keySerializer.Deserialize(reader), Application)
        Dim value As ApplicationSettings = CType(valueSerializer.Deserialize(reader), ApplicationSettings)

        ' Add throws ArgumentException if the same key appears twice in the XML.
        Me.Add(key, value)
        reader.ReadEndElement()
        reader.MoveToContent()
      End While

      ' Move past container 
      reader.ReadEndElement()

    End Sub


    ''' <summary>
    ''' Writes only the entries; the enclosing serializer writes the container element. Entry order
    ''' follows the enumeration order of Keys.
    ''' </summary>
    Public Sub WriteXml(writer As System.Xml.XmlWriter) Implements System.Xml.Serialization.IXmlSerializable.WriteXml
      Dim keySerializer As New XmlSerializer(GetType(Application))
      Dim valueSerializer As New XmlSerializer(GetType(ApplicationSettings))

      For Each key As Application In Me.Keys
        writer.WriteStartElement(itemElement)
        keySerializer.Serialize(writer, key)
        ' MyBase.Item bypasses the auto-creating indexer; every key enumerated here already
        ' exists.
        Dim value As ApplicationSettings = MyBase.Item(key)
        valueSerializer.Serialize(writer, value)
        writer.WriteEndElement()
      Next key
    End Sub

    Public Function GetSchema() As System.Xml.Schema.XmlSchema Implements System.Xml.Serialization.IXmlSerializable.GetSchema
      ' Returning Nothing is the usual IXmlSerializable answer, and serialization does not depend
      ' on it.
      Return Nothing
    End Function
  End Class
End Namespace
