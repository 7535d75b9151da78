Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Xml.Serialization
Imports Eltelix.PIA.RE7.BBInterfaces
''' <summary>
''' Settings object for the web services.
''' </summary>
<XmlType(TypeName:="Settings")>
Public Class ApplicationSettings
   ''' <summary>
   ''' AuthenticateUser finds this value by the element name "Key" in the stored XML, so renaming
   ''' this property stops key validation from finding it.
   ''' </summary>
   Public Property Key As String
   Public Property Revision As Int32
End Class

''' <summary>
''' Settings object for the web services.
''' </summary>
<CLSCompliant(False)>
<XmlType(TypeName:="Eltelix.WebServices.Settings")>
Public NotInheritable Class WebServicesSettings : Implements IDisposable
#Region "Fields"
   ''' <summary>
   ''' The basename of the string stream. Do not change this to any other value.  It
   ''' doesn't matter what the actual name is, but this file needs to retain the same
   ''' name to use the same buffer for settings of this type.  Otherwise, changing the
   ''' value of this field has the potential to corrupt the other settings.
   ''' </summary>
   Private Const STREAM_BASE_NAME As String = "Eltelix.WebServices.Settings"

   ''' <summary>
   ''' The actual name to be passed in when opening the string stream.
   ''' </summary>
   Private _streamName As String = String.Empty

   ''' <summary>
   ''' Both are set only by the public constructor; the parameterless constructor leaves them
   ''' Nothing.
   ''' </summary>
   Private _sessionContext As IBBSessionContext
   Private _dbStreams As PIA.RE7.REAPI.CDBTextStreams
   Private _disposed As Boolean = False
#End Region

   Public Property ServerName As String

   Public Property Extension As String

   Public Property Applications As ApplicationDictionary

   ''' <summary>
   ''' Need this constructor to satisfy Visual Basic 6 compilers.
   ''' </summary>
   Private Sub New()
   End Sub

   ''' <summary>
   ''' Class constructor.  Expects session context.
   ''' </summary>
   ''' <param name="sessionContext"></param>
   Public Sub New(sessionContext As IBBSessionContext)
      MyClass.New()
      _sessionContext = sessionContext
      _streamName = STREAM_BASE_NAME
      ' The text streams object is created in the session context's COM apartment and must be
      ' initialised with the session before any stream is opened.
      _dbStreams = DirectCast(CType(_sessionContext, IBBCOMRoomate).CreateObjectInSameApartment("REAPI7.CDBTextStreams"), PIA.RE7.REAPI.CDBTextStreams)
      _dbStreams.Init(_sessionContext)
      ' Loading the stored values first means Save writes back every setting, not only the ones
      ' changed since construction.
      ReadStream()
   End Sub

   ''' <summary>
   ''' Serializes the settings to the _streamName text stream.
   ''' </summary>
   Public Sub Save()
      Dim s As PIA.RE7.REAPI.CDBTextStream = Nothing
      Dim shouldRollback As Boolean  ' Initializes to false.

      Try
         ' Serializing before the stream is opened and the transaction begins means a
         ' serialization failure leaves the stored text untouched.
         Dim xmlSerialize As String = ToXML()
         s = _dbStreams.OpenStream(_streamName)

         _sessionContext.Transactor.BeginTrans()
         ' The flag is set only once BeginTrans has succeeded, so Finally rolls back only a
         ' transaction that began. A failure in Clear or WriteText then undoes the Clear
         ' instead of leaving the stream empty.
         shouldRollback = True
         s.Clear()
         s.WriteText(xmlSerialize)
         _sessionContext.Transactor.Commit()
         ' This is cleared only after Commit, so the committed write is never rolled back.
         shouldRollback = False

      Finally
         If (shouldRollback) Then
            _sessionContext.Transactor.Rollback()
         End If
         If (s IsNot Nothing) Then
            s.CloseDown()
            s = Nothing
         End If
      End Try
   End Sub

   ''' <summary>
   ''' Deserializes the settings from the _streamName text stream.
   ''' </summary>
   Private Sub ReadStream()
      Dim xmlSerialize As String = String.Empty
      Dim s As PIA.RE7.REAPI.CDBTextStream = Nothing

      Try
         s = _dbStreams.OpenStream(_streamName)
         xmlSerialize = s.ReadAll()

         ' Empty or absent text means nothing has been saved yet, and the settings start with
         ' an empty Applications dictionary.
         If Not String.IsNullOrEmpty(xmlSerialize) Then
            Dim serializer As XmlSerializer = New XmlSerializer(GetType(WebServicesSettings))
            Using reader As New StringReader(xmlSerialize)
               ' The serializer builds a separate instance with no session or streams, so only
               ' the data properties are copied onto this one.
               Dim deserialized As WebServicesSettings = CType(serializer.Deserialize(reader), WebServicesSettings)
               Me.ServerName = deserialized.ServerName
               Me.Extension = deserialized.Extension
               Me.Applications = deserialized.Applications
               ' The stored XML may lack Applications; keeping it non-null lets callers index
               ' it straight away.
               If Me.Applications Is Nothing Then
                  Me.Applications = New ApplicationDictionary()
               End If
            End Using
         Else
            Me.Applications = New ApplicationDictionary()
         End If

      Catch ex As Exception
         ' Any failure is passed on to the caller, so stored settings that cannot be read are
         ' never replaced with empty ones by a later Save.
         Throw
      Finally
         If (s IsNot Nothing) Then
            s.CloseDown()
            s = Nothing
         End If
      End Try
   End Sub

   ''' <summary>
   ''' Convert class to XML.
   ''' </summary>
   ''' <returns></returns>
   Private Function ToXML() As String
      Dim serializedString As String = String.Empty
      Dim serializer As XmlSerializer = New XmlSerializer(GetType(WebServicesSettings))
      Using ms As MemoryStream = New MemoryStream()
         ' Encoding.UTF8 writes a byte order mark, and the StreamReader below detects and drops
         ' it, so the string begins at the XML declaration.
         Using sw As StreamWriter = New StreamWriter(ms, System.Text.Encoding.UTF8)
            serializer.Serialize(sw, Me)
            ' This rewinds to the start so the reader returns everything the serializer wrote.
            ms.Position = 0
            Using sr As StreamReader = New StreamReader(ms)
               serializedString = sr.ReadToEnd()
               sr.Close()
            End Using
            sw.Close()
         End Using
         ms.Close()
      End Using
      Return serializedString
   End Function

   ''' <summary>
   ''' Errors while closing are ignored so Dispose never throws. _disposed is set even then, so a
   ''' second call does nothing.
   ''' </summary>
   Private Sub Dispose(disposing As Boolean)
      If (Not _disposed) Then
         Try
            If (_dbStreams IsNot Nothing) Then
               _dbStreams.CloseDown()
               If Marshal.IsComObject(_dbStreams) Then Marshal.ReleaseComObject(_dbStreams)
               _dbStreams = Nothing
            End If
         Catch ex As Exception
         End Try
      End If
      _disposed = True
   End Sub

   Public Sub Dispose() Implements IDisposable.Dispose
      Dispose(True)
      GC.SuppressFinalize(Me)
   End Sub
