Option Strict On
Option Explicit On 

Imports Eltelix.PIA.RE7.REAPI
Imports Eltelix.PIA.RE7.BBInterfaces
Imports System.Security.Cryptography
Imports System.Text

Imports System.Xml
Imports System.Xml.Serialization
Imports System.IO

''' <summary>
''' XmlSerializer needs the public fields and the parameterless constructor. Every field added must
''' also be copied in readStream and defaulted in setDefaultProps.
''' </summary>
<CLSCompliant(False)> _
Public Class CWealthFinderPropertyBag
    Implements IDisposable

    Private Const RE_DB_STREAM_BASE As String = "\Eltelix\System\WealthFinder\"
    Private msThisStreamName As String = ""

    'fields stored in the stream
    'login
    Public UserName As String
    Public Password As String

    Public UseStrictSearch As Boolean
    'column adds
    'the number represents the bb 4 code column and the S signifies "short version"
    'of the code
    Public A1Copy As Boolean
    Public A1SCopy As Boolean
    Public A2Copy As Boolean
    Public A2SCopy As Boolean
    Public A3Copy As Boolean
    Public A3SCopy As Boolean
    Public A4Copy As Boolean
    Public A4SCopy As Boolean
    Public A5Copy As Boolean
    Public A5SCopy As Boolean
    Public B1Copy As Boolean
    Public B1SCopy As Boolean
    Public B2Copy As Boolean
    Public B2SCopy As Boolean
    Public N1Copy As Boolean
    Public N1SCopy As Boolean
    Public Z1Copy As Boolean
    Public Z1SCopy As Boolean
    Public Z4Copy As Boolean
    Public Z4SCopy As Boolean

    'RE DB stream reader classes
    Private moSC As IBBSessionContext
    Private moStreams As CDBTextStreams

    ''' <summary>
    ''' Creates and loads default vals for props
    ''' </summary>
    Public Sub New()

        'setup defaults
        setDefaultProps()

    End Sub

    Public Sub New(ByVal oSc As IBBSessionContext)

        MyClass.New()

        moSC = oSc

        'build stream name
        msThisStreamName = RE_DB_STREAM_BASE & "_" & moSC.CurrentUserID

        'create stream reader/writer class
        moStreams = CType(SafeComNew(moSC, "REAPI7.CDBTextStreams", True), CDBTextStreams)
        moStreams.Init(moSC)

        readStream()

    End Sub

    Public Sub savePropertyBag()

        Dim oStream As CDBTextStream = Nothing
        Dim bTransactionOpen As Boolean
        Dim sRawData As String

        ' Failures only show a message box. The caller is not told that the save failed.
        Try

            'get xml from current property values
            sRawData = ToXML()

            'write xml to stream
            oStream = moStreams.OpenStream(msThisStreamName)

            moSC.Transactor.BeginTrans()
            ' The flag is True only between BeginTrans and Commit, so Finally rolls back only if
            ' Clear or WriteText fails.
            bTransactionOpen = True

            oStream.Clear()
            oStream.WriteText(sRawData)
            moSC.Transactor.Commit()
            bTransactionOpen = False

        Catch ex As Exception

            MsgBox("Unable to save options.",
                   MsgBoxStyle.Exclamation, getAppTitle)

        Finally

            If bTransactionOpen Then
                moSC.Transactor.Rollback()
            End If

            If oStream Is Nothing = False Then
                oStream.CloseDown()
                oStream = Nothing
            End If

        End Try

    End Sub

    Private Sub readStream()

        ':read the stream's text
        ':convert to an xml document
        ': read values for each of the Properties listed below
        ':The literals are being pulled out of a stream in the DB instead of
        ':a local xml file in order to make the option properties travel with the
        ':DB during a convert/update/deploy/etc. scenario - during these events
        ':all "system files" are overwritten, but the DB data is left alone. In
        ':this way, we won't wipe out the properties during an update, etc.

        Dim theStream As CDBTextStream = Nothing
        Dim theText As String

        Try

            theStream = moStreams.OpenStream(msThisStreamName)
            theText = theStream.ReadAll()

            If Len(theText) <> 0 Then

                ' The serializer builds its object through New(), which only sets defaults and
                ' does not touch the database. Elements missing from older XML keep those
                ' defaults.
                Dim x As New System.Xml.Serialization.XmlSerializer(Me.GetType)
                Dim reader As New StringReader(theText)
                Dim obj As CWealthFinderPropertyBag = CType(x.Deserialize(reader), CWealthFinderPropertyBag)

                'vals --------------------

                'login
                Me.UserName = obj.UserName
                Me.Password = obj.Password

                'bb4 column adds
                Me.UseStrictSearch = obj.UseStrictSearch
                ' Fields are copied only after deserialization succeeds, so a bad stream leaves
                ' all the defaults from New() in place.
                Me.A1Copy = obj.A1Copy
                Me.A1SCopy = obj.A1SCopy
                Me.A2Copy = obj.A2Copy
                Me.A2SCopy = obj.A2SCopy
                Me.A3Copy = obj.A3Copy
                Me.A3SCopy = obj.A3SCopy
                Me.A4Copy = obj.A4Copy
                Me.A4SCopy = obj.A4SCopy
                Me.A5Copy = obj.A5Copy
                Me.A5SCopy = obj.A5SCopy
                Me.B1Copy = obj.B1Copy
                Me.B1SCopy = obj.B1SCopy
                Me.B2Copy = obj.B2Copy
                Me.B2SCopy = obj.B2SCopy
                Me.N1Copy = obj.N1Copy
                Me.N1SCopy = obj.N1SCopy
                Me.Z1Copy = obj.Z1Copy
                Me.Z1SCopy = obj.Z1SCopy
                Me.Z4Copy = obj.Z4Copy
                Me.Z4SCopy = obj.Z4SCopy

            Else

                'setup defaults
                'set managed member vars to their default values
                setDefaultProps()

            End If

        Catch ex As Exception

            MsgBox("Unable to load GarveRix for The Raiser's Edge user options.",
                   MsgBoxStyle.Exclamation, getAppTitle)

        Finally

            If theStream Is Nothing = False Then
                theStream.CloseDown()
                theStream = Nothing
            End If

        End Try

    End Sub

    Public Sub Dispose() Implements System.IDisposable.Dispose
        'Clean up
        On Error Resume Next

        If moStreams Is Nothing = False Then
            If Runtime.InteropServices.Marshal.IsComObject(moStreams) Then Runtime.InteropServices.Marshal.ReleaseComObject(moStreams)
            moStreams = Nothing
        End If

    End Sub

    Public Function ToXML() As String
        'Create an instance of the XmlSerializer specifying type.
        Dim serializer As New XmlSerializer(Me.GetType)
        Dim objStream As New MemoryStream()
        ' Encoding.UTF8 writes a byte order mark, which the StreamReader below detects and drops.
        Dim objWriter As New StreamWriter(objStream, Encoding.UTF8)

        serializer.Serialize(objWriter, Me)

        ' The stream is rewound so the reader starts at the beginning of the XML written above.
        objStream.Position = 0

        Dim objreader As New StreamReader(objStream)
        Dim sXml As String = objreader.ReadToEnd
        objreader.Close()
        objStream.Close()
        ' The result is plain XML text and is not encoded further.
        Return sXml

    End Function

    Private Sub setDefaultProps()

        UserName = "" 'not used
        Password = "" 'not used
        ' Every option defaults to on. An empty stream or a failed load leaves these values in
        ' place.
        UseStrictSearch = True
        A1Copy = True
        A1SCopy = True
        A2Copy = True
        A2SCopy = True
        A3Copy = True
        A3SCopy = True
        A4Copy = True
        A4SCopy = True
        A5Copy = True
        A5SCopy = True
        B1Copy = True
        B1SCopy = True
        B2Copy = True
        B2SCopy = True
        N1Copy = True
        N1SCopy = True
        Z1Copy = True
        Z1SCopy = True
        Z4Copy = True
        Z4SCopy = True

    End Sub

End Class
