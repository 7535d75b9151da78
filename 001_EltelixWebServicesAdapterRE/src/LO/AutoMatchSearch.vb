' Searches the constituent database for records that match an incoming constituent's biographical,
' address and phone data, and reports the matching constituent IDs. The constructor binds a query
' server, its header and an SQL statement to the session. Search(ConstitData) turns each
' option-enabled search field into filter fields on that statement, then the parameterless Search
' builds and runs the SQL and collects up to a capped number of distinct IDs. Results are read
' through ConstituentIDs, HasMatch, HasDuplicates and AutoMatchConstituentID, or loaded as records
' through ConstituentRecords. Options, code tables and the field formatter are loaded lazily from
' the session, and Dispose releases the COM-backed helpers.
Imports System
Imports System.Data
Imports System.Collections
Imports System.Globalization
Imports System.Text.RegularExpressions
Imports System.Text
Imports Eltelix.PIA.RE7
Imports Eltelix.PIA.RE7.ConstitData
Imports Eltelix.PIA.RE7.RELibA
Imports Eltelix.PIA.RE7.RELibB
Imports Eltelix.PIA.RE7.REQUEX
Imports Eltelix.PIA.RE7.BBInterfaces
Imports Eltelix.PIA.RE7.SuperData7_2

Namespace LO
Public Class AutoMatchSearch
    Implements IDisposable

