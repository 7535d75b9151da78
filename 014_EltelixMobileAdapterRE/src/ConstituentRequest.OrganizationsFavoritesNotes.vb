' Reads organization lists and constituent relationships through SQL produced by the query
' objects, and writes favorites and notes through COM record objects. Each read path builds its
' SQL once for a cache key made of the context key plus a mode suffix. It stores that SQL and then
' runs it with a SQL parameter when filtering by id, so one cached text serves every id. Rows are
' mapped into DTOs by PopulateListFromSql. The write methods report success as ReturnCode 1 with
' an empty message, and failure as ReturnCode 0 with the exception message. Their Finally blocks
' release every COM object they created. The two relationship subs take the caller's open
' connection and append to the caller's list.
Imports System.Data.SqlClient
Imports Eltelix.Mobile.Adapter.Common
Imports bb = Eltelix.PIA.RE7
Imports bbREAPI = Eltelix.PIA.RE7.BBREAPI
Imports bbREQUEX = Eltelix.PIA.RE7.REQUEX
Imports bbINT = Eltelix.PIA.RE7.BBInterfaces

Partial Friend NotInheritable Class ConstituentRequest
    Inherits RequestBase

    Public Function GetOrganizationDetails(ByVal organizationId As Integer, ByVal favoritesOnly As Boolean, ByVal limit As Integer) As List(Of Eltelix.Mobile.DTO.OrganizationDetails)
        ' A limit of 0, or one above MaxNumberOfRecords, becomes MaxNumberOfRecords, so 0 means
        ' "as many as allowed". A negative limit passes through unchanged.
        If limit = 0 Or limit > MaxNumberOfRecords Then
            limit = MaxNumberOfRecords
        End If
        Dim list As New List(Of Eltelix.Mobile.DTO.OrganizationDetails)
        ' With no context or no view rights, the method returns an empty list rather than failing.
        If (Not (Me.REContext Is Nothing)) AndAlso (Me.REContext.Security.CanViewConstituents) Then
            Dim cacheKey As String = Me.REContext.GetCacheKey & "GetOrganizationDetails;"
            ' favoritesOnly wins over the id. With favoritesOnly True and organizationId 5, only
            ' the favorites filter is applied and no parameter is bound. An id of 0 or less means
            ' no id filter.
            Dim byOrganizationId As Boolean = ((favoritesOnly = False) AndAlso (organizationId > 0))
            ' Three query shapes exist (favorites, by id, unfiltered), and each gets its own key.
            ' The unfiltered shape has no suffix.
            If favoritesOnly Then
                cacheKey = cacheKey & "FavoritesOnly"
            ElseIf byOrganizationId Then
                cacheKey = cacheKey & "ByOrganizationId"
            End If
            ' On a cache hit the query objects are skipped entirely. This is safe because the
            ' cached text holds a parameter name, not the id value.
            Dim sqlStatement As String = GetCachedSqlStatement(cacheKey)
            If String.IsNullOrEmpty(sqlStatement) Then
                Using objects As New QueryObjects(Me.REContext, bbINT.bbQueryTypes.bbQTConstituencySelect)
                    Dim selectFields As bbREQUEX.CSelectFields = objects.SqlStmt.SelectFields
                    With selectFields
                        ' The order of these columns fixes the reader indices 0 to 3 used in the
                        ' mapping lambda below.
                        .add(ENCRecordFields.kFldNCOrganizationID)
                        .add(ENRecordFields.kFldENName)
                        .add(ECRecordFields.kFldCRIndustry)
                        .add(ConstituentQueryFields.MatchesGifts)
                        ReleaseComObject(selectFields)
                    End With
                    If favoritesOnly Then
                        ' Favorites mode compares the favorite field against -1. No parameter is
                        ' involved, so the SQL is complete as generated.
                        objects.SqlStmt.FilterFields.add(ECRecordFields.kFldCRIsFavorite, bbINT.bbSQLOperators.bbSQLOpEqualTo, _
                             bbREQUEX.ESQLCompare.kSCFields, False, False, -1)
                    ElseIf byOrganizationId Then
                        ' A numeric placeholder stands in for the id until the generated SQL is
                        ' rewritten below.
                        objects.SqlStmt.FilterFields.add(ENCRecordFields.kFldNCOrganizationID, bbINT.bbSQLOperators.bbSQLOpEqualTo, _
                             bbREQUEX.ESQLCompare.kSCFields, False, False, QueryObjects.QueryNumberPlaceHolder1)
                    End If
                    sqlStatement = objects.GetSql()
                End Using
                ' The placeholder exists only in by-id mode, so only that mode swaps it for the
                ' SQL parameter name.
                If byOrganizationId Then
                    sqlStatement = QueryObjects.ReplaceIntegerPlaceHolder(sqlStatement, OrganizationIdSqlParameter)
                End If
                ' The SQL is cached after the placeholder swap, so later calls get text that is
                ' ready for parameter binding.
                CacheSqlStatement(cacheKey, sqlStatement)
            End If
            ' Each call opens its own connection and disposes it, together with the command, when
            ' done.
            Using conn As SqlConnection = Me.REContext.GetDatabaseConnection
                Using cmd As SqlCommand = conn.CreateCommand
                    cmd.CommandType = CommandType.Text
                    cmd.CommandText = sqlStatement
                    ' The parameter is bound only when the SQL text contains it, which is exactly
                    ' the by-id mode.
                    If byOrganizationId Then
                        'add the required parameters
                        cmd.Parameters.AddWithValue(OrganizationIdSqlParameter, organizationId)
                    End If
                    ' Each row becomes one OrganizationDetails, with OrganizationID as a nullable
                    ' Integer. The limit caps how many rows are added.
                    PopulateListFromSql(Of Eltelix.Mobile.DTO.OrganizationDetails)(conn, cmd, list, limit, Function(reader As SqlDataReader) New Eltelix.Mobile.DTO.OrganizationDetails With _
                                {.OrganizationID = ConvertDatabaseValue(Of Integer?)(reader.GetValue(0)), _
                                 .Name = ConvertDatabaseValue(Of String)(reader.GetValue(1)), _
                                 .Industry = ConvertDatabaseValue(Of String)(reader.GetValue(2)), _
                                 .MatchesGifts = ConvertDatabaseValue(Of String)(reader.GetValue(3))})
                End Using
            End Using
        End If
        Return list
    End Function

    ''' <summary>
    ''' With no context, the default response is returned without its fields being set. Any
    ''' exception from loading, the COM call or the delete is turned into ReturnCode 0.
    ''' </summary>
    Public Function SetConstituentAsFavorite(ByVal constituentId As Integer, ByVal favorite As Boolean) As Eltelix.Mobile.DTO.ServiceCallResponse
        Dim returnValue As New Eltelix.Mobile.DTO.ServiceCallResponse
        Dim rec As CRecord = Nothing
        Dim favoritesHelper As Object = Nothing
        Try
            If Me.REContext IsNot Nothing Then
                If favorite Then
                    'make sure the constituent isn't already a favorite
                    If Not FavoriteExists(constituentId) Then
                        'load the constituent record
                        rec = New CRecordClass
                        ' The record must be initialized with the API session before Load can
                        ' fetch the constituent.
                        rec.Init(Me.REContext.ApiSessionContext)
                        rec.Load(constituentId, False)
                        ' The helper is created late-bound from its ProgID. CallByName invokes its
                        ' method by name, passing the session context (a different context from
                        ' the one used for the record) and the loaded record.
                        favoritesHelper = CreateObject("UserPrefUI7.CFavoritesHelper")
                        CallByName(favoritesHelper, "QuickDataObjectFavorite", _
                            CallType.Method, Me.REContext.SessionContext, rec, String.Empty, 0, 0, True)
                    End If
                Else
                    'make non-favorite
                    DeleteFavorite(constituentId)
                End If
                'return value
                returnValue.Message = String.Empty
                returnValue.ReturnCode = 1
            End If
        Catch ex As Exception
            returnValue.Message = ex.Message
            returnValue.ReturnCode = 0
        Finally
            ' Cleanup runs on both success and failure, and the helper is released before the
            ' record.
            ReleaseComObject(favoritesHelper)
            favoritesHelper = Nothing

            ' The record is closed down before its COM reference is released, and only if it was
            ' created.
            If rec IsNot Nothing Then
                rec.CloseDown()
                ReleaseComObject(rec)
                rec = Nothing
            End If
        End Try
        Return returnValue
    End Function

    ''' <summary>
    ''' Validation comes first, then rights, then load, then finding or creating the note, then
    ''' setting fields and saving. Every thrown error, including a Nothing note, ends up as
    ''' ReturnCode 0 with its message.
    ''' </summary>
    Public Function SetConstituentNote(ByVal note As Eltelix.Mobile.DTO.Note) As Eltelix.Mobile.DTO.ServiceCallResponse
        Dim returnValue As New Eltelix.Mobile.DTO.ServiceCallResponse
        Dim rec As CRecord = Nothing
        Try

            '--- Validate parameters ---

            'ConstituentID is required
            If note.ConstituentID <= 0 Then
                ' This check runs before the context check, so bad input fails even when no
                ' context exists.
                Throw New ArgumentException("Invalid ConstituentID argument: " & note.ConstituentID)
            End If

            'if the ImportID is not set, then we are adding a note and the Type (solicitation code) and Date are required
            If String.IsNullOrEmpty(note.ImportID) Then
                ' An empty ImportID means a new note is being added. Only then are Type and Date
                ' required, and Date.MinValue counts as missing.
                If String.IsNullOrEmpty(note.Type) Then
                    Throw New ArgumentException("Invalid/Missing Type argument.")
                End If
                If note.Date = Date.MinValue Then
                    Throw New ArgumentException("Invalid/Missing Date argument.")
                End If
            End If

            ' With no context, no record is touched and the default response is returned.
            If Me.REContext IsNot Nothing Then
                ' Permission Checks
                If String.IsNullOrEmpty(note.ImportID) Then
                    ' Adding
                    If Not REContext.Security.CanAddConstituentNotes Then
                        ' Adding and editing need separate rights. The rights exception is caught
                        ' below like any other failure.
                        Throw New NoRightsException(RightsType.Add, NoteObjectName)
                    End If
                Else
                    ' Editing
                    If Not REContext.Security.CanEditConstituentNotes Then
                        Throw New NoRightsException(RightsType.Edit, NoteObjectName)
                    End If
                End If

                'At this point, we are adding or editing a note
                rec = New CRecordClass
                ' The constituent named by ConstituentID is loaded, and its notepad collection is
                ' then searched or extended.
                rec.Init(Me.REContext.ApiSessionContext)
                'load the record
                rec.Load(note.ConstituentID, False)

                'Obtain a note object
                Dim objNote As IBBNotepad = Nothing

                ' NoteImportID was not specified, so we are adding a note
                If String.IsNullOrEmpty(note.ImportID) Then
                    ' Only new notes get the database user stamped from the stored credentials.
                    ' Edits keep the existing value.
                    objNote = rec.Notepads.Add()
                    objNote.Fields(ENotepadFields.kFldNPDBUser) = _credentials.User
                Else
                    ' NoteImportId was specified, so we are editing an existing note
                    For Each objExistingNote As IBBNotepad In rec.Notepads
                        ' Match on the NPBatchNumber field
                        If ConvertDatabaseValue(Of String)(objExistingNote.Fields(ENotepadFields.kFldNPBatchNumber)) = note.ImportID Then
                            ' Notes are found by comparing the batch number field with ImportID.
                            ' The first match in collection order is used.
                            objNote = objExistingNote
                            Exit For
                        End If
                    Next

                    ' Naming a note that does not exist is an error rather than a silent add.
                    If objNote Is Nothing Then
                        'throw exception when a NoteImportID is specified but there is no match
                        Throw New ArgumentException("Note Import ID '" & note.ImportID & "' does not exist for the ConstituentID '" & note.ConstituentID & "'.")
                    End If
                End If

                'set fields
                objNote.Fields(ENotepadFields.kFldNPNote1) = note.Note
                ' Both note text fields receive the same text.
                objNote.Fields(ENotepadFields.kFldNPNote2) = note.Note
                objNote.Fields(ENotepadFields.kFldNPDate) = note.Date
                objNote.Fields(ENotepadFields.kFldNPType) = note.Type
                objNote.Fields(ENotepadFields.kFldNPTag) = note.Title
                objNote.Fields(ENotepadFields.kFldNPDescription) = note.Description
                ' The note reference is released once its fields are set. The changes are then
                ' persisted through rec.Save.
                ReleaseComObject(objNote)

                'save the record
                rec.Save()

                'return value
                returnValue.ReturnCode = 1
                returnValue.Message = String.Empty
            End If

        Catch ex As Exception
            returnValue.Message = ex.Message
            returnValue.ReturnCode = 0

        Finally
            ' The record is closed and released even when validation or the save fails.
            If rec IsNot Nothing Then
                rec.CloseDown()
                ReleaseComObject(rec)
                rec = Nothing
            End If
        End Try
        Return returnValue
    End Function

    ''' <summary>
    ''' Returns SQL text that yields one value of selectField from an individual contact of an
    ''' organization, preferring the primary contact. The loop runs twice, with i = -1 and then i =
    ''' 0, and the two queries are combined with union.
    ''' </summary>
    Private Function GetOrganizationContactSql(ByVal selectField As Integer) As String
        Dim sql As String = String.Empty
        Dim sqlStatements As New List(Of String)
        Dim fullFieldname As String = String.Empty
        Dim i As Integer = -1
        While i < 1
            Dim resultSql As String = String.Empty
            'build a sql query to get the first contact matching the criteria
            Using objects As New QueryObjects(REContext, bbINT.bbQueryTypes.bbQTConstituencySelect)
                With objects.SqlStmt
                    Dim field As bbREQUEX.CSelectField = .SelectFields.add(selectField)
                    ' The same field is selected on both passes, so the name captured last is
                    ' valid for the outer select.
                    fullFieldname = field.FullFieldname
                    ReleaseComObject(field)
                    'Add organization filter
                    .FilterFields.add(ENCRecordFields.kFldNCOrganizationID, bbINT.bbSQLOperators.bbSQLOpEqualTo, _
                         bbREQUEX.ESQLCompare.kSCValues, False, False, QueryObjects.QueryNumberPlaceHolder1)
                    'contact is an individual
                    .FilterFields.add(ERecordFields.kFldRTIndividual, bbINT.bbSQLOperators.bbSQLOpEqualTo, _
                                   bbREQUEX.ESQLCompare.kSCValues, False, False, bbINT.bbTF.bbTrue)
                    ' Pass -1 restricts the primary contact code to the code table's "Primary"
                    ' entry. Pass 0 adds the same field with operator None and no value.
                    If i = -1 Then
                        Dim primaryTableId As Integer = GetTableEntryID("Primary", bbINT.ECodeTableNumbers.kctPrimaryContact)
                        .FilterFields.add(ECRecordFields.kFldCRPrimaryContactCode, _
                           bbINT.bbSQLOperators.bbSQLOpEqualTo, bbREQUEX.ESQLCompare.kSCValues, False, False, primaryTableId)
                    Else
                        .FilterFields.add(ECRecordFields.kFldCRPrimaryContactCode, _
                           bbINT.bbSQLOperators.bbSQLOpNone, bbREQUEX.ESQLCompare.kSCValues, False, False)
                    End If

                    resultSql = objects.GetSql()
                End With
            End Using
            ' For example, "SELECT X FROM ..." on the first pass becomes "SELECT -1 as
            ' "ISPRIMARY", X FROM ...". This tags each row with its pass number.
            resultSql = resultSql.Replace("SELECT", "SELECT " & i.ToString() & " as ""ISPRIMARY"", ")
            ' The inner table reference is renamed, and schema-qualified table names are then
            ' restored. As a result, the placeholder swap below is the only remaining reference to
            ' RECORDS.ID, which must come from an enclosing query.
            resultSql = resultSql.Replace("RECORDS", "RECORDS_INNER")
            resultSql = resultSql.Replace("DBO.RECORDS_INNER", "DBO.RECORDS")
            ' The swap happens after the renaming, so RECORDS.ID keeps its name and links each
            ' inner query to the outer row's record id.
            resultSql = QueryObjects.ReplaceIntegerPlaceHolder(resultSql, "RECORDS.ID")
            sqlStatements.Add(resultSql)
            i += 1
        End While
        ' Ordering by ISPRIMARY puts the -1 rows first. A primary contact's value therefore wins,
        ' and any other individual contact is used only when no primary exists.
        Return "select top 1 """ & fullFieldname & """ from (" & String.Join(" union ", sqlStatements.ToArray()) & ") as PRIMARYCONTACTS order by ISPRIMARY"
    End Function

    ''' <summary>
    ''' Adds individual relationships to the caller's list over the caller's connection. It assumes
    ''' REContext is set, and without the view right it adds nothing.
    ''' </summary>
    Private Sub GetConstituentIndividualRelationships(ByVal constituentId As Integer, ByVal favoritesOnly As Boolean, ByVal limit As Integer, _
                      ByVal conn As SqlConnection, ByVal list As List(Of Eltelix.Mobile.DTO.ConstituentRelationship))
        If Me.REContext.Security.CanViewRelationships_Individuals Then
            Dim cacheKey As String = Me.REContext.GetCacheKey & "GetConstituentIndividualRelationships;"
            ' The mode rules match GetOrganizationDetails: favorites wins, an id of 0 or less
            ' means unfiltered, and each mode has its own cache key.
            Dim byConstituentId As Boolean = ((favoritesOnly = False) AndAlso (constituentId > 0))
            If favoritesOnly Then
                cacheKey = cacheKey & "FavoritesOnly"
            ElseIf byConstituentId Then
                cacheKey = cacheKey & "ByConstituentId"
            End If
            Dim sqlStatement As String = GetCachedSqlStatement(cacheKey)
            If String.IsNullOrEmpty(sqlStatement) Then
                Using objects As New QueryObjects(Me.REContext, bbINT.bbQueryTypes.bbQTRelationshipIndividualSelect)
                    Dim selectFields As bbREQUEX.CSelectFields = objects.SqlStmt.SelectFields
                    With selectFields
                        'DO NOT CHANGE THE ORDER OF SELECT FIELDS AS THEY ARE MAPPED IN THE GetConstituentRelationshipParameters
                        .add(ERLRecordFields.kFldRLRecID)
                        .add(ERelationshipFields.kFldRLType)
                        .add(ERelationshipFields.kFldRLRelRecID)
                        .add(ERecordFields.kFldRTConstituent)
                        .add(ERecordFields.kFldRTIndividualReversed)
                        .add(ECRecordFields.kFldCRPrimaryContactCode)
                        .add(ERecordFields.kFldRTIndividual)
                        ReleaseComObject(selectFields)
                    End With

                    'relationship record is a constituent
                    objects.SqlStmt.FilterFields.add(ERecordFields.kFldRTConstituent, bbINT.bbSQLOperators.bbSQLOpNone, _
                         bbREQUEX.ESQLCompare.kSCFields, False, False)
                    If favoritesOnly Then
                        objects.SqlStmt.FilterFields.add(ECRecordFields.kFldCRIsFavorite, bbINT.bbSQLOperators.bbSQLOpEqualTo, _
                             bbREQUEX.ESQLCompare.kSCFields, False, False, bbTF.bbTrue)
                    End If
                    If byConstituentId Then
                        objects.SqlStmt.FilterFields.add(ERLRecordFields.kFldRLRecID, bbINT.bbSQLOperators.bbSQLOpEqualTo, _
                             bbREQUEX.ESQLCompare.kSCFields, False, False, QueryObjects.QueryNumberPlaceHolder1)
                    End If
                    sqlStatement = objects.GetSql()
                End Using
                ' This swap runs in every mode. The text is still cached per mode key, and the
                ' parameter is bound only in by-id mode.
                sqlStatement = QueryObjects.ReplaceIntegerPlaceHolder(sqlStatement, ConstituentIdSqlParameter)
                CacheSqlStatement(cacheKey, sqlStatement)
            End If
            ' The command runs on the caller's connection, which this sub does not open or close.
            Using cmd As SqlCommand = conn.CreateCommand
                cmd.CommandType = CommandType.Text
                cmd.CommandText = sqlStatement
                If byConstituentId Then
                    'add the required parameters
                    cmd.Parameters.AddWithValue(ConstituentIdSqlParameter, constituentId)
                End If

                ' Each ExtraFields entry pairs a field kind with a reader column index from the
                ' select list above. For example, RelationshipId is read from column 3.
                Dim parameters As New GetConstituentRelationshipParameters(RelationshipCategory.Individual)
                'extra fields
                parameters.ExtraFields.Add(RelationshipExtraField.RelationshipId, 3)
                parameters.ExtraFields.Add(RelationshipExtraField.IsConstituent, 4)
                parameters.ExtraFields.Add(RelationshipExtraField.ContactType, 5)
                parameters.ExtraFields.Add(RelationshipExtraField.IsContact, 6)

                'call PopulateListFromSql version that supports external amounts of data to be passed to the delegate function
                PopulateListFromSql(Of Eltelix.Mobile.DTO.ConstituentRelationship)(conn, cmd, list, limit, parameters, _
                                    AddressOf GetConstituentRelationship)
            End Using
        End If
    End Sub

    ''' <summary>
    ''' Works like the individual version, but lists organization relationships, needs the
    ''' organization view right and selects five columns.
    ''' </summary>
    Private Sub GetConstituentOrganizationRelationships(ByVal constituentId As Integer, ByVal favoritesOnly As Boolean, ByVal limit As Integer, _
                      ByVal conn As SqlConnection, ByVal list As List(Of Eltelix.Mobile.DTO.ConstituentRelationship))
        If Me.REContext.Security.CanViewRelationships_Organizations Then
            Dim cacheKey As String = Me.REContext.GetCacheKey & "GetConstituentOrganizationRelationships;"
            Dim byConstituentId As Boolean = ((favoritesOnly = False) AndAlso (constituentId > 0))
            If favoritesOnly Then
                cacheKey = cacheKey & "FavoritesOnly"
            ElseIf byConstituentId Then
                cacheKey = cacheKey & "ByConstituentId"
            End If
            Dim sqlStatement As String = GetCachedSqlStatement(cacheKey)
            If String.IsNullOrEmpty(sqlStatement) Then
                Using objects As New QueryObjects(Me.REContext, bbINT.bbQueryTypes.bbQTRelationshipIndividualSelect)
                    Dim selectFields As bbREQUEX.CSelectFields = objects.SqlStmt.SelectFields
                    With selectFields
                        'DO NOT CHANGE THE ORDER OF SELECT FIELDS AS THEY ARE MAPPED IN THE GetConstituentRelationshipParameters
                        .add(ERLRecordFields.kFldRLRecID)
                        ' Columns 0 to 4 are fixed here, and the ExtraFields below use positions 3
                        ' and 4.
                        .add(ConstituentQueryFields.OrganizationRelationship_Name)
                        .add(ConstituentQueryFields.OrganizationRelationship_Type)
                        .add(ConstituentQueryFields.OrganizationRelationship_ID)
                        .add(ERelationshipFields.kFldRLOrgRelated)
                        ReleaseComObject(selectFields)
                    End With

                    'only select constituent records
                    objects.SqlStmt.FilterFields.add(ConstituentQueryFields.OrganizationRelationship_ID, bbINT.bbSQLOperators.bbSQLOpNone, _
                         bbREQUEX.ESQLCompare.kSCFields, False, False)
                    If favoritesOnly Then
                        objects.SqlStmt.FilterFields.add(ECRecordFields.kFldCRIsFavorite, bbINT.bbSQLOperators.bbSQLOpEqualTo, _
                             bbREQUEX.ESQLCompare.kSCFields, False, False, bbTF.bbTrue)
                    End If
                    If byConstituentId Then
                        objects.SqlStmt.FilterFields.add(ERLRecordFields.kFldRLRecID, bbINT.bbSQLOperators.bbSQLOpEqualTo, _
                             bbREQUEX.ESQLCompare.kSCFields, False, False, QueryObjects.QueryNumberPlaceHolder1)
                    End If
                    sqlStatement = objects.GetSql()
                End Using
                ' Unlike the individual version, the placeholder is swapped only in by-id mode.
                If byConstituentId Then
                    sqlStatement = QueryObjects.ReplaceIntegerPlaceHolder(sqlStatement, ConstituentIdSqlParameter)
                End If
                CacheSqlStatement(cacheKey, sqlStatement)
            End If
            Using cmd As SqlCommand = conn.CreateCommand
                cmd.CommandType = CommandType.Text
                cmd.CommandText = sqlStatement
                If byConstituentId Then
                    'add the required parameters
                    cmd.Parameters.AddWithValue(ConstituentIdSqlParameter, constituentId)
                End If

                ' The Organization category maps only two extra fields, RelationshipId at column 3
                ' and IsConstituent at column 4.
                Dim parameters As New GetConstituentRelationshipParameters(RelationshipCategory.Organization)
                'extra fields
                parameters.ExtraFields.Add(RelationshipExtraField.RelationshipId, 3)
                parameters.ExtraFields.Add(RelationshipExtraField.IsConstituent, 4)

                PopulateListFromSql(Of Eltelix.Mobile.DTO.ConstituentRelationship)(conn, cmd, list, limit, parameters, _
                                    AddressOf GetConstituentRelationship)
            End Using
        End If
    End Sub

End Class
