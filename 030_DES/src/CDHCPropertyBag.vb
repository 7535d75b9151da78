' Stores a DHC user name and password as XML in a named text stream of the session database, using
' COM objects from the session context. The context-taking constructor creates and initializes the
' stream collection and a data object helper, then calls Load, which fills Username and
' EncryptedPassword from the stored XML. Password is kept in both plain and encrypted form: its
' setter encrypts through the helper, and its getter derives the plain value from
' EncryptedPassword on first use. Save writes the XML back inside a transaction, and Dispose
' closes and releases the COM objects. Through IBBDataSecurity it names an encryption method per
' field constant and reports no masking.
Imports System.IO
Imports System.Xml.Serialization
Imports Eltelix.PIA.RE7


''' <summary>
''' Property bag class for storing settings for the DHC.
''' </summary>
<System.CLSCompliantAttribute(False)> _
 Public Class CDHCPropertyBag
	Implements IDisposable
       Implements BBInterfaces.IBBDataSecurity

       ''' <summary>
       ''' Field constants passed to the helper and matched in EncryptionMethod; Password is 1.
       ''' </summary>
       Private Enum DataSecurityFields
           Password = 1
       End Enum

       ''' <summary>
       ''' Name of the stream that Save overwrites and Load reads, so both address the same stored
       ''' record.
       ''' </summary>
       Private Const StreamName As String = "Eltelix.DHC.UserCreds"
       Private _username As String = String.Empty
       Private _encryptedPassword As String = String.Empty
       ''' <summary>
       ''' Plain password, left empty by Load and filled lazily by the Password getter;
       ''' XmlSerializer skips private fields, and Password itself is marked XmlIgnore.
       ''' </summary>
       Private _password As String = String.Empty

       Public Property Username() As String
           Get
               Return _username
           End Get
           Set(ByVal value As String)
               _username = value
           End Set
       End Property

       ''' <summary>
       ''' Serialized form of the password; setting it directly, as Load does, leaves any plain
       ''' password already cached in _password unchanged.
       ''' </summary>
       Public Property EncryptedPassword() As String
           Get
               Return _encryptedPassword
           End Get
           Set(ByVal value As String)
               _encryptedPassword = value
           End Set
       End Property
       <Xml.Serialization.XmlIgnore()> _
       Public Property Password() As String
           Friend Get
               ' Derives the plain value only when none is cached and an encrypted one exists,
               ' then caches it so later reads reuse it; with both empty it returns String.Empty.
               If (String.IsNullOrEmpty(_password)) AndAlso (Not String.IsNullOrEmpty(_encryptedPassword)) Then
                   _password = _DOH.FormatDataSecurityField(Me, DataSecurityFields.Password, _encryptedPassword, False, False)
               End If
               Return _password
           End Get
           Set(ByVal value As String)
               _password = value
               ' Keeps both forms in step so Save writes the new value; _DOH is assigned only by
               ' the context constructor, so this setter needs such an instance.
               _encryptedPassword = _DOH.EncryptDataSecurityField(Me, DataSecurityFields.Password, _password)
           End Set
       End Property
#Region " Private Members "
       Private _context As BBInterfaces.IBBSessionContext
       Private _streams As REAPI.CDBTextStreams
       Private _DOH As BBInterfaces.IBBDataObjectHelper
