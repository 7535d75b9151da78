' Reads a constituent's notes, phone numbers, relationships and assigned solicitors, plus recent
' notes across all constituents, and returns them as mobile DTO lists. Each method checks its
' limit (and its constituent id where it takes one) and requires REContext. It builds SQL through
' a QueryObjects query, runs it on a connection from REContext, and maps the rows with
' PopulateListFromSql. The notes, phone and solicitor SQL is cached under a key made from
' REContext.GetCacheKey(), the method name and the filter mode. The constituent id is bound as a
' parameter on each call, so one cached statement serves every id. GetConstituentRelationship runs
' several per-kind helpers over one shared connection and a shrinking record budget.
Imports System.Data.SqlClient
Imports Eltelix.Mobile.DTO
Imports Eltelix.PIA.RE7
Imports Eltelix.PIA.RE7.BBInterfaces
Imports Eltelix.PIA.RE7.REQUEX

Partial Friend NotInheritable Class ConstituentRequest
  Inherits RequestBase


  ' Gets constituent notes based on context.
  Public Function GetConstituentNotes(ByVal constituentId As Integer, ByVal favoritesOnly As Boolean, ByVal limit As Integer) As List(Of Note)

    ' A negative id is rejected. An id of 0 is allowed and, without favoritesOnly, means no
    ' constituent filter at all.
    If constituentId < 0 Then
      Throw New ArgumentException("Invalid ConstituentID argument: " & Convert.ToString(constituentId))
    End If

    If limit < 0 Then
      Throw New ArgumentException("Invalid Limit argument: " & limit.ToString())
    Else
      ' Normalizes the limit so that 0 means "as many as allowed". For example, 0 and
      ' MaxNumberOfRecords + 1 both become MaxNumberOfRecords, while 25 stays 25.
      If limit = 0 Or limit > MaxNumberOfRecords Then limit = MaxNumberOfRecords
    End If

    Dim result As List(Of Note) = New List(Of Note)

    ' Without a context or the notes permission, the method returns the empty list instead of
    ' throwing.
    If Not REContext Is Nothing AndAlso REContext.Security.CanViewConstituentNotes Then

      Dim baseCacheKey = REContext.GetCacheKey() & "GetConstituentNotes;"
      ' Filtering by id happens only when favorites are not requested. With id 42 and
      ' favoritesOnly True, the id is ignored and only the favorites filter applies. With id 0 and
      ' favoritesOnly False, neither filter applies, so the key ends at "GetConstituentNotes;".
      Dim byConstituentId = favoritesOnly = False AndAlso constituentId > 0
      If favoritesOnly Then
        baseCacheKey &= "FavoritesOnly"
      Else
        If byConstituentId Then
          baseCacheKey &= "ByConstituentId"
        End If
      End If
      ' The cache key carries the filter mode, so each mode caches its own SQL text. An empty
      ' result means nothing is cached yet and the statement must be built.
      Dim _Sql As String = GetCachedSqlStatement(baseCacheKey)
      If String.IsNullOrEmpty(_Sql) Then
        ' Build the query
        Using query As QueryObjects = New QueryObjects(REContext, bbQueryTypes.bbQUERY_CONSTITUENT)
          '
          ' Set our SELECT fields
          Dim selectFields As CSelectFields = query.SqlStmt.SelectFields
          With selectFields
            .add(bbIDS.Notes_Constituent_ID)              ' SELECT_1   - CONSTIT_ID
            .add(bbIDS.NotesUserDefined_Notes_PrimaryKey)    ' SELECT_01   - NOTE_KEY
            .add(bbIDS.AppConstituents_Notes_IsUnapprovedRE) ' SELECT_81   - REQUEX_UNAPPVD
            .add(bbIDS.Notes_Notes_Date)                  ' SELECT_1733 - NOTE_DATE 
            .add(bbIDS.Notes_Notes_Description)           ' SELECT_1728 - NOTE_DSCRPTN
            .add(bbIDS.Notes_Notes_Note)                  ' SELECT_1731 - NOTE_NOTE
            .add(bbIDS.Notes_Notes_Operator)              ' SELECT_1727 - NOTE_OPER
            .add(bbIDS.Notes_Notes_Title)                 ' SELECT_1732 - NOTE_TITLE
            .add(bbIDS.Notes_Notes_TypeDescription)        ' SELECT_597 - NOTE_TYPE
          End With
          ' The fields are already added to the query, so the local handle to the COM collection
          ' is released before the WHERE fields are set.
          ReleaseComObject(selectFields)
          '
          ' Set our WHERE fields
          With query.SqlStmt.FilterFields
            ' Only notes that have a date are read.
            .add(bbIDS.Notes_Notes_Date, bbSQLOperators.bbSQL_NOTNULL, ESQLCompare.bbSQL_COMPARISON_EXPLICIT, False, False)
            If favoritesOnly Then
              ' Only include favorites.
              .add(bbIDS.PROGRAM_VIRTUAL_IS_FAVORITED, bbSQLOperators.bbSQL_EQUALTO, ESQLCompare.bbSQL_COMPARISON_EXPLICIT, 0, False, -1)
            End If
            If byConstituentId Then
              'Search by constituent Id.
              .add(bbIDS.QUERY_ROOT_PRIMARY_KEY, bbSQLOperators.bbSQL_EQUALTO, ESQLCompare.bbSQL_COMPARISON_EXPLICIT, 0, False, QueryObjects.QueryNumberPlaceHolder1)
            End If
          End With
          _Sql = query.GetSql()
        End Using
        ' The numeric placeholder is swapped for the parameter name before caching. The cached
        ' text therefore never holds a concrete id and can be reused for any constituent.
        If byConstituentId Then
          _Sql = QueryObjects.ReplaceIntegerPlaceHolder(_Sql, ConstituentIdSqlParameter)
        End If
        CacheSqlStatement(baseCacheKey, _Sql)
      End If
      Using conn As SqlConnection = REContext.GetDatabaseConnection()
        Using cmd As SqlCommand = conn.CreateCommand
          cmd.CommandType = CommandType.Text
          cmd.CommandText = _Sql
          If byConstituentId Then
            ' The id value is bound here on every call, whether the SQL came from the cache or was
            ' just built.
            cmd.Parameters.AddWithValue(ConstituentIdSqlParameter, constituentId)
          End If
          ' The reader indexes refer to the order in which the SELECT fields were added above.
          ' PopulateListFromSql gets the normalized limit together with this row mapper.
          PopulateListFromSql(conn, cmd, result, limit, Function(reader As SqlDataReader) New Note() With {.Name = ConvertDatabaseValue(Of String)(reader.GetValue(8)),
                                                                                                           .ConstituentID = ConvertDatabaseValue(Of Integer?)(reader.GetValue(0)),
                                                                                                           .ImportID = ConvertDatabaseValue(Of String)(reader.GetValue(1)),
                                                                                                           .Author = ConvertDatabaseValue(Of String)(reader.GetValue(2)),
                                                                                                           .[Date] = ConvertDatabaseValue(Of Date)(reader.GetValue(3)),
                                                                                                           .Description = ConvertDatabaseValue(Of String)(reader.GetValue(4)),
                                                                                                           .Note = ConvertDatabaseValue(Of String)(reader.GetValue(5)),
                                                                                                           .Title = ConvertDatabaseValue(Of String)(reader.GetValue(6)),
                                                                                                           .Type = ConvertDatabaseValue(Of String)(reader.GetValue(7))
        })
        End Using
      End Using
    End If

    Return result

  End Function


  ''' <summary>
  ''' Follows the same validation, caching and parameter pattern as GetConstituentNotes. The
  ''' includeFax flag also changes the SQL and its cache key.
  ''' </summary>
  Public Function GetConstituentPhoneNumbers(ByVal constituentId As Integer, ByVal favoritesOnly As Boolean, ByVal limit As Integer, Optional ByVal includeFax As Boolean = False) As List(Of ConstituentPhoneNumber)

    If constituentId < 0 Then
      Throw New ArgumentException("Invalid ConstituentID argument: " & Convert.ToString(constituentId))
    End If

    If limit < 0 Then
      Throw New ArgumentException("Invalid Limit argument: " & limit.ToString())
    Else
      If limit = 0 Or limit > MaxNumberOfRecords Then limit = MaxNumberOfRecords
    End If

    Dim result As List(Of ConstituentPhoneNumber) = New List(Of ConstituentPhoneNumber)

    ' Requires the phone permission. Otherwise the empty list is returned.
    If Not REContext Is Nothing AndAlso REContext.Security.CanViewConstituentPhones Then

      Dim baseCacheKey As String = REContext.GetCacheKey() & "GetConstituentPhoneNumbers;"
      Dim byConstituentId = favoritesOnly = False AndAlso constituentId > 0
      If favoritesOnly Then
        baseCacheKey &= "FavoritesOnly"
      Else
        If byConstituentId Then
          baseCacheKey &= "ByConstituentId"
        End If
      End If
      ' The flag's text is appended only when it is True. Without this, fax and non-fax statements
      ' would share a cache entry even though their SQL differs.
      If includeFax Then
        baseCacheKey &= includeFax
      End If
      Dim _Sql As String = GetCachedSqlStatement(baseCacheKey)
      If String.IsNullOrEmpty(_Sql) Then
        ' Build the query
        Using query As QueryObjects = New QueryObjects(REContext, bbQueryTypes.bbQUERY_CONSTITUENT)
          '
          ' Set our SELECT fields
          Dim selectFields As CSelectFields = query.SqlStmt.SelectFields
          With selectFields
            .add(bbIDS.Phone_Constituent_ID)    ' SELECT_1   - CONSTIT_ID
            .add(bbIDS.Phone_Phone_Type)        ' SELECT_1291 - PHONE_TYPE
            .add(bbIDS.Phone_Phone_Phone)        ' SELECT_1289 - PHONE_PHONE
          End With
          ReleaseComObject(selectFields)
          '
          ' Set our WHERE fields
          Dim filterFields As CFilterFields = query.SqlStmt.FilterFields
          With filterFields
            .add(bbIDS.Phone_Phone_Phone, bbSQLOperators.bbSQL_NOTNULL, ESQLCompare.bbSQL_COMPARISON_EXPLICIT, 0, False)
            ' Excludes phone records marked inactive, in addition to requiring a non-null number.
            .add(bbIDS.Phone_Phone_Inactive, bbSQLOperators.bbSQL_EQUALTO, ESQLCompare.bbSQL_COMPARISON_EXPLICIT, 0, False, bbTF.bbTF_FALSE)
            If favoritesOnly Then
              ' Only include favorites.
              .add(bbIDS.PROGRAM_VIRTUAL_IS_FAVORITED, bbSQLOperators.bbSQL_EQUALTO, ESQLCompare.bbSQL_COMPARISON_EXPLICIT, 0, False, -1)
            End If
            If byConstituentId Then
              'Search by constituent Id.
              .add(bbIDS.QUERY_ROOT_PRIMARY_KEY, bbSQLOperators.bbSQL_EQUALTO, ESQLCompare.bbSQL_COMPARISON_INJECT_PARENTHESIS_BEGIN, 0, False, QueryObjects.QueryNumberPlaceHolder1)
            End If
          End With
          ' Releases the filter collection handle before GetSql, matching the release of the
          ' select collection above.
          ReleaseComObject(filterFields)
          _Sql = query.GetSql()
        End Using
        If byConstituentId Then
          _Sql = QueryObjects.ReplaceIntegerPlaceHolder(_Sql, ConstituentIdSqlParameter)
        End If
        ' fixup sql to use the CONSTIT_PREFERRED_PHONES or preferred fax
        If (Not includeFax) Then
          ' The non-fax path rewrites the SQL through FixupPhoneEmailSql with
          ' CONSTIT_PREFERRED_PHONES. The fax path instead appends a PHONETYPE condition to the
          ' end of the statement. Both happen before caching, so the cached text is already in its
          ' final form.
          _Sql = FixupPhoneEmailSql(_Sql, "CONSTIT_PREFERRED_PHONES")
        Else
          ' add fax option
          _Sql &= " AND PHONETYPE in (1,2) "
        End If
        CacheSqlStatement(baseCacheKey, _Sql)
      End If
      Using conn As SqlConnection = REContext.GetDatabaseConnection()
        Using cmd As SqlCommand = conn.CreateCommand
          cmd.CommandType = CommandType.Text
          cmd.CommandText = _Sql
          If byConstituentId Then
            cmd.Parameters.AddWithValue(ConstituentIdSqlParameter, constituentId)
          End If
          ' Reads columns 0 to 2 with typed getters, in the order the SELECT fields were added.
          PopulateListFromSql(conn, cmd, result, limit, Function(reader As SqlDataReader) _
                                                          New ConstituentPhoneNumber() With {
                                                            .ConstituentID = ConvertDatabaseValue(Of Integer?)(reader.GetInt32(0)),
                                                            .Type = ConvertDatabaseValue(Of String)(reader.GetString(1)),
                                                            .Phone = ConvertDatabaseValue(Of String)(reader.GetString(2))
        })
        End Using
      End Using
    End If

    Return result

  End Function

  ''' <summary>
  ''' Gathers relationships of several kinds into one list under a single limit. Unlike the other
  ''' methods here, the only gate is that REContext exists.
  ''' </summary>
  Public Function GetConstituentRelationship(ByVal constituentId As Integer, ByVal favoritesOnly As Boolean, ByVal limit As Integer) As List(Of ConstituentRelationship)

    If constituentId < 0 Then
      Throw New ArgumentException("Invalid ConstituentID argument: " & Convert.ToString(constituentId))
    End If

    If limit < 0 Then
      Throw New ArgumentException("Invalid Limit argument: " & limit.ToString())
    Else
      If limit = 0 Or limit > MaxNumberOfRecords Then limit = MaxNumberOfRecords
    End If

    Dim result As List(Of ConstituentRelationship) = New List(Of ConstituentRelationship)

    If Not REContext Is Nothing Then
      ' One connection is opened here and passed to every helper, so all relationship kinds are
      ' read through it.
      Using connection As SqlConnection = REContext.GetDatabaseConnection()
        Dim _Sql As String = String.Empty
        ' cap keeps the normalized limit, while limit becomes the budget that remains for the next
        ' helper.
        Dim cap As Integer = limit

        ' Get Individual Relationships
        GetConstituentIndividualRelationships(constituentId, favoritesOnly, limit, connection, result)
        ' After the first helper, the remaining budget is the cap minus what was added. Each later
        ' kind runs only while some budget is left.
        limit -= result.Count

        ' Get Organization Relationships
        If limit > 0 Then
          GetConstituentOrganizationRelationships(constituentId, favoritesOnly, limit, connection, result)
          ' The budget is recomputed from the cap and the running total rather than decremented.
          ' For example, with cap 50, 20 individual and 10 organization rows leave 20 for the next
          ' kind.
          limit = cap - result.Count
        End If

        'Get Solicitors
        If limit > 0 Then
          GetConstituentSolicitorRelationships(constituentId, favoritesOnly, limit, connection, result)
          limit = cap - result.Count
        End If

        'Get Education Relationships.
        If limit > 0 Then
          GetConstituentEducationRelationships(constituentId, favoritesOnly, limit, connection, result)
          limit = cap - result.Count
        End If

        'Get Fund Relationships
        If limit > 0 Then
          GetConstituentFundRelationships(constituentId, favoritesOnly, limit, connection, result)
          limit = cap - result.Count
        End If


      End Using
    End If

    ' If the individual relationships alone fill the cap, the other kinds are never queried.
    Return result

  End Function

  ''' <summary>
  ''' Lists the solicitors assigned to a constituent. It uses the same limit rules, favorites/id
  ''' mode and SQL caching as the other single-constituent methods.
  ''' </summary>
  Public Function GetConstituentSolicitors(ByVal constituentId As Integer, ByVal favoritesOnly As Boolean, ByVal limit As Integer) As List(Of Solicitor)

    If constituentId < 0 Then
      Throw New ArgumentException("Invalid ConstituentID argument: " & Convert.ToString(constituentId))
    End If

    If limit < 0 Then
      Throw New ArgumentException("Invalid Limit argument: " & limit.ToString())
    Else
      If limit = 0 Or limit > MaxNumberOfRecords Then limit = MaxNumberOfRecords
    End If


    Dim results As List(Of Solicitor) = New List(Of Solicitor)

    ' Requires the assigned-solicitors relationship permission. Otherwise the empty list is
    ' returned.
    If Not REContext Is Nothing AndAlso REContext.Security.CanViewRelationships_AssignedSolicitors Then

      Dim _baseCacheKey As String = REContext.GetCacheKey() & "GetConstituentSolicitors;"
      ' As in the other methods, the id filter applies only when favoritesOnly is False and the id
      ' is positive.
      Dim _byConstituentId = favoritesOnly = False AndAlso constituentId > 0
      If favoritesOnly Then
        _baseCacheKey &= "FavoritesOnly"
      Else
        If _byConstituentId Then
          _baseCacheKey &= "ByConstituentId"
        End If
      End If

      Dim _Sql As String = GetCachedSqlStatement(_baseCacheKey)

      If String.IsNullOrEmpty(_Sql) Then
        ' Build the query
        Using query As QueryObjects = New QueryObjects(REContext, bbQueryTypes.bbQUERY_CONSTITUENT)

          Dim selectFields As CSelectFields = query.SqlStmt.SelectFields
          With selectFields
            .add(bbIDS.FundraisingSolicitor_Constituent_ID)                 ' SELECT_1   - SOLCTR_ID
            .add(bbIDS.FundraisingSolicitor_SolicitorName)                  ' SELECT_96235 - SOLCTR_NAME
            .add(bbIDS.AssignedSolicitor_Solicitor_AssignmentDescription)   ' SELECT_4317 - ASGN_DSCRPTN
            .add(bbIDS.AssignedSolicitor_Solicitor_ConstituentClassDescription)  ' SELECT_4340 - CLASS_DSCRPTN
          End With
          ReleaseComObject(selectFields)
          '
          ' Set our WHERE fields
          With query.SqlStmt.FilterFields
            ' Rows without a solicitor name are excluded.
            .add(bbIDS.FundraisingSolicitor_SolicitorName, bbSQLOperators.bbSQL_NOTNULL, ESQLCompare.bbSQL_COMPARISON_EXPLICIT, 0, False) 'NOT NULL
            If favoritesOnly Then
              ' Only include favorites.
              .add(bbIDS.PROGRAM_VIRTUAL_IS_FAVORITED, bbSQLOperators.bbSQL_EQUALTO, ESQLCompare.bbSQL_COMPARISON_EXPLICIT, 0, False, -1)
            End If
            If _byConstituentId Then
              'Search by constituent Id.
              .add(bbIDS.QUERY_ROOT_PRIMARY_KEY, bbSQLOperators.bbSQL_EQUALTO, ESQLCompare.bbSQL_COMPARISON_EXPLICIT, 0, False, QueryObjects.QueryNumberPlaceHolder1)
            End If
          End With

          _Sql = query.GetSql()

        End Using
        If _byConstituentId Then
          _Sql = QueryObjects.ReplaceIntegerPlaceHolder(_Sql, ConstituentIdSqlParameter)
        End If


        ' The text is stored after the placeholder replacement, so the parameter must still be
        ' bound for each call below.
        CacheSqlStatement(_baseCacheKey, _Sql)
      End If

      Using _conn As SqlConnection = REContext.GetDatabaseConnection()
        Using _cmd As SqlCommand = _conn.CreateCommand()
          _cmd.CommandType = CommandType.Text
          _cmd.CommandText = _Sql
          If _byConstituentId Then
            _cmd.Parameters.AddWithValue(ConstituentIdSqlParameter, constituentId)
          End If
          ' Indexes follow the add order above: 0 is SOLCTR_ID, 1 is SOLCTR_NAME and 3 is
          ' CLASS_DSCRPTN. Column 2 is selected but not read here.
          PopulateListFromSql(_conn, _cmd, results, limit, Function(reader As SqlDataReader) New Solicitor() With _
                                                          {.ConstituentID = ConvertDatabaseValue(Of Integer?)(reader.GetValue(0)),
                                                           .Name = ConvertDatabaseValue(Of String)(reader.GetValue(1)),
                                                           .Type = ConvertDatabaseValue(Of String)(reader.GetValue(3))
                                                          })

        End Using
      End Using
    End If
    Return results

  End Function

  ''' <summary>
  ''' Returns notes from the notes-short query type across all constituents, sorted by note date and
  ''' capped by the normalized limit. It takes no constituent id and does not cache its SQL.
  ''' </summary>
  Public Function GetRecentConstituentNotes(ByVal limit As Integer) As List(Of Note)

    If limit < 0 Then
      Throw New ArgumentException("Invalid Limit argument: " & limit.ToString())
    Else
      If limit = 0 Or limit > MaxNumberOfRecords Then limit = MaxNumberOfRecords
    End If

    Dim _results As List(Of Note) = New List(Of Note)
    ' Requires the same notes permission as GetConstituentNotes.
    If Not REContext Is Nothing AndAlso REContext.Security.CanViewConstituentNotes Then
      Dim sql As String = String.Empty

      ' Build the query
      Using query As QueryObjects = New QueryObjects(REContext, bbQueryTypes.bbQUERY_NOTES_SHORT)
        ' The order of these fields differs from GetConstituentNotes, so the reader indexes in the
        ' mapper below follow this list, not that one.
        Dim selectFields As CSelectFields = query.SqlStmt.SelectFields
        selectFields.add(bbIDS.Notes_Constituent_ID)    ' SELECT_1   - CONSTIT_ID
        selectFields.add(bbIDS.Notes_Notes_TypeDescription)  ' SELECT_597 - NOTE_TYPE
        selectFields.add(bbIDS.NotesUserDefined_Notes_PrimaryKey)    ' SELECT_01   - NOTE_KEY
        selectFields.add(bbIDS.AppConstituents_Notes_IsUnapprovedRE) ' SELECT_81   - REQUEX_UNAPPVD
        selectFields.add(bbIDS.Notes_Notes_Date)     ' SELECT_1733 - NOTE_DATE 
        selectFields.add(bbIDS.Notes_Notes_Description) ' SELECT_1728 - NOTE_DSCRPTN
        selectFields.add(bbIDS.Notes_Notes_Note)        ' SELECT_1731 - NOTE_NOTE
        selectFields.add(bbIDS.Notes_Notes_Operator) ' SELECT_1727 - NOTE_OPER
        selectFields.add(bbIDS.Notes_Notes_Title)   ' SELECT_1732 - NOTE_TITLE
        ReleaseComObject(selectFields)

        '
        ' Set our WHERE fields
        query.SqlStmt.FilterFields.add(bbIDS.Notes_Notes_Date, bbSQLOperators.bbSQL_NOTNULL, ESQLCompare.bbSQL_COMPARISON_EXPLICIT, 0, False)

        ' Set our SORT fields
        query.SqlStmt.SortFields.add(bbIDS.Notes_Notes_Date, 2, 0)

        ' The SQL is rebuilt on every call. It has no placeholder or parameter, so nothing has to
        ' be bound.
        sql = query.GetSql()
      End Using

      Using conn As SqlConnection = REContext.GetDatabaseConnection()
        ' This call passes the SQL string directly rather than a prepared command.
        PopulateListFromSql(conn, sql, _results, limit, Function(reader As SqlDataReader)
                                                          Dim recentNote As Note = New Note()
                                                          recentNote.ConstituentID = ConvertDatabaseValue(Of Integer?)(reader.GetValue(0))
                                                          recentNote.Name = ConvertDatabaseValue(Of String)(reader.GetValue(1))
                                                          recentNote.ImportID = ConvertDatabaseValue(Of String)(reader.GetValue(2))
                                                          recentNote.Author = ConvertDatabaseValue(Of String)(reader.GetValue(3))
                                                          recentNote.[Date] = ConvertDatabaseValue(Of Date)(reader.GetValue(4))
                                                          recentNote.Description = ConvertDatabaseValue(Of String)(reader.GetValue(5))
                                                          recentNote.Note = ConvertDatabaseValue(Of String)(reader.GetValue(6))
                                                          recentNote.Title = ConvertDatabaseValue(Of String)(reader.GetValue(7))
                                                          recentNote.Type = ConvertDatabaseValue(Of String)(reader.GetValue(8))
                                                          ' MyNote is set by comparing the Author value with
                                                          ' the current credentials' user, lowercasing both
                                                          ' sides. A missing author gives False rather than an
                                                          ' exception.
                                                          recentNote.MyNote = New Boolean?(recentNote.Author IsNot Nothing AndAlso recentNote.Author.ToLower().Equals(_credentials.User.ToLower()))
                                                          Return recentNote
                                                        End Function)
      End Using
    End If

    ' If the context or permission is missing, the list is returned empty.
    Return _results

  End Function

End Class
