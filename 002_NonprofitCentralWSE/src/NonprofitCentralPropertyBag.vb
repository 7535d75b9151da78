Option Strict On
Option Explicit On

Imports System.IO
Imports System.Net
Imports System.Text
Imports System.Windows.Forms
Imports System.Xml.Serialization

Imports Eltelix.PIA.RE7.BBInterfaces
Imports Eltelix.PIA.RE7.REAPI

''' <summary>
''' Direct-to-database property bag for non-Constituent Data plugin properties.
''' </summary>
<CLSCompliant(False)> _
Public NotInheritable Class NonprofitCentralPropertyBag
    Implements IDisposable, ICredentials, IBBDataSecurity

#Region "Private Constants"
    ''' <summary>
    ''' Keeps one user's web service options (user name, password and EinAttribute) in a database
    ''' text stream kept for that user alone. The session constructor creates the stream collection
    ''' and a data object helper, then loads the stream at once. Save encrypts Password through the
    ''' helper, serializes the bag to XML and rewrites the stream. ReadStream turns the stored
    ''' encrypted form back into Password. The bag also answers the helper's IBBDataSecurity queries
    ''' for PASSWORD_FIELD, and it supplies network credentials. Dispose releases the COM objects,
    ''' so every load and save must happen before it.
    ''' </summary>
    Private Const PASSWORD_FIELD As Integer = 1
    ' Base stream name. Will be appended with User ID.
    Private Const RE_DB_STREAM_BASE As String = "Eltelix\System\NonprofitCentral"
#End Region

#Region "Private Vars"
    ''' <summary>
    ''' The session constructor sets this to the base name plus "_" and CurrentUserID, so each user
    ''' reads and writes a separate stream; the parameterless constructor leaves it empty.
    ''' </summary>
    Private _streamName As String = String.Empty
    Private _sessionContext As Eltelix.PIA.RE7.BBInterfaces.IBBSessionContext
    Private _dbStreams As Eltelix.PIA.RE7.REAPI.CDBTextStreams
    Private _dataObjectHelper As IBBDataObjectHelper
    Private _disposed As Boolean = False
#End Region

#Region "Public Properties"
    ' Only EncryptedPassword (the password in the host's data object helper's form) is stored; the
    ' plain Password of options saved before is still read.
    Public UserName As String = String.Empty
    Public Password As String = String.Empty
    Public EncryptedPassword As String = String.Empty
    Public EinAttribute As Long = 0