#End Region


       ''' <summary>
       ''' Method used to serialize this class object.
       ''' </summary>
       ''' <remarks></remarks>
       Public Sub Save()
           Dim xmlSerializer As XmlSerializer
           Dim sxml As String = String.Empty
           Dim streamWriter As StringWriter
           Dim bCanRollback As Boolean
           Dim stream As REAPI.CDBTextStream = Nothing
           Try
               sxml = String.Empty
               streamWriter = New StringWriter
               Try
                   ' XmlSerializer writes the public read-write properties Username and
                   ' EncryptedPassword and needs the public parameterless constructor.
                   xmlSerializer = New XmlSerializer(GetType(CDHCPropertyBag))
                   xmlSerializer.Serialize(streamWriter, Me)
                   sxml = streamWriter.ToString
                   streamWriter.Close()
               Finally
                   If Not streamWriter Is Nothing Then
                       CType(streamWriter, IDisposable).Dispose()
                   End If
               End Try
               ' Len gives the character count, which converts to True when non-zero; serialized
               ' XML holds at least the root element, so this branch runs after any successful
               ' serialization.
               If Len(sxml) Then ' nil requirement for DHC at time of writing dhc-90
                   _context.Transactor.BeginTrans()
                   ' Set only after BeginTrans returns, so a failure before it neither rolls back
                   ' nor commits a transaction that was never begun.
                   bCanRollback = True
                   stream = _streams.OpenStream(StreamName)
                   stream.Clear()
                   stream.WriteText(sxml)
               End If
           Catch ex As Exception
               If bCanRollback Then
                   _context.Transactor.Rollback()
                   ' Reset so the Finally block does not commit after the rollback; the exception
                   ' is then rethrown.
                   bCanRollback = False
               End If
               Throw
           Finally
               ' The flag is still True only when no exception occurred, so the commit happens
               ' only on success.
               If bCanRollback Then
                   _context.Transactor.Commit()
               End If
               If Not stream Is Nothing Then
                   stream.CloseDown()
                   ' The stream is a COM object, so it is closed and released explicitly whether
                   ' or not the read or write succeeded.
                   Marshal.ReleaseComObject(stream)
                   stream = Nothing
               End If
           End Try
       End Sub

       Private Sub Load()
           Dim s As String
           Dim tr As StringReader
           Dim dhcPB As CDHCPropertyBag
           Dim serializer As XmlSerializer
           Dim stream As REAPI.CDBTextStream = Nothing
           Try
               stream = _streams.OpenStream(StreamName)
               s = stream.ReadAll()
               ' An empty stream, as before the first Save, leaves Username and EncryptedPassword
               ' at String.Empty.
               If Len(s) Then ' don't bother if there's nothing to read
                   tr = New StringReader(s)
                   Try
                       serializer = New XmlSerializer(Me.GetType)
                       ' The deserialized copy is built with the parameterless constructor, which
                       ' does not call Load, so loading does not recurse; only its two stored
                       ' values are copied into Me.
                       dhcPB = CType(serializer.Deserialize(tr), CDHCPropertyBag)
                       Me.Username = dhcPB.Username
                       Me.EncryptedPassword = dhcPB.EncryptedPassword
                       tr.Close()
                   Finally
                       If Not tr Is Nothing Then
                           CType(tr, IDisposable).Dispose()
                       End If
                   End Try
               End If
           Catch ex As Exception
               Throw
           Finally
               If Not stream Is Nothing Then
                   stream.CloseDown()
                   Marshal.ReleaseComObject(stream)
                   stream = Nothing
               End If
           End Try
       End Sub

       Private disposedValue As Boolean = False        ' To detect redundant calls

       ' IDisposable
       Protected Overridable Sub Dispose(ByVal disposing As Boolean)
           If Not Me.disposedValue Then
               If disposing Then
               End If
               ' The COM objects are released whatever the value of disposing, and disposedValue
               ' makes any second call do nothing.
               If Not _streams Is Nothing Then
                   _streams.CloseDown()
                   Marshal.ReleaseComObject(_streams)
                   _streams = Nothing
               End If
               If Not _DOH Is Nothing Then
                   _DOH.CloseDown()
                   Marshal.ReleaseComObject(_DOH)
                   _DOH = Nothing
               End If
               _context = Nothing
           End If
           Me.disposedValue = True
       End Sub

       ' This code added by Visual Basic to correctly implement the disposable pattern.
       Public Sub Dispose() Implements IDisposable.Dispose
           ' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean) above.
           Dispose(True)
           GC.SuppressFinalize(Me)
       End Sub

       ''' <summary>
       ''' Used by XmlSerializer, including inside Load; leaves the context, streams and helper
       ''' unset.
       ''' </summary>
       Public Sub New()
           MyBase.New()
       End Sub
       Public Sub New(ByVal context As BBInterfaces.IBBSessionContext)
		Me.New()
		_context = context
		' The context must implement IBBCOMRoomate, or this cast throws before any object is
		' created.
		_streams = CType(CType(_context, BBInterfaces.IBBCOMRoomate).CreateObjectInSameApartment("REAPI7.CDBTextStreams"), REAPI.CDBTextStreams)
		_streams.Init(_context)
		_DOH = New RELibB.CDataObjectHelper
		_DOH.Init(_context, False)
		' Load runs last because it reads through _streams, which must already be initialized.
		Me.Load()
	End Sub

       Public ReadOnly Property EncryptionMethod(ByVal lFieldConstant As Integer) As BBInterfaces.EBBEncryptionMethods Implements BBInterfaces.IBBDataSecurity.EncryptionMethod
           Get
               ' Password (1) gets the NSDHash method; any other constant, such as 2, gets None.
               Select Case lFieldConstant
                   Case DataSecurityFields.Password
                       Return BBInterfaces.EBBEncryptionMethods.EBBEncryptionMethodNSDHash
                   Case Else
                       Return BBInterfaces.EBBEncryptionMethods.EBBEncryptionMethodNone
               End Select
           End Get
       End Property

       ''' <summary>
       ''' No field is masked: the mask character and expression are empty, MaskField is False and
       ''' zero characters are left unmasked.
       ''' </summary>
       Public ReadOnly Property MaskCharacter(ByVal lFieldConstant As Integer) As String Implements BBInterfaces.IBBDataSecurity.MaskCharacter
           Get
               Return String.Empty
           End Get
       End Property

       Public ReadOnly Property MaskExpression(ByVal lFieldConstant As Integer) As String Implements BBInterfaces.IBBDataSecurity.MaskExpression
           Get
               Return String.Empty
           End Get
       End Property

       Public ReadOnly Property MaskField(ByVal lFieldConstant As Integer) As Boolean Implements BBInterfaces.IBBDataSecurity.MaskField
           Get
               Return False
           End Get
       End Property

       Public ReadOnly Property UnmaskedCharacterCount(ByVal lFieldConstant As Integer) As Integer Implements BBInterfaces.IBBDataSecurity.UnmaskedCharacterCount
           Get
               Return 0
           End Get
       End Property

       Public ReadOnly Property UnmaskedCharacterPosition(ByVal lFieldConstant As Integer) As BBInterfaces.EBBUnmaskedCharacterPosition Implements BBInterfaces.IBBDataSecurity.UnmaskedCharacterPosition
           Get
               Return BBInterfaces.EBBUnmaskedCharacterPosition.EBBUnmaskedCharacterPositionLeft
           End Get
       End Property
   End Class