End Class

''' <summary>
''' Dictionary is not handled by XmlSerializer, so each entry is written as an element named
''' after Application, holding the serialized key followed by the serialized value.
''' </summary>
Public Class ApplicationDictionary
   Inherits Dictionary(Of Application, ApplicationSettings)
   Implements IXmlSerializable

   Private itemElement As String = GetType(Application).Name

   Default Public Overloads Property Item(key As Application) As ApplicationSettings
      Get
         Dim setting As ApplicationSettings = Nothing
         If TryGetValue(key, setting) Then
            Return setting
         End If

         ' A missing key gets empty settings stored under it, so even a read adds an entry that
         ' the next Save persists.
         setting = New ApplicationSettings()
         MyBase.Item(key) = setting
         Return setting
      End Get
      Set(ByVal Value As ApplicationSettings)
         MyBase.Item(key) = Value
      End Set
   End Property

   Public Sub ReadXml(reader As System.Xml.XmlReader) Implements System.Xml.Serialization.IXmlSerializable.ReadXml
      Dim keySerializer As XmlSerializer = New XmlSerializer(GetType(Application))
      Dim valueSerializer As XmlSerializer = New XmlSerializer(GetType(ApplicationSettings))

      ' This must be read before Read, which moves past the element. An empty element has no
      ' end tag to consume.
      Dim wasEmpty As Boolean = reader.IsEmptyElement
      reader.Read()

      If wasEmpty Then Return

      ' The loop expects exactly the layout WriteXml produces. A repeated key makes Add throw.
      While reader.NodeType <> System.Xml.XmlNodeType.EndElement
         reader.ReadStartElement(itemElement)

         Dim key As Application = DirectCast(keySerializer.Deserialize(reader), Application)
         Dim value As ApplicationSettings = DirectCast(valueSerializer.Deserialize(reader), ApplicationSettings)
         Add(key, value)

         reader.ReadEndElement()
         ' This skips whitespace so the NodeType test sees the next entry or the closing tag.
         reader.MoveToContent()
      End While

      ' Consuming the wrapper's end tag lets the outer serializer carry on after this property.
      reader.ReadEndElement()
   End Sub

   ''' <summary>
   ''' The caller writes the wrapper element; only the entries are written here.
   ''' </summary>
   Public Sub WriteXml(writer As System.Xml.XmlWriter) Implements System.Xml.Serialization.IXmlSerializable.WriteXml
      Dim keySerializer As XmlSerializer = New XmlSerializer(GetType(Application))
      Dim valueSerializer As XmlSerializer = New XmlSerializer(GetType(ApplicationSettings))

      For Each key As Application In Keys
         writer.WriteStartElement(itemElement)
         keySerializer.Serialize(writer, key)

         Dim value As ApplicationSettings = MyBase.Item(key)
         valueSerializer.Serialize(writer, value)

         writer.WriteEndElement()
      Next
   End Sub

   Public Function GetSchema() As System.Xml.Schema.XmlSchema Implements System.Xml.Serialization.IXmlSerializable.GetSchema
      Return Nothing
   End Function
End Class