#Region "Member(s)"
    ''' <summary>
    ''' Session context passed to every helper's Init; the lazy helper properties stay Nothing when
    ''' it is Nothing.
    ''' </summary>
    Dim _sc As IBBSessionContext
    Dim _searchResultDataSet As DataSet
    ''' <summary>
    ''' Stays Nothing until Search runs; Search then sets it to an empty array when there are no
    ''' rows, so HasMatch and HasDuplicates treat both states as no match.
    ''' </summary>
    Dim _constituentIDs() As Integer 'list of CIDs which represent 'hits' for an AutoMatchSearch
    ''' <summary>
    ''' Cap used by Search whenever _maxResults is zero or negative, including when MaxResults was
    ''' never set.
    ''' </summary>
    Const DEFAULT_MAX_RESULTS As Integer = 100

    'subscription command tags...
    Public Const DUPLICATE_MATCH_FOUND As String = "{Duplicates Found}"

    Private _SQLStatement As CSqlStmt
    Private _QueryServer As CQueryServer
    Private _QueryHeader As CQueryHeader
    ''' <summary>
    ''' Zero by default, which makes Search fall back to DEFAULT_MAX_RESULTS.
    ''' </summary>
    Private _maxResults As Integer
    Private _queryType As bbQueryTypes = bbQueryTypes.BBREQ6RE
    Private _queryFormat As EQFormats = EQFormats.EQFmtStdResultSet

    ''' <summary>
    ''' When True, AddUserSearchCriteria appends the two filter entries on field 601 after the user
    ''' criteria.
    ''' </summary>
    Private _includeNoValidAddress As Boolean = True

    Private _cts As CCodeTablesServer
    Private _ff As CFieldFormater

    ''' <summary>
    ''' Cached on first read of the Options property; it is decrypted in place, so later reads
    ''' return the same already-decrypted instance.
    ''' </summary>
    Private _options As Options

    ''' <summary>
    ''' Key given to Common.DecryptString for the stored API credentials; it is only set by the
    ''' three-argument constructor.
    ''' </summary>
    Private encryptionKey As String
    ''' <summary>
    ''' Compared against 51 in AddUserSearchCriteria to choose how birth dates are sent to the
    ''' query.
    ''' </summary>
    Private dbVersion As Integer
#End Region

#Region "Properties"
    Public ReadOnly Property ConstituentIDs() As Integer()
        Get
            Return _constituentIDs
        End Get
    End Property
    ''' <summary>
    ''' Runs a new records query on every read, and returns Nothing when Search found no IDs.
    ''' </summary>
    Public ReadOnly Property ConstituentRecords() As CRecords
        Get
            Return GetConstituentRecords()
        End Get
    End Property
    Public Property SQLStatement() As CSqlStmt
        Get
            Return _SQLStatement
        End Get
        Set(ByVal value As CSqlStmt)
            _SQLStatement = value
        End Set
    End Property
    Public Property QueryServer() As CQueryServer
        Get
            Return _QueryServer
        End Get
        Set(ByVal value As CQueryServer)
            _QueryServer = value
        End Set
    End Property
    Public Property QueryHeader() As CQueryHeader
        Get
            Return _QueryHeader
        End Get
        Set(ByVal value As CQueryHeader)
            _QueryHeader = value
        End Set
    End Property
    Public WriteOnly Property MaxResults() As Integer
        Set(ByVal value As Integer)
            _maxResults = value
        End Set
    End Property
    Public WriteOnly Property QueryType() As bbQueryTypes
        Set(ByVal value As bbQueryTypes)
            _queryType = value
        End Set
    End Property
    Public WriteOnly Property QueryFormat() As EQFormats
        Set(ByVal value As EQFormats)
            _queryFormat = value
        End Set
    End Property
    ''' <summary>
    ''' Collapses the result into one number: -1 when two or more IDs matched, the single ID when
    ''' exactly one matched, and 0 when nothing matched or Search has not run. HasDuplicates is
    ''' tested first because any duplicate result also satisfies HasMatch.
    ''' </summary>
    Public ReadOnly Property AutoMatchConstituentID() As Integer
        Get
            If HasDuplicates Then
                Return -1
            ElseIf HasMatch Then
                Return ConstituentIDs(0)
            Else
                Return 0
            End If
        End Get
    End Property
    ''' <summary>
    ''' True only for two or more hits, e.g. {12, 34}; a single hit {12} gives False.
    ''' </summary>
    Public ReadOnly Property HasDuplicates() As Boolean
        Get
            If ConstituentIDs IsNot Nothing AndAlso ConstituentIDs.Length > 1 Then
                Return True
            Else
                Return False
            End If
        End Get
    End Property
    Public ReadOnly Property HasMatch() As Boolean
        Get
            If ConstituentIDs IsNot Nothing AndAlso ConstituentIDs.Length > 0 Then
                Return True
            Else
                Return False
            End If
        End Get
    End Property
    Public WriteOnly Property IncludeNoValidAddress() As Boolean
        Set(ByVal value As Boolean)
            _includeNoValidAddress = value
        End Set
    End Property
    ''' <summary>
    ''' Created and initialised on first use and then reused; Dispose closes and releases it.
    ''' </summary>
    Private ReadOnly Property CodeTablesServer() As CCodeTablesServer
        Get
            If _cts Is Nothing AndAlso _sc IsNot Nothing Then
                _cts = New CCodeTablesServer
                _cts.Init(_sc)
            End If
            Return _cts
        End Get
    End Property
    Private ReadOnly Property FieldFormatter() As CFieldFormater
        Get
            If _ff Is Nothing AndAlso _sc IsNot Nothing Then
                _ff = New CFieldFormater
                _ff.Init(_sc)
            End If
            Return _ff
        End Get
    End Property

    ''' <summary>
    ''' Loads the options once per instance, then passes them through DecryptOptions on every read.
    ''' Because DecryptOptions clears IsEncrypted on the cached object, the credentials are
    ''' decrypted only on the first read.
    ''' </summary>
    Private ReadOnly Property Options() As Options
        Get
            If _options Is Nothing AndAlso _sc IsNot Nothing Then
                _options = LO.Options.Load(_sc)
            End If
            Return DecryptOptions(_options, encryptionKey)
        End Get
    End Property

    ''' <summary>
    ''' Decrypts the API key and password with the given key and marks the options as plain text so
    ''' the same object is never decrypted twice; options that are already unencrypted are returned
    ''' unchanged.
    ''' </summary>
    Protected Function DecryptOptions(options As Options, encryptionKey As String) As Options
        If options.IsEncrypted Then
            options.ConvioAPIKey = Common.DecryptString(options.ConvioAPIKey, encryptionKey)
            options.ConvioAPIPassword = Common.DecryptString(options.ConvioAPIPassword, encryptionKey)
            options.IsEncrypted = False
        End If
        Return options
    End Function

#End Region

    ''' <summary>
    ''' Constructs a new AutoMatchSearch for a constituent
    ''' </summary>
    ''' <param name="oSC">The REDStar Session Context for the user (As a Systems User)</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal oSC As IBBSessionContext)
        ' The session is stored before any helper is created, because each Init below and the lazy
        ' properties depend on it.
        _sc = oSC

        'wire up the query server and callable sql statement objects for, uh, query...
        _QueryServer = New CQueryServer
        _QueryServer.Init(_sc)
        ' The header belongs to the query server, so Search can set query type and format on the
        ' same object the server uses to build SQL.
        QueryHeader = _QueryServer.QueryHeader
        SQLStatement = New CSqlStmt
        SQLStatement.Init(_sc, False)
        ' Select and sort lists start empty so the statement carries only what
        ' AddUserSearchCriteria adds.
        SQLStatement.SelectFields.Clear()
        SQLStatement.SortFields.Clear()
    End Sub

    ''' <summary>
    ''' Use this overload when options hold encrypted credentials or when birth-date formatting
    ''' depends on the database version, because the one-argument constructor leaves the key empty
    ''' and dbVersion at 0.
    ''' </summary>
    Public Sub New(ByVal oSC As IBBSessionContext, encryptionKey As String, dbVersion As Integer)
        Me.New(oSC)
        Me.encryptionKey = encryptionKey
        Me.dbVersion = dbVersion
    End Sub

    ''' <summary>
    ''' Builds a custom WHERE clause from the positive IDs only, e.g. IDs {12, 0, 34} give " ID IN
    ''' (12, 34)", and opens a CRecords collection filtered by it. The caller owns the returned
    ''' collection.
    ''' </summary>
    Private Function GetConstituentRecords() As CRecords
        Dim cids As String
        Dim iSb As New System.Text.StringBuilder
        Dim oRs As CRecords
        Dim oRec As Eltelix.PIA.RE7.ConstitData.CRecord

        If ConstituentIDs IsNot Nothing AndAlso ConstituentIDs.Length > 0 Then
            For Each cid As Integer In ConstituentIDs
                If cid > 0 Then
                    If iSb.Length > 0 Then
                        iSb.Append(", ")
                    End If
                    iSb.Append(cid)
                End If
            Next
            cids = String.Format(" ID IN ({0})", iSb.ToString)

            oRs = New CRecords
            oRs.Init(_sc, _
                     ConstitData.TopViewFilter_Record.tvf_record_CustomWhereClause, _
                     cids, True)
            Return oRs
        Else
            Return Nothing
        End If
    End Function

    Public Sub Search()
        ' Header type and format must be set before BuildUserQuerySQL, which reads them from this
        ' header.
        With Me.QueryHeader
            .QueryType = _queryType
            .QueryFormat = _queryFormat
        End With
        'build the SQL string, call it using the Query Server object...
        Dim d As CSuperData = _sc.SuperData("DateSerial")
        Dim sd As String = String.Empty
        ' BuildUserQuerySQL fills sd ByRef with the SQL text produced from the statement and
        ' header.
        _QueryServer.BuildUserQuerySQL(SQLStatement, QueryHeader, sd, False, "")

        'ok, do it...
        Dim oRs As CDataSet = d.DataSets.Add(sd, sudRecordsetFlags.sudRecordsetFlags_UseAllParameters, "", 0, Nothing)

        Dim oList As List(Of Integer)
        Dim nMaxRes As Integer
        Dim nCurr As Integer
        ' Nothing for an Integer is 0, so a result row whose first column is 0 is never added to
        ' the list.
        Dim nPrev As Integer = Nothing
        Dim nSize As Integer

        ' Empty or missing results give an empty array rather than Nothing, so the result
        ' properties report no match.
        If oRs Is Nothing OrElse oRs.Eof Then
            _constituentIDs = New Integer() {}
        Else
            oList = New List(Of Integer)
            ' Because the fallback to DEFAULT_MAX_RESULTS always yields a positive cap, the
            ' nMaxRes > 0 check below always passes and the cap always applies.
            If _maxResults > 0 Then
                nMaxRes = _maxResults
            Else
                nMaxRes = DEFAULT_MAX_RESULTS
            End If

            ' Reads the ID from column 0 of each row and skips only adjacent repeats. For example,
            ' rows 5, 5, 7, 5 give {5, 7, 5}. The loop stops as soon as the list reaches the cap,
            ' so with a cap of 2 the same rows give {5, 7}.
            Do
                nCurr = oRs.FastFields(0)
                If nCurr <> nPrev Then
                    oList.Add(nCurr)
                    If nMaxRes > 0 Then
                        nSize += 1
                        If nSize = nMaxRes Then
                            Exit Do
                        End If
                    End If
                    nPrev = nCurr
                End If
            Loop While oRs.MoveNext2()
            _constituentIDs = oList.ToArray
        End If
        ' The dataset is closed and its COM wrapper released on both the empty and the non-empty
        ' branch.
        If oRs IsNot Nothing Then
            'always close when finished
            oRs.closeDS()
            If Runtime.InteropServices.Marshal.IsComObject(oRs) Then Runtime.InteropServices.Marshal.ReleaseComObject(oRs)
            oRs = Nothing
        End If
    End Sub

    ''' <summary>
    ''' The query runs only when at least one filter was added, so a constituent with no searchable
    ''' data leaves the previous ConstituentIDs untouched.
    ''' </summary>
    Public Sub Search(oConstitData As LO.Data.ConstitData, Optional phoneTypes As LO.Data.PhoneTypeInformation = Nothing)
        If AddUserSearchCriteria(oConstitData) Then
            Search()
        End If
    End Sub

    ''' <summary>
    ''' Appends one filter per option-enabled search field that has a value in oConstitData, then
    ''' adds the optional status and address filters. Returns whether any user criterion was added.
    ''' </summary>
    Private Function AddUserSearchCriteria(oConstitData As LO.Data.ConstitData) As Boolean
        Dim ffs As CFilterFields = SQLStatement.FilterFields

        ' Any filters already on the statement are wrapped in an extra pair of parentheses, so
        ' they stay grouped ahead of the criteria appended below. The collection is 1-based.
        If ffs.count > 0 Then
            ffs.Item(1).AddExtraParenL2 = True
            ffs.Item(ffs.count).AddExtraParenR2 = True
        End If

        Dim bHasFilterFields As Boolean = False
        Dim constitValue As String
        Dim constitAttributeValue As String
        ' When the MATCH_EXACTLY option is not checked this is True, and it is passed as the
        ' bBeginsWith argument of AddStringFld, which makes string filters use the LIKE operator.
        Dim exact As Boolean = Not Me.Options.ConstituentSearchFieldIsChecked(Options.MATCH_EXACTLY)
        Dim cts As CCodeTablesServer
        Dim oRec As CRecord = Nothing
        Dim cti As ECodeTableNumbers
        Try
            ' A throwaway record supplies metadata for the code-table lookups; it is closed and
            ' released in the Finally block.
            oRec = New Eltelix.PIA.RE7.ConstitData.CRecord
            oRec.Init(_sc)
            ' Fields are visited in the order of ConstituentSearchFields, which is therefore the
            ' order the filters appear in the statement.
            For Each eFld As EAutoMatchFields In Me.ConstituentSearchFields
                If Me.Options.ConstituentSearchFieldIsChecked(eFld) Then
                    Dim i As Integer = Me.GetRERecordIDFromDorrivoID(eFld)
                    Dim oMetaFld As IBBMetaField = Me.MetaObjectForCategory(oRec, eFld)
                    'look up the field ID from our meta data field
                    If oMetaFld IsNot Nothing Then
                        ' A positive table number means the field holds a code-table entry, so it
                        ' is matched by entry ID rather than by text.
                        cti = oMetaFld.TableNumber(i)
                    Else
                        cti = 0
                    End If
                    constitValue = GetConstitFieldByID(oConstitData, eFld, 0)


                    'delegate for exact match searching
                    If cti > 0 Then
                        If Not (String.IsNullOrEmpty(constitValue)) Then
                            Dim id As String

                            'attempt to convert the metadata value to an int value
                            If Me.IsStateField(eFld) Then
                                ' Only the preferred-address state passes True as the third
                                ' argument to GetTableEntryID.
                                id = Me.CodeTablesServer.GetTableEntryID(constitValue, cti, True)
                            Else
                                id = Me.CodeTablesServer.GetTableEntryID(constitValue, cti, False)
                            End If

                            'validate and add
                            AutoMatchSearch.AddIntFld(ffs, CInt(id), AutoMatchSearch.QFID(eFld))
                            bHasFilterFields = True
                        End If

                    Else 'This case doesn't handle multiple values yet - just takes the only or first value
                        Select Case eFld
                            Case EAutoMatchFields.EFldBioBirthDate
                                If Not (String.IsNullOrEmpty(constitValue)) Then
                                    Dim compareType As ESQLCompare = ESQLCompare.eCompareEqualTo
                                    'Fuzzy dates begin matters
                                    Dim fuzzDate As String = FixupFuzzyDate(constitValue)

                                    ' Above version 51 the date is reduced to month and year, e.g.
                                    ' "3/15/1970" becomes "03/1970"; at 51 or below the fuzzy date
                                    ' is passed through as formatted.
                                    If dbVersion > 51 Then
                                        fuzzDate = GetSearchDateValue(fuzzDate)
                                    Else
                                        'db version 51 or lower uses string comp on Xth month year.  Top view field
                                        'handles this conversion
                                    End If
                                    AddStringFld(ffs, fuzzDate, Me.QFID(eFld), False, compareType)

                                    bHasFilterFields = True
                                End If
                            Case EAutoMatchFields.EFldPhoneOrEmail

                                'loop through searchable phone data and add to queue
                                If (oConstitData.Address IsNot Nothing AndAlso oConstitData.Address.Preferred_Address IsNot Nothing AndAlso oConstitData.Address.Preferred_Address.Phones IsNot Nothing) Then

                                    ' Only phones with a number are used, and every one of them is
                                    ' added; constitValue is not used for this field.
                                    Dim searchPhones As LO.Data.PhoneData() = Array.FindAll(oConstitData.Address.Preferred_Address.Phones, Function(phone) Not String.IsNullOrEmpty(phone.Phone_number))
                                    For phoneIndex As Integer = 0 To searchPhones.Length - 1
                                        Dim fData As LO.Data.PhoneData = searchPhones(phoneIndex)
                                        Dim compare As ESQLCompare = ESQLCompare.eCompareBeginsWith
                                        ' The first phone opens a parenthesis and the last one
                                        ' closes it. For example, three phones give (p0 p1 p2),
                                        ' and a single phone gets both parentheses. The first
                                        ' entry compares with EqualTo and the rest with
                                        ' BeginsWith.
                                        If phoneIndex = 0 Then
                                            ' Only the first filter is required
                                            compare = ESQLCompare.eCompareEqualTo
                                        End If

                                        AutoMatchSearch.AddStringFld(ffs, fData.Phone_number, Me.QFID(eFld), _
                                                                     exact, compare, _
                                                                     phoneIndex = 0, _
                                                                     phoneIndex = searchPhones.Length - 1)

                                        bHasFilterFields = True
                                    Next

                                End If

                            Case EAutoMatchFields.EFldBioGender
                                'Only add if not empty
                                If Not (String.IsNullOrEmpty(constitValue)) Then
                                    ' Gender text is turned into an ID from the static genders
                                    ' table; AddIntFld drops IDs of zero or less.
                                    Dim iValue As Integer = Me.CodeTablesServer.StaticGetItemID(EStaticTableNumbers.estaticGenders, constitValue)
                                    AddIntFld(ffs, iValue, Me.QFID(eFld))
                                    bHasFilterFields = True
                                End If
                            ' Plain text fields, including those whose metadata gave no code
                            ' table, are matched as strings, with the exact flag choosing LIKE or
                            ' equals.
                            Case Else
                                If Not (String.IsNullOrEmpty(constitValue)) Then
                                    AddStringFld(ffs, constitValue, Me.QFID(eFld), exact)
                                    bHasFilterFields = True
                                End If
                        End Select 'of Case FldEnum
                    End If 'of cti > 0 
                End If
            Next 'of For Each Search Field
            'If constituent has a valid address and we are looking for a valid address, might as well add that to criteria 
            If bHasFilterFields Then

                ' Each enabled option appends the same field twice: a left-parenthesised EqualTo
                ' entry with value -1, then a right-parenthesised BeginsWith entry with value 0.
                If Me.Options.ConstituentSearchFieldIsChecked(Options.INCLUDE_DECEASED) Then
                    ffs.Add(1527, bbSQLOperators.eSQLOpEquals, ESQLCompare.eCompareEqualTo, True, False, -1)
                    ffs.Add(1527, bbSQLOperators.eSQLOpEquals, ESQLCompare.eCompareBeginsWith, False, True, 0)
                End If

                If Me.Options.ConstituentSearchFieldIsChecked(Options.INCLUDE_INACTIVE) Then
                    ffs.Add(409, bbSQLOperators.eSQLOpEquals, ESQLCompare.eCompareEqualTo, True, False, -1)
                    ffs.Add(409, bbSQLOperators.eSQLOpEquals, ESQLCompare.eCompareBeginsWith, False, True, 0)
                End If

                'we only want to include constituents with valid address by default for new constituent.  For search
                'existing we want to display all
                If _includeNoValidAddress Then
                    ffs.Add(601, bbSQLOperators.eSQLOpEquals, ESQLCompare.eCompareEqualTo, True, False, -1) 'EST-HAS-VALID-ADDR = 601
                    ffs.Add(601, bbSQLOperators.eSQLOpEquals, ESQLCompare.eCompareBeginsWith, False, True, 0)
                End If

            End If
        Finally
            ' Runs even when a lookup throws, so the metadata record is always closed and its COM
            ' wrapper released.
            If oRec IsNot Nothing Then
                'always close when finished
                oRec.CloseDown()
                If Runtime.InteropServices.Marshal.IsComObject(oRec) Then Runtime.InteropServices.Marshal.ReleaseComObject(oRec)
                oRec = Nothing

            End If
        End Try
        Return bHasFilterFields
    End Function

    ''' <summary>
    ''' Singles out the preferred-address state for the code-table lookup flag in
    ''' AddUserSearchCriteria.
    ''' </summary>
    Public Shared Function IsStateField(ByVal iFld As EAutoMatchFields) As Boolean
        Select Case iFld
            Case EAutoMatchFields.EFldPreferredAddressState
                Return True
            Case Else
                Return False
        End Select
    End Function

    ''' <summary>
    ''' Adds one string filter unless the value is empty or the field ID is zero or less, which
    ''' silently skips fields that QFID does not map. bBeginsWith selects the LIKE operator over
    ''' equals; compareType and the parenthesis flags are passed through unchanged.
    ''' </summary>
    Public Shared Sub AddStringFld(ByVal ffs As REQUEX.CFilterFields, _
                            ByVal s As String, _
                            ByVal qfid As Integer, _
                            Optional ByVal bBeginsWith As Boolean = False, _
                            Optional ByVal compareType As ESQLCompare = ESQLCompare.eCompareEqualTo, _
                            Optional ByVal leftParen As Boolean = False, _
                            Optional ByVal rightParen As Boolean = False)

        If Len(s) > 0 AndAlso qfid > 0 Then
            If bBeginsWith Then
                ffs.add(qfid, bbSQLOperators.eSQLOpLike, compareType, leftParen, rightParen, s)
            Else
                ffs.add(qfid, bbSQLOperators.eSQLOpEquals, compareType, leftParen, rightParen, s)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Adds an equality filter only for positive values, so failed code-table or gender lookups
    ''' returning 0 or less leave no trace. Unlike AddStringFld, it does not check qfid.
    ''' </summary>
    Public Shared Sub AddIntFld(ByVal ffs As REQUEX.CFilterFields, _
                                ByVal i As Integer, _
                                ByVal qfid As Integer)

        If i > 0 Then
            ffs.add(qfid, bbSQLOperators.eSQLOpEquals, ESQLCompare.eCompareEqualTo, False, False, i)
        End If
    End Sub

    ''' <summary>
    ''' Maps each search field to the query field ID used in the filter. Unlisted values return 0,
    ''' which AddStringFld treats as "do not add".
    ''' </summary>
    Public Shared Function QFID(ByVal eCrit As EAutoMatchFields) As Integer
        Select Case eCrit
            Case EAutoMatchFields.EFldBioBirthDate
                Return 752

            Case EAutoMatchFields.EFldPreferredAddressLine1
                Return 859

            Case EAutoMatchFields.EFldPreferredAddressCity
                Return 486

            Case EAutoMatchFields.EFldPreferredAddressCountry
                Return 13529

            Case EAutoMatchFields.EFldPreferredAddressCounty
                Return 13530

            Case EAutoMatchFields.EFldBioFirstName
                Return 424

            Case EAutoMatchFields.EFldBioGender
                Return 132294

            Case EAutoMatchFields.EFldBioLastName
                Return 422

            Case EAutoMatchFields.EFldBioMaidenName
                Return 358

            Case EAutoMatchFields.EFldBioMaritalStatus
                Return 755

            Case EAutoMatchFields.EFldBioMiddleName
                Return 423

            Case EAutoMatchFields.EFldBioNickname
                Return 370

            Case EAutoMatchFields.EFldPreferredAddressState
                Return 791

            Case EAutoMatchFields.EFldPreferredAddressZip
                Return 484

            Case EAutoMatchFields.EFldPhoneOrEmail
                Return 13571

            Case Else
                Return 0
        End Select
    End Function

    ''' <summary>
    ''' The numeric values are also used as the field IDs in GetConstitFieldByID, whose parameter is
    ''' a plain Integer, so changing a value changes both mappings.
    ''' </summary>
    Public Enum EAutoMatchFields As Integer
        EFldBioFirstName = 2
        EFldBioMiddleName = 3
        EFldBioLastName = 4
        EFldBioNickname = 7
        EFldBioMaidenName = 8
        EFldBioGender = 9
        EFldBioBirthDate = 10
        EFldBioMaritalStatus = 11
        EFldPreferredAddressCity = 15
        EFldPreferredAddressState = 16
        EFldPreferredAddressZip = 17
        EFldPreferredAddressCounty = 18
        EFldPreferredAddressCountry = 19
        EFldPreferredAddressLine1 = 78
        EFldPhoneOrEmail = 1008
    End Enum

    ''' <summary>
    ''' A new array is returned on each read. Its order drives the order in which
    ''' AddUserSearchCriteria appends filters.
    ''' </summary>
    Public Shared ReadOnly Property ConstituentSearchFields() As AutoMatchSearch.EAutoMatchFields()
        Get
            'Same order, as displayed in the list
            Return New EAutoMatchFields() {EAutoMatchFields.EFldBioFirstName, _
                    EAutoMatchFields.EFldBioLastName, _
                    EAutoMatchFields.EFldBioBirthDate, _
                    EAutoMatchFields.EFldBioGender, _
                    EAutoMatchFields.EFldBioMaidenName, _
                    EAutoMatchFields.EFldBioMaritalStatus, _
                    EAutoMatchFields.EFldBioMiddleName, _
                    EAutoMatchFields.EFldBioNickname, _
                    EAutoMatchFields.EFldPreferredAddressLine1, _
                    EAutoMatchFields.EFldPreferredAddressCity, _
                    EAutoMatchFields.EFldPreferredAddressCountry, _
                    EAutoMatchFields.EFldPreferredAddressCounty, _
                    EAutoMatchFields.EFldPreferredAddressState, _
                    EAutoMatchFields.EFldPreferredAddressZip, _
                    EAutoMatchFields.EFldPhoneOrEmail}
        End Get
    End Property

    Private disposedValue As Boolean = False        ' To detect redundant calls

    ' IDisposable
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        ' Each helper is closed before its COM wrapper is released, and the field is cleared so a
        ' second call does nothing.
        If Not Me.disposedValue Then
            If disposing Then
                If Not _QueryServer Is Nothing Then
                    _QueryServer.CloseDown()
                    If Runtime.InteropServices.Marshal.IsComObject(_QueryServer) Then Runtime.InteropServices.Marshal.ReleaseComObject(_QueryServer)
                    _QueryServer = Nothing
                End If
                If Not Me.SQLStatement Is Nothing Then
                    Me.SQLStatement.CloseDown()
                    If Runtime.InteropServices.Marshal.IsComObject(Me.SQLStatement) Then Runtime.InteropServices.Marshal.ReleaseComObject(Me.SQLStatement)
                    Me.SQLStatement = Nothing
                End If
                If Not _cts Is Nothing Then
                    _cts.CloseDown()
                    If Runtime.InteropServices.Marshal.IsComObject(_cts) Then Runtime.InteropServices.Marshal.ReleaseComObject(_cts)
                    _cts = Nothing
                End If
                If Not _ff Is Nothing Then
                    _ff.CloseDown()
                    If Runtime.InteropServices.Marshal.IsComObject(_ff) Then Runtime.InteropServices.Marshal.ReleaseComObject(_ff)
                    _ff = Nothing
                End If
            End If
        End If
        ' Set even when disposing is False, so later calls skip cleanup.
        Me.disposedValue = True
    End Sub

