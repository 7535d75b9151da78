' Holds the adapter's settings and stores them as XML text in a named text stream of the host
' database, reached through an IBBSessionContext. Load opens that stream, reads all of it, closes
' and releases the COM objects, then rebuilds an Options instance with XmlSerializer. Save runs
' the same path in reverse and overwrites the stream. Members marked XmlIgnore (the DataTable view
' of the search fields, Countries and SessionContext) are never written, so the search fields
' travel through the DataSet property instead. An instance returned by Load has no SessionContext,
' so callers must assign one before calling Save.
Imports System.Collections.Generic

Namespace LO

    <Serializable()> _
    Public Class Options
        ''' <summary>
        ''' Both Load and Save open the stream under this name, so changing it would leave settings
        ''' saved under the old name unread.
        ''' </summary>
        Private Const STREAMNAME As String = _
            "LuminateOnline:Options"
        Public Const MATCH_EXACTLY As Integer = 9999
        Public Const INCLUDE_INACTIVE As Integer = 9998
        Public Const INCLUDE_DECEASED As Integer = 9997
        Public Const KEYINDICATOR_INDIVIDUAL As String = "i"
        Public Const KEYINDICATOR_ORGANIZATION As String = "o"

        <System.Xml.Serialization.XmlIgnore()> _
        Private mConstitMatchSearchFields As DataTable
        ''' <summary>
        ''' The search-field table is persisted in this DataSet, because the DataTable property is
        ''' excluded from XML; ConstitMatchingSearchFields reads its first table.
        ''' </summary>
        Private mConstitMatchSearchFieldsSet As DataSet

        Private _RevisionID As Integer
        Private _ConvioAPIURL As String
        Private _ConvioAPIKey As String
        Private _ConvioAPIUsername As String
        Private _ConvioAPIPassword As String
        Private _SignupConstitCodeTableEntryID As Integer
        Private _AddressCodeTableEntryID As Integer
        Private _countries As Dictionary(Of String, CountryWrapper)
        Private _IndDefaultsEnabled As Boolean
        Private _IndDefaultSetID As Integer
        Private _OrgDefaultsEnabled As Boolean
        Private _OrgDefaultSetID As Integer
        Private _maxRows As Integer
        Private _maxCampaigns As Integer
        Private _maxFunds As Integer
        Private _maxAppeals As Integer
        ''' <summary>
        ''' These flags start False, so a stored XML that lacks their elements leaves them False
        ''' after Load.
        ''' </summary>
        Private _IsDebugMode As Boolean = False
        Private _IsEncrypted As Boolean = False
        Private _RemoveDebugLogs As Boolean = False
        Private _ManualReviewSettings As ManualReviewSettings
        Private _SessionContext As Eltelix.PIA.RE7.BBInterfaces.IBBSessionContext


        ''' <summary>
        ''' XmlSerializer needs a public parameterless constructor to create the instance in Load.
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' Use this overload when building settings that will be saved, since Save passes
        ''' SessionContext to the stream collection's Init.
        ''' </summary>
        Public Sub New(ByVal sc As PIA.RE7.BBInterfaces.IBBSessionContext)
            SessionContext = sc
        End Sub
        ''' <summary>
        ''' Returns Nothing when the stream is empty or when deserialization throws, because the
        ''' exception is caught here and never passed on; callers must handle a Nothing result.
        ''' </summary>
        Public Shared Function Load(ByVal sc As PIA.RE7.BBInterfaces.IBBSessionContext) As Options
            Load = Nothing
            Dim streams As PIA.RE7.REAPI.CDBTextStreams = New PIA.RE7.REAPI.CDBTextStreams
            streams.Init(sc)
            Dim tStream As PIA.RE7.REAPI.CDBTextStream = streams.OpenStream(STREAMNAME)
            Dim strReturn As String = tStream.ReadAll
            ' The stream and collection are closed and their COM references released before
            ' parsing begins, so the stream is not held open while the XML is deserialized.
            tStream.CloseDown()
            If Runtime.InteropServices.Marshal.IsComObject(tStream) Then Runtime.InteropServices.Marshal.ReleaseComObject(tStream)
            tStream = Nothing
            streams.CloseDown()
            If Runtime.InteropServices.Marshal.IsComObject(streams) Then Runtime.InteropServices.Marshal.ReleaseComObject(streams)
            streams = Nothing

            ' Len returns 0 for both Nothing and an empty string, so an unwritten stream skips
            ' deserialization and Load returns Nothing.
            If Len(strReturn) > 0 Then
                Try
                    Using sr As New System.IO.StringReader(strReturn)
                        Dim xs As New System.Xml.Serialization.XmlSerializer(GetType(Options))
                        ' The deserialized object's SessionContext stays Nothing because that
                        ' property is XmlIgnore.
                        Load = CType(xs.Deserialize(sr), Options)
                    End Using
                Catch ex As Exception
                    Dim m As String = ex.Message
                End Try
            End If

        End Function

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property ConstitMatchingSearchFields() As DataTable
            Get
                Dim returnValue As DataTable = Nothing
                ' Returns Nothing when no DataSet is set or the DataSet has no tables; only table
                ' 0 is ever used.
                If (Not Me.ConstitMatchingSearchFieldsDataSet Is Nothing AndAlso _
                    Me.ConstitMatchingSearchFieldsDataSet.Tables.Count > 0) Then
                    returnValue = Me.ConstitMatchingSearchFieldsDataSet.Tables(0)
                End If
                Return returnValue
            End Get
            Set(ByVal Value As DataTable)
                ' Each assignment replaces the whole DataSet with a new one holding only this
                ' table; a table that already belongs to another DataSet cannot be added this way.
                Me.mConstitMatchSearchFieldsSet = New DataSet
                Me.mConstitMatchSearchFieldsSet.Tables.Add(Value)
            End Set
        End Property

        Public Property RevisionID() As Integer
            Get
                Return Me._RevisionID
            End Get
            Set(ByVal Value As Integer)
                Me._RevisionID = Value
            End Set
        End Property

        ''' <summary>
        ''' This is the form of the search fields that XmlSerializer writes and reads, so values set
        ''' through ConstitMatchingSearchFields survive Save and Load through this property.
        ''' </summary>
        Public Property ConstitMatchingSearchFieldsDataSet As DataSet
            Get
                Return Me.mConstitMatchSearchFieldsSet
            End Get
            Set(ByVal Value As DataSet)
                Me.mConstitMatchSearchFieldsSet = Value
            End Set
        End Property

        Public Property ConvioAPIURL() As String
            Get
                Return Me._ConvioAPIURL
            End Get
            Set(ByVal Value As String)
                Me._ConvioAPIURL = Value
            End Set
        End Property

        Public Property ConvioAPIKey() As String
            Get
                Return Me._ConvioAPIKey
            End Get
            Set(ByVal Value As String)
                Me._ConvioAPIKey = Value
            End Set
        End Property

        Public Property ConvioAPIUsername() As String
            Get
                Return Me._ConvioAPIUsername
            End Get
            Set(ByVal Value As String)
                Me._ConvioAPIUsername = Value
            End Set
        End Property

        Public Property ConvioAPIPassword() As String
            Get
                Return Me._ConvioAPIPassword
            End Get
            Set(ByVal Value As String)
                Me._ConvioAPIPassword = Value
            End Set
        End Property

        Public Property SignupConstitCodeTableEntryID() As Integer
            Get
                Return Me._SignupConstitCodeTableEntryID
            End Get
            Set(ByVal Value As Integer)
                Me._SignupConstitCodeTableEntryID = Value
            End Set
        End Property

        Public Property AddressCodeTableEntryID() As Integer
            Get
                Return Me._AddressCodeTableEntryID
            End Get
            Set(ByVal Value As Integer)
                Me._AddressCodeTableEntryID = Value
            End Set
        End Property

        ''' <summary>
        ''' Countries is not persisted, and the getter never returns Nothing: if the field is
        ''' Nothing, including after it is set to Nothing, a new empty dictionary is created and
        ''' kept.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property Countries() As Dictionary(Of String, CountryWrapper)
            Get
                If _countries Is Nothing Then
                    _countries = New Dictionary(Of String, CountryWrapper)
                End If
                Return _countries
            End Get
            Set(ByVal data As Dictionary(Of String, CountryWrapper))
                _countries = data
            End Set
        End Property

        Public Property IndDefaultsEnabled() As Boolean
            Get
                Return Me._IndDefaultsEnabled
            End Get
            Set(ByVal Value As Boolean)
                Me._IndDefaultsEnabled = Value
            End Set
        End Property

        Public Property IndDefaultSetID() As Integer
            Get
                Return Me._IndDefaultSetID
            End Get
            Set(ByVal Value As Integer)
                Me._IndDefaultSetID = Value
            End Set
        End Property

        Public Property OrgDefaultsEnabled() As Boolean
            Get
                Return Me._OrgDefaultsEnabled
            End Get
            Set(ByVal Value As Boolean)
                Me._OrgDefaultsEnabled = Value
            End Set
        End Property

        Public Property OrgDefaultSetID() As Integer
            Get
                Return Me._OrgDefaultSetID
            End Get
            Set(ByVal Value As Integer)
                Me._OrgDefaultSetID = Value
            End Set
        End Property


        Public Property NumberOfTxnsToShow() As Integer
            Get
                ' Any value below 1 is replaced by 250 and written back to the field; for example,
                ' 0 or -5 reads as 250. Because XmlSerializer reads this getter during Save, 250
                ' is what gets stored.
                If Me._maxRows < 1 Then Me._maxRows = 250
                Return Me._maxRows
            End Get
            Set(ByVal Value As Integer)
                Me._maxRows = Value
            End Set
        End Property
        ''' <summary>
        ''' Unlike NumberOfTxnsToShow, this count and the funds and appeals counts have no fallback,
        ''' so they read as 0 until they are set.
        ''' </summary>
        Public Property NumberOfCampaigns() As Integer
            Get
                Return Me._maxCampaigns
            End Get
            Set(ByVal Value As Integer)
                Me._maxCampaigns = Value
            End Set
        End Property
        Public Property NumberOfFunds() As Integer
            Get
                Return Me._maxFunds
            End Get
            Set(ByVal Value As Integer)
                Me._maxFunds = Value
            End Set
        End Property
        Public Property NumberOfAppeals() As Integer
            Get
                Return Me._maxAppeals
            End Get
            Set(ByVal Value As Integer)
                Me._maxAppeals = Value
            End Set
        End Property
        Public Property IsDebugMode() As Boolean
            Get
                Return Me._IsDebugMode
            End Get
            Set(ByVal Value As Boolean)
                Me._IsDebugMode = Value
            End Set
        End Property
        Public Property IsEncrypted() As Boolean
            Get
                Return Me._IsEncrypted
            End Get
            Set(ByVal Value As Boolean)
                Me._IsEncrypted = Value
            End Set
        End Property
        Public Property RemoveDebugLogs() As Boolean
            Get
                Return Me._RemoveDebugLogs
            End Get
            Set(ByVal Value As Boolean)
                Me._RemoveDebugLogs = Value
            End Set
        End Property
        Public Property ManualReviewSettings() As ManualReviewSettings
            Get
                Return Me._ManualReviewSettings
            End Get
            Set(ByVal Value As ManualReviewSettings)
                Me._ManualReviewSettings = Value
            End Set
        End Property
        ''' <summary>
        ''' Not persisted; it comes from the constructor overload or from direct assignment, and
        ''' Save depends on it.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property SessionContext() As Eltelix.PIA.RE7.BBInterfaces.IBBSessionContext
            Get
                Return Me._SessionContext
            End Get
            Set(ByVal Value As Eltelix.PIA.RE7.BBInterfaces.IBBSessionContext)
                Me._SessionContext = Value
            End Set
        End Property

        ''' <summary>
        ''' Serializes the whole object, including ManualReviewSettings and the search-field
        ''' DataSet, and stores the text under STREAMNAME using the current SessionContext.
        ''' </summary>
        Public Sub Save()
            Dim strReturn As String = Nothing
            Using strWithWriter As New System.IO.StringWriter
                Dim xs As New System.Xml.Serialization.XmlSerializer(Me.GetType)
                xs.Serialize(strWithWriter, Me)
                strReturn = strWithWriter.ToString
            End Using
            ' The stream is opened and written only when serialization produced text, so it is
            ' never cleared without new content to replace it.
            If Len(strReturn) > 0 Then
                Dim streams As PIA.RE7.REAPI.CDBTextStreams = New PIA.RE7.REAPI.CDBTextStreams
                streams.Init(Me.SessionContext)
                Dim tStream As PIA.RE7.REAPI.CDBTextStream = streams.OpenStream(STREAMNAME)
                ' The stream is emptied first so no earlier content remains alongside the new XML.
                tStream.Clear()
                tStream.WriteText(strReturn)
                tStream.CloseDown()
                If Runtime.InteropServices.Marshal.IsComObject(tStream) Then Runtime.InteropServices.Marshal.ReleaseComObject(tStream)
                tStream = Nothing
                streams.CloseDown()
                If Runtime.InteropServices.Marshal.IsComObject(streams) Then Runtime.InteropServices.Marshal.ReleaseComObject(streams)
                streams = Nothing
            End If
        End Sub

        ''' <summary>
        ''' Checks the table currently held in the DataSet; it returns False when no table has been
        ''' set.
        ''' </summary>
        Public Function ConstituentSearchFieldIsChecked(ByVal oFld As Integer) As Boolean
            Return ConstituentSearchFieldIsChecked(Me.ConstitMatchingSearchFields, oFld)
        End Function

        ''' <summary>
        ''' Finds rows whose FIELDID equals oFld and returns CBool of CHECKED from the first match;
        ''' for example, oFld 3 gives the filter "FIELDID=3". It returns False for a Nothing table,
        ''' an empty table, or no match. The table must have both columns, and CHECKED must convert
        ''' with CBool.
        ''' </summary>
        Public Shared Function ConstituentSearchFieldIsChecked(ByVal oTable As DataTable, _
            ByVal oFld As Integer) As Boolean
            ConstituentSearchFieldIsChecked = False
            If Not oTable Is Nothing Then
                If oTable.Rows.Count > 0 Then
                    Dim oRowArray() As DataRow
                    oRowArray = oTable.Select("FIELDID=" & oFld)
                    If oRowArray.Length > 0 Then
                        ConstituentSearchFieldIsChecked = CBool(oRowArray(0).Item("CHECKED"))
                    End If
                End If
            End If
        End Function
    End Class

    ''' <summary>
    ''' Nested settings serialized as an element of Options and reached through its
    ''' ManualReviewSettings property, which is Nothing until it is assigned or loaded.
    ''' </summary>
    <Serializable()> _
    Public Class ManualReviewSettings

        ''' <summary>
        ''' XmlSerializer runs this constructor before applying stored elements, so any setting
        ''' missing from saved XML keeps these defaults: True, True and 0.
        ''' </summary>
        Public Sub New()
            ReviewUnmatchedNewConstituents = True
            ReviewLinkedConstituents = True
            ManualReviewQueryID = 0
        End Sub

        Private _ReviewUnmatchedNewConstituents As Boolean
        Private _ReviewLinkedConstituents As Boolean
        Private _ManualReviewQueryID As Integer
        Public Property ReviewUnmatchedNewConstituents() As Boolean
            Get
                Return Me._ReviewUnmatchedNewConstituents
            End Get
            Set(ByVal Value As Boolean)
                Me._ReviewUnmatchedNewConstituents = Value
            End Set
        End Property
        Public Property ReviewLinkedConstituents() As Boolean
            Get
                Return Me._ReviewLinkedConstituents
            End Get
            Set(ByVal Value As Boolean)
                Me._ReviewLinkedConstituents = Value
            End Set
        End Property
        Public Property ManualReviewQueryID() As Integer
            Get
                Return Me._ManualReviewQueryID
            End Get
            Set(ByVal Value As Integer)
                Me._ManualReviewQueryID = Value
            End Set
        End Property
    End Class

End Namespace
