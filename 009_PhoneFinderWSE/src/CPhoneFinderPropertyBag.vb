Imports System.IO
Imports System.Text
Imports System.Xml.Serialization
Imports Eltelix.PIA.RE7.BBInterfaces
Imports Eltelix.PIA.RE7.REAPI


''' <summary>
''' Holds one user's PhoneFinder credentials, stored as XML in a database text stream. It implements
''' IBBDataSecurity so the data object helper can query this bag for how to protect the password
''' field.
''' </summary>
<System.CLSCompliant(False)> _
Public Class CPhoneFinderPropertyBag
    Implements IDisposable, IBBDataSecurity

    ''' <summary>
    ''' This field constant is passed to the data object helper. Every IBBDataSecurity member below
    ''' ignores it and answers the same way for any field.
    ''' </summary>
    Private Const PASSWORD_FIELD As Integer = 1
    Private Const RE_DB_STREAM_BASE As String = "\Eltelix\System\PhoneFinder\"
    ''' <summary>
    ''' Each user gets a separate stream. For example, user ID 42 gives
    ''' "\Eltelix\System\PhoneFinder\_42".
    ''' </summary>
    Dim msThisStreamName As String = ""
    Dim moSC As IBBSessionContext
    Dim moStreams As CDBTextStreams
    Dim moDOH As IBBDataObjectHelper
    'Property Bag Items; public so serializer stuff works. Only EncryptedPassword (the password in the
    'host's data object helper's form) is stored; the plain Password of a bag saved before is still read.
    Public UserName As String
    ''' <summary>
    ''' Password is kept in memory in plain form. ShouldSerializePassword keeps it out of the XML
    ''' that gets saved.
    ''' </summary>
    Public Password As String
    Public EncryptedPassword As String

    ''' <summary>
    ''' XmlSerializer needs this parameterless constructor. An instance built this way has no
    ''' session, streams or helper, so savePropertyBag cannot work on it.
    ''' </summary>
    Public Sub New()
        Call setDefaultProps()
    End Sub

    ''' <summary>
    ''' The stream object and the data object helper must be initialized before readStream, because
    ''' it uses both.
    ''' </summary>
    Public Sub New(ByVal oSc As IBBSessionContext)
        Me.New()
        moSC = oSc
        msThisStreamName = RE_DB_STREAM_BASE & "_" & moSC.CurrentUserID
        moStreams = ModHelper.safeCOMNew(moSC, "REAPI7.CDBTextStreams")
        moStreams.Init(moSC)
        moDOH = ModHelper.safeCOMNew(moSC, "RELibB7.CDataObjectHelper")
        moDOH.Init(moSC, False)

        readStream()
    End Sub
    ''' <summary>
    ''' Encrypts and serializes first, then clears and rewrites the stream inside a transaction. The
    ''' flag is cleared only after Commit, so Finally rolls back only work that was never committed.
    ''' </summary>
    Public Sub savePropertyBag()
        Dim oStream As CDBTextStream = Nothing
        Dim bInTransaction As Boolean = False
        Dim sXML As String

        Try
            EncryptedPassword = moDOH.EncryptDataSecurityField(Me, PASSWORD_FIELD, Password)
            sXML = ToXML()

            ' The stream is opened before the transaction begins, so a failure to open it leaves
            ' no transaction to roll back.
            oStream = moStreams.OpenStream(msThisStreamName)
            moSC.Transactor.BeginTrans()
            bInTransaction = True
            oStream.Clear()
            oStream.WriteText(sXML)
            moSC.Transactor.Commit()
            bInTransaction = False

        Catch ex As Exception
            MsgBox("Unable to save options.", MsgBoxStyle.ApplicationModal + MsgBoxStyle.Exclamation, ModHelper.getAppTitle)
        Finally
            If bInTransaction = True Then
                moSC.Transactor.Rollback()
            End If

            If Not oStream Is Nothing Then
                oStream.CloseDown()
                oStream = Nothing
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Deserializes into a separate instance built with the parameterless constructor, then copies
    ''' only the user name and the password.
    ''' </summary>
    Private Sub readStream()
        Dim sXML As String = ""
        Dim oStream As CDBTextStream = Nothing
        Dim sReader As System.IO.StringReader
        Dim oXmlReader As System.Xml.XmlReader
        Dim oCPhoneFinderPropertyBag As CPhoneFinderPropertyBag
        Dim xmlser As System.Xml.Serialization.XmlSerializer

        Try
            oStream = moStreams.OpenStream(msThisStreamName)
            sXML = oStream.ReadAll

            If Len(sXML) = 0 Then
                setDefaultProps()
            Else
                xmlser = New XmlSerializer(Me.GetType)
                sReader = New StringReader(sXML)
                ' DTD processing is prohibited and no resolver is set, so the stored XML cannot
                ' pull in external entities.
                oXmlReader = System.Xml.XmlReader.Create(sReader, New System.Xml.XmlReaderSettings With {.DtdProcessing = System.Xml.DtdProcessing.Prohibit, .XmlResolver = Nothing})
                oCPhoneFinderPropertyBag = CType(xmlser.Deserialize(oXmlReader), CPhoneFinderPropertyBag)
                UserName = oCPhoneFinderPropertyBag.UserName
                ' When a bag was saved before EncryptedPassword existed, that field is empty (Len
                ' of Nothing is 0), so the stored plain Password is used. Otherwise the helper
                ' turns the stored encrypted value back into the password.
                Password = If(Len(oCPhoneFinderPropertyBag.EncryptedPassword) = 0, oCPhoneFinderPropertyBag.Password, moDOH.FormatDataSecurityField(Me, PASSWORD_FIELD, oCPhoneFinderPropertyBag.EncryptedPassword, False, False))
            End If

        Catch ex As Exception
            ' After any load failure, the fields keep the defaults set by the parameterless
            ' constructor.
            MsgBox("Unable to load PhoneFinder user options.", MsgBoxStyle.Exclamation, ModHelper.getAppTitle())
        Finally
            If Not oStream Is Nothing Then
                oStream.CloseDown()
                oStream = Nothing
            End If
        End Try
    End Sub


    ''' <summary>
    ''' Only the objects this bag created are released. moSC belongs to the caller and is left
    ''' alone, and On Error Resume Next ensures a failed first release does not skip the second.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        'clean up the comobject by releasing it and setting it to nothing...
        'This is essential!
        On Error Resume Next
        If Not moStreams Is Nothing Then
            If System.Runtime.InteropServices.Marshal.IsComObject(moStreams) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(moStreams)
            moStreams = Nothing
        End If
        If Not moDOH Is Nothing Then
            If System.Runtime.InteropServices.Marshal.IsComObject(moDOH) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(moDOH)
            moDOH = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Serializes to UTF-8 in memory, rewinds the stream and reads it back as text. StreamReader
    ''' detects and skips the byte order mark.
    ''' </summary>
    Public Function ToXML() As String
        Dim xmlSer As XmlSerializer = New XmlSerializer(Me.GetType)
        Dim stream As New MemoryStream
        Dim writer As New StreamWriter(stream, Encoding.UTF8)
        xmlSer.Serialize(writer, Me)
        stream.Position = 0
        Dim reader As New StreamReader(stream)
        ToXML = reader.ReadToEnd
        reader.Close()
        stream.Close()
    End Function

    Private Sub setDefaultProps()
        'Default values reside here....
        UserName = ""
        Password = ""
    End Sub

    ''' <summary>
    ''' XmlSerializer calls ShouldSerialize&lt;Member&gt; before writing a member. Returning False
    ''' keeps the plain Password out of every XML this bag produces.
    ''' </summary>
    Public Function ShouldSerializePassword() As Boolean
        Return False
    End Function

    Private ReadOnly Property EncryptionMethod(ByVal lFieldConstant As Integer) As EBBEncryptionMethods Implements IBBDataSecurity.EncryptionMethod
        Get
            ' The password takes the method that 030's bag gives the password it reads back for its
            ' login, and the helper gives it back in the same way.
            Return EBBEncryptionMethods.EBBEncryptionMethodNSDHash
        End Get
    End Property

    ''' <summary>
    ''' No masking is applied. These members return the same fixed answers whatever field constant
    ''' is passed.
    ''' </summary>
    Private ReadOnly Property MaskCharacter(ByVal lFieldConstant As Integer) As String Implements IBBDataSecurity.MaskCharacter
        Get
            Return ""
        End Get
    End Property

    Private ReadOnly Property MaskExpression(ByVal lFieldConstant As Integer) As String Implements IBBDataSecurity.MaskExpression
        Get
            Return ""
        End Get
    End Property

    Private ReadOnly Property MaskField(ByVal lFieldConstant As Integer) As Boolean Implements IBBDataSecurity.MaskField
        Get
            Return False
        End Get
    End Property

    Private ReadOnly Property UnmaskedCharacterCount(ByVal lFieldConstant As Integer) As Integer Implements IBBDataSecurity.UnmaskedCharacterCount
        Get
            Return 0
        End Get
    End Property

    Private ReadOnly Property UnmaskedCharacterPosition(ByVal lFieldConstant As Integer) As EBBUnmaskedCharacterPosition Implements IBBDataSecurity.UnmaskedCharacterPosition
        Get
            Return EBBUnmaskedCharacterPosition.EBBUnmaskedCharacterPositionLeft
        End Get
    End Property

End Class