#End Region

    ''' <summary>
    ''' XmlSerializer needs this constructor to build the copy that ReadStream deserializes; that
    ''' copy has no session, stream collection or helper.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' The helper must be created and initialised before ReadStream runs, because ReadStream
    ''' already calls it to read the stored password back.
    ''' </summary>
    Friend Sub New(ByVal sessionContext As Eltelix.PIA.RE7.BBInterfaces.IBBSessionContext)
        Me.New()
        _sessionContext = sessionContext
        _streamName = RE_DB_STREAM_BASE & "_" & _sessionContext.CurrentUserID
        _dbStreams = CType(Utility.SafeComNew(_sessionContext, "REAPI7.CDBTextStreams"), CDBTextStreams)
        _dataObjectHelper = CType(Utility.SafeComNew(_sessionContext, "RELibB7.CDataObjectHelper"), IBBDataObjectHelper)
        _dataObjectHelper.Init(_sessionContext, False)
        Me.ReadStream()
    End Sub

    ''' <summary>
    ''' Any failure shows a message box and is not rethrown, so callers cannot tell whether the
    ''' options were written.
    ''' </summary>
    Friend Sub Save()

        Dim x As String
        Dim startedTransaction As Boolean
        Dim stream As CDBTextStream = Nothing

        Try
            startedTransaction = False

            'Init
            Me.EncryptedPassword = CStr(_dataObjectHelper.EncryptDataSecurityField(Me, PASSWORD_FIELD, Me.Password))
            x = Me.ToXML()

            'Save it
            stream = _dbStreams.OpenStream(_streamName)

            ' Clear and WriteText run inside one transaction, so a failure between them rolls back
            ' to the old text rather than leaving the stream empty.
            _sessionContext.Transactor.BeginTrans(Nothing)
            startedTransaction = True
            stream.Clear()
            stream.WriteText(x)
            _sessionContext.Transactor.Commit()
            ' The flag is cleared here so the Finally block does not roll back a transaction that
            ' has already committed.
            startedTransaction = False
        Catch ex As Exception
            MessageBox.Show("Unable to save " & My.Resources.Content.WebServiceName & " user options.", My.Resources.Content.WebServiceName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Finally
            If startedTransaction Then _sessionContext.Transactor.Rollback()
            If stream IsNot Nothing Then
                stream.CloseDown()
                stream = Nothing
            End If
        End Try
    End Sub

    Private Function ToXML() As String
        Dim rtnXML As String = String.Empty
        ' GetType gives the runtime type, which is this class, so both serialization and
        ' ReadStream use the same XML shape.
        Dim x As New XmlSerializer(MyBase.GetType())

        Using stream As New IO.MemoryStream()
            Using writer As New StreamWriter(stream, System.Text.Encoding.UTF8)
                x.Serialize(writer, Me)
                ' The position is rewound so the reader starts at the beginning of the XML just
                ' written into the memory stream.
                stream.Position = 0
                Using r As New StreamReader(stream)
                    rtnXML = r.ReadToEnd()
                    r.Close()
                End Using
                writer.Close()
            End Using
            stream.Close()
        End Using

        Return rtnXML
    End Function

    ''' <summary>
    ''' EncryptedPassword is not reset here; this runs only when the stored stream is empty.
    ''' </summary>
    Private Sub SetDefaultProps()
        Me.UserName = String.Empty
        Me.Password = String.Empty
        Me.EinAttribute = 0
    End Sub

    ''' <summary>
    ''' By the XmlSerializer ShouldSerialize convention, this keeps Password out of the XML, so only
    ''' EncryptedPassword is saved. Older XML that still holds Password still deserializes into that
    ''' field.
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
    ''' MaskField returns False, so the password field is never masked; this property and the other
    ''' mask properties return fixed values that only complete the interface.
    ''' </summary>
    Private ReadOnly Property MaskCharacter(ByVal lFieldConstant As Integer) As String Implements IBBDataSecurity.MaskCharacter
        Get
            Return String.Empty
        End Get
    End Property

    Private ReadOnly Property MaskExpression(ByVal lFieldConstant As Integer) As String Implements IBBDataSecurity.MaskExpression
        Get
            Return String.Empty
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


    Private Sub ReadStream()
        Dim xmlData As String = String.Empty
        Dim stream As CDBTextStream = Nothing

        Try
            stream = _dbStreams.OpenStream(_streamName)
            xmlData = stream.ReadAll()

            If Not String.IsNullOrEmpty(xmlData) Then
                Dim x As XmlSerializer = New XmlSerializer(MyBase.GetType)
                Dim o As NonprofitCentralPropertyBag

                'Deserialize our object if one is in the CDBTextStream
                Using reader As New IO.StringReader(xmlData)
                    o = CType(x.Deserialize(reader), NonprofitCentralPropertyBag)

                    Me.UserName = o.UserName
                    ' When EncryptedPassword is empty, for example in options written before
                    ' encryption was used, the plain Password from the XML is kept. Otherwise the
                    ' stored value is passed to FormatDataSecurityField and its result becomes
                    ' Password.
                    Me.Password = If(String.IsNullOrEmpty(o.EncryptedPassword), o.Password, CStr(_dataObjectHelper.FormatDataSecurityField(Me, PASSWORD_FIELD, o.EncryptedPassword, False, False)))
                    Me.EinAttribute = o.EinAttribute
                End Using
            Else
                ' An empty stream, such as a user with no saved options yet, yields empty strings
                ' and an EinAttribute of 0.
                Me.SetDefaultProps()
            End If

        Catch ex As Exception
            ' After a failure, fields keep whatever they held when the exception was thrown; the
            ' defaults are not applied.
            MessageBox.Show("Unable to load " & My.Resources.Content.WebServiceName & " user options.", My.Resources.Content.WebServiceName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Finally
            If stream IsNot Nothing Then
                stream.CloseDown()
                stream = Nothing
            End If
        End Try
    End Sub

#Region "IDisposable implementation"
    ''' <summary>
    ''' The disposing argument is not used. _disposed is set even when a release throws, so a second
    ''' call does nothing.
    ''' </summary>
    Private Sub Dispose(ByVal disposing As Boolean)
        If Not _disposed Then
            Try
                If _dataObjectHelper IsNot Nothing Then
                    _dataObjectHelper.CloseDown()
                    If System.Runtime.InteropServices.Marshal.IsComObject(_dataObjectHelper) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(_dataObjectHelper)
                    _dataObjectHelper = Nothing
                End If
                If _dbStreams IsNot Nothing Then
                    _dbStreams.CloseDown()
                    System.Runtime.InteropServices.Marshal.ReleaseComObject(_dbStreams)
                    _dbStreams = Nothing
                End If
            Catch ex As Exception
                ' do nothing.. destructor
            End Try
        End If
        _disposed = True
    End Sub

    Public Sub Dispose() Implements System.IDisposable.Dispose
        Dispose(True)
        '
        ' We don't need the finalizer because 
        ' we've already done the cleanup work.
        '
        GC.SuppressFinalize(Me)
    End Sub

    Public Function GetCredential(ByVal uri As System.Uri, ByVal authType As String) As System.Net.NetworkCredential Implements System.Net.ICredentials.GetCredential
        Dim domain As String
        Dim user As String
        Dim parts() As String
        Dim separators() As Char

        user = Me.UserName
        domain = String.Empty

        If Me.UserName.Contains("\") = True Then
            ReDim separators(0)
            separators(0) = "\"c
            parts = Me.UserName.Split(separators, 2)
            user = parts(1)
            domain = parts(0)
        End If
        Return New NetworkCredential(user, Me.Password, domain)
    End Function
#End Region

End Class
