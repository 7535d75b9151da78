' Keeps scorecard data, a cost and a filter type as XML in one database text stream at a fixed
' path. The constructor that takes a session context opens the stream collection that ReadBag,
' SaveBag and Dispose rely on. ReadBag deserialises a second instance and copies its three fields
' into this one. SaveBag serialises this instance and overwrites the stream inside a transaction.
' XmlSerializer goes through the public read/write properties, so only ScorecardData, Cost and
' FilterType reach the XML.
Imports System
Imports System.IO
Imports System.Xml.Serialization

Imports Eltelix.PIA.RE7.BBInterfaces
Imports Eltelix.PIA.RE7.REAPI


Namespace Utils
<CLSCompliant(False)>
Public Class ScorecardPropertyBag : Implements IDisposable
    Private Const RE_DB_STREAM_BASE As String = "\Eltelix\System\DataHealthCenterScorecard"

    Private moSC As IBBSessionContext
    Private moStreams As CDBTextStreams

    Private _scorecardData As ScorecardGeneratorReference.GetScorecardDataResponse
    ''' <summary>
    ''' This default stays in place until ReadBag finds saved XML.
    ''' </summary>
    Private _cost As Double = 0.4
    Private _filterType As String = Nothing

#Region " IDisposable Support "
    Private disposedValue As Boolean ' To detect redundant calls

    ' IDisposable
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposedValue Then
            ' Errors while releasing the COM object are ignored, and disposedValue makes any
            ' second call do nothing.
            On Error Resume Next
            If moStreams IsNot Nothing Then
                Marshal.ReleaseComObject(moStreams)
                moStreams = Nothing
            End If
        End If
        Me.disposedValue = True
    End Sub


    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean) above.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region


    ''' <summary>
    ''' XmlSerializer needs this constructor. A bag built this way has no stream collection, so its
    ''' ReadBag returns False and its SaveBag only logs the exception.
    ''' </summary>
    Public Sub New()

    End Sub

    Public Sub New(ByVal oSc As Eltelix.PIA.RE7.BBInterfaces.IBBSessionContext)
        Me.New()
        moSC = oSc
        moStreams = New CDBTextStreams
        moStreams.Init(moSC)
    End Sub

    Public Function ReadBag() As Boolean
        Dim sXML As String = ""
        Dim oStream As CDBTextStream = Nothing

        Try
            oStream = moStreams.OpenStream(RE_DB_STREAM_BASE)
            sXML = oStream.ReadAll
            ' An empty stream or any exception returns False and leaves the fields as they were.
            ' The Finally closes the stream on every path, including the Return True.
            If Len(sXML) > 0 Then
                Dim serializer As New XmlSerializer(Me.GetType())
                Dim reader As New StringReader(sXML)

                Dim bag As ScorecardPropertyBag = DirectCast(serializer.Deserialize(reader), ScorecardPropertyBag)

                _scorecardData = bag._scorecardData
                _cost = bag._cost
                _filterType = bag._filterType

                Return True
            End If
        Catch ex As Exception
        Finally
            If Not (oStream Is Nothing) Then
                oStream.CloseDown()
                oStream = Nothing
            End If
        End Try

        Return False
    End Function

    Public Sub SaveBag()
        Dim oStream As CDBTextStream = Nothing
        Dim bInTrans As Boolean = False

        Try
            Dim sXML As String = Me.ToXML()
            oStream = moStreams.OpenStream(RE_DB_STREAM_BASE)

            ' The transaction starts after the stream opens and covers the Clear and the write
            ' together. If either throws, bInTrans is still True and the Finally rolls back.
            moSC.Transactor.BeginTrans(Nothing)
            bInTrans = True

            oStream.Clear()
            oStream.WriteText(sXML)

            moSC.Transactor.Commit()
            bInTrans = False

        Catch ex As Exception
            Logger.Log(ex.ToString())
        Finally
            If bInTrans Then
                moSC.Transactor.Rollback()
            End If

            If Not (oStream Is Nothing) Then
                oStream.CloseDown()
                oStream = Nothing
            End If
        End Try
    End Sub

    Private Function ToXML() As String
        Dim serializer As New XmlSerializer(Me.GetType())
        Dim ms As New MemoryStream
        Dim sw As New StreamWriter(ms, System.Text.Encoding.UTF8)
        serializer.Serialize(sw, Me)
        ' Writing leaves the position at the end, so the stream is rewound before the XML is read
        ' back as a string.
        ms.Position = 0
        Dim reader As New StreamReader(ms)
        Dim xml As String = reader.ReadToEnd
        reader.Close()
        ms.Close()

        Return xml
    End Function

    Public Property ScorecardData() As ScorecardGeneratorReference.GetScorecardDataResponse
        Get
            Return _scorecardData
        End Get
        Set(ByVal value As ScorecardGeneratorReference.GetScorecardDataResponse)
            _scorecardData = value
        End Set
    End Property

    Public Property Cost() As Double
        Get
            Return _cost
        End Get
        Set(ByVal value As Double)
            _cost = value
        End Set
    End Property

    Public Property FilterType() As String
        Get
            Return _filterType
        End Get
        Set(ByVal value As String)
            _filterType = value
        End Set
    End Property

End Class
End Namespace