#Region " IDisposable Support "
    ' Do not change or add Overridable to these methods.
    ' Put cleanup code in Dispose(ByVal disposing As Boolean) above.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean) above.
        Dispose(True)
        ' No finalizer is declared here; this call only matters for a derived class that adds one.
        GC.SuppressFinalize(Me)
    End Sub
#End Region

    ''' <summary>
    ''' Returns the index handed to IBBMetaField.TableNumber for each search field. Unlisted fields,
    ''' such as phone or email, give 0.
    ''' </summary>
    Private Function GetRERecordIDFromDorrivoID(ByVal oFld As EAutoMatchFields) As Integer
        Select Case oFld
            Case EAutoMatchFields.EFldBioFirstName
                Return 11

            Case EAutoMatchFields.EFldBioLastName
                Return 22

            Case EAutoMatchFields.EFldBioBirthDate
                Return 4

            Case EAutoMatchFields.EFldBioGender
                Return 112

            Case EAutoMatchFields.EFldBioMaidenName
                Return 23

            Case EAutoMatchFields.EFldBioMaritalStatus
                Return 24

            Case EAutoMatchFields.EFldBioMiddleName
                Return 30

            Case EAutoMatchFields.EFldBioNickname
                Return 34

            Case EAutoMatchFields.EFldPreferredAddressLine1
                Return 22

            Case EAutoMatchFields.EFldPreferredAddressCity
                Return 24

            Case EAutoMatchFields.EFldPreferredAddressCountry
                Return 25

            Case EAutoMatchFields.EFldPreferredAddressCounty
                Return 26

            Case EAutoMatchFields.EFldPreferredAddressState
                Return 29

            Case EAutoMatchFields.EFldPreferredAddressZip
                Return 27

            Case Else
                Return 0

        End Select

    End Function

    ''' <summary>
    ''' Bio fields take their metadata from the record itself and address fields from its Addresses
    ''' collection. Middle name, maiden name and phone fall through with Nothing, which gives them a
    ''' table number of 0 and sends them down the string path.
    ''' </summary>
    Private Function MetaObjectForCategory(ByVal oMetaRecord As CRecord, ByVal iCategoryId As EAutoMatchFields) As IBBMetaField
        Dim oMetaObj As IBBMetaField = Nothing

        Select Case iCategoryId
            Case EAutoMatchFields.EFldBioFirstName, EAutoMatchFields.EFldBioLastName, EAutoMatchFields.EFldBioNickname, EAutoMatchFields.EFldBioGender, EAutoMatchFields.EFldBioBirthDate, EAutoMatchFields.EFldBioMaritalStatus
                Dim o As IBBDataObject

                Dim r As CRecord
                r = oMetaRecord
                ' The record is read through its IBBDataObject interface to reach MetaField.
                o = r
                oMetaObj = o.MetaField
            Case EAutoMatchFields.EFldPreferredAddressCity, EAutoMatchFields.EFldPreferredAddressState, EAutoMatchFields.EFldPreferredAddressZip, EAutoMatchFields.EFldPreferredAddressCounty, EAutoMatchFields.EFldPreferredAddressCountry, EAutoMatchFields.EFldPreferredAddressLine1
                oMetaObj = oMetaRecord.Addresses.MetaField
            Case EAutoMatchFields.EFldBioMiddleName
        End Select
        Return oMetaObj
    End Function

    ''' <summary>
    ''' Reads the value that matches a search field from the incoming constituent. Any exception,
    ''' such as a missing Biographical or Address object, is swallowed, and the result is an empty
    ''' string rather than Nothing. Marital status always yields an empty string, so it never adds a
    ''' filter. AttributeID is not read.
    ''' </summary>
    Private Function GetConstitFieldByID(constit As LO.Data.ConstitData, fieldid As Integer, AttributeID As Integer, Optional ByVal sPhoneType As String = "") As String
        Dim value As String = Nothing

        If constit IsNot Nothing Then
            With constit
                Try
                    Select Case fieldid
                        Case EAutoMatchFields.EFldBioFirstName
                            value = .Biographical.First_Name
                            Exit Select
                        Case EAutoMatchFields.EFldBioMiddleName
                            value = .Biographical.Middle_Name
                            Exit Select
                        Case EAutoMatchFields.EFldBioLastName
                            value = .Biographical.Last_Name
                            Exit Select
                        Case EAutoMatchFields.EFldBioNickname
                            value = .Biographical.Nickname
                            Exit Select
                        Case EAutoMatchFields.EFldBioMaidenName
                            value = .Biographical.Maiden_name
                            Exit Select
                        Case EAutoMatchFields.EFldBioGender
                            value = .Biographical.Gender
                            Exit Select
                        Case EAutoMatchFields.EFldBioBirthDate
                            ' The birth date is first formatted by Common.FormatBirthDate;
                            ' FixupFuzzyDate later reshapes this text.
                            value = Common.FormatBirthDate(.Biographical.Birth_date)
                            Exit Select
                        Case EAutoMatchFields.EFldPreferredAddressLine1
                            value = .Address.Preferred_Address.Addrline1
                            Exit Select
                        Case EAutoMatchFields.EFldPreferredAddressCity
                            value = .Address.Preferred_Address.City
                            Exit Select
                        Case EAutoMatchFields.EFldPreferredAddressState
                            value = .Address.Preferred_Address.State
                            Exit Select
                        Case EAutoMatchFields.EFldPreferredAddressZip
                            value = .Address.Preferred_Address.ZIP
                            Exit Select
                        Case EAutoMatchFields.EFldPreferredAddressCounty
                            value = .Address.Preferred_Address.County
                            Exit Select
                        Case EAutoMatchFields.EFldPreferredAddressCountry
                            ' The country is matched on its long description text.
                            value = .Address.Preferred_Address.CountryLongDescription
                            Exit Select
                        Case EAutoMatchFields.EFldPhoneOrEmail

                            ' With the default empty type, this returns the first phone whose type
                            ' compares equal to an empty string.
                            Dim phoneData As LO.Data.PhoneData = GetPhoneData(constit, sPhoneType)

                            If phoneData IsNot Nothing Then
                                value = phoneData.Phone_number
                                Exit Select
                            Else
                                Exit Select
                            End If

                        Case EAutoMatchFields.EFldBioMaritalStatus
                        Case Else
                            Exit Select
                    End Select
                Catch ex As Exception
                End Try
            End With
        End If

        If value Is Nothing Then
            Return String.Empty
        Else
            Return value
        End If

    End Function

    ''' <summary>
    ''' Returns the first preferred-address phone whose type matches case-insensitively through
    ''' UCase, or Nothing when the address or phone list is missing or empty.
    ''' </summary>
    Private Function GetPhoneData(constit As LO.Data.ConstitData, sPhoneTypeToSearch As String) As LO.Data.PhoneData
        If constit IsNot Nothing AndAlso constit.Address IsNot Nothing AndAlso constit.Address.Preferred_Address IsNot Nothing AndAlso constit.Address.Preferred_Address.Phones IsNot Nothing AndAlso constit.Address.Preferred_Address.Phones.Length > 0 Then
            For Each oPh As LO.Data.PhoneData In constit.Address.Preferred_Address.Phones
                If UCase(oPh.Phone_type) = UCase(sPhoneTypeToSearch) Then
                    'match
                    Return oPh
                End If
            Next
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' Turns a parseable date into zero-padded month and year, e.g. "7/4/1982" becomes "07/1982".
    ''' Parsing follows the current culture, and text that fails to parse is returned unchanged.
    ''' </summary>
    Function GetSearchDateValue(ByVal dt As String) As String
        Try

            'since we have no way of doing fuzzy searching, always search on month year of a date
            Dim outputDT As DateTime = DateTime.Parse(dt)
            dt = outputDT.Month.ToString("00") & "/" & outputDT.Year
        Catch ex As Exception

        End Try

        Return dt
    End Function

    ''' <summary>
    ''' Validates the text as a fuzzy date. If validation fails, every "/", "-" or "." is replaced
    ''' with the invariant separator "/", e.g. "12.1951" becomes "12/1951". The text is then
    ''' formatted as a fuzzy date, going through CDate and ToShortDateString when it converts to a
    ''' full date and using the text as-is when it does not. Empty input returns an empty string
    ''' without touching the formatter.
    ''' </summary>
    Private Function FixupFuzzyDate(ByVal bbDate As String) As String
        If Len(bbDate) > 0 Then
            'validate and convert the base field date to a fuzzy date
            If Not Me.FieldFormatter.ValidateField(bbDate, EFormatDescriptors.eFmtFuzzyDate, False, False, False, "", "") Then
                bbDate = New Regex("[/\-\.]").Replace(bbDate, _
                        CultureInfo.InvariantCulture.DateTimeFormat.DateSeparator)
            End If

            '"12/1951"
            Try
                Return Me.FieldFormatter.FormatField(EFormatDescriptors.eFmtFuzzyDate, CDate(bbDate).ToShortDateString, False)
            Catch ex As System.Exception
                Return Me.FieldFormatter.FormatField(EFormatDescriptors.eFmtFuzzyDate, bbDate, False)
            End Try
        Else
            Return String.Empty
        End If

    End Function

End Class
End Namespace
