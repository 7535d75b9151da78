' Reads solicitor, spouse, search and phone details for individual constituents from the database,
' a single record at a time or across a list. The solicitor and spouse lookups build SQL through
' QueryObjects on first use. They cache that SQL under a key taken from the context, with the
' constituent id left as a named parameter so the cached text serves any constituent. Each call
' binds its own values, fills a list through PopulateListFromSql and reduces the rows to one
' result or Nothing. The group methods call the single-record methods once per input and catch
' failures per item, so one bad record does not stop the batch.
Imports System.Collections.Generic
Imports System.Data.SqlClient
Imports System.Linq
Imports System.Runtime.InteropServices

Imports Eltelix.PIA.RE7.BBInterfaces
Imports Eltelix.PIA.RE7.REQUEX
Imports Eltelix.WebServices.Adapter.Common
Imports Eltelix.WebServices.DTO
Imports Eltelix.WebServices.DTO.RE
Imports Eltelix.WebServices.DTO.RE.RP

Namespace RP
    Partial Friend NotInheritable Class IndividualRequest
        Inherits ConstituentRequest

        Public Function SyncSolicitorInformation(constituentId As Integer, solicitorType As Integer, ByRef hasManySolicitors As Boolean) As SolicitorSyncInformation
            Dim solicitorInformation As New SolicitorSyncInformation()

            ' Argument checks run before the Try, so these ArgumentExceptions reach the caller
            ' unwrapped rather than as ExpectedException.
            If constituentId < 0 Then
                Throw New ArgumentException("Invalid constituentId argument: " & Convert.ToString(constituentId))
            End If

            If solicitorType < 0 Then
                Throw New ArgumentException("Invalid solicitor type argument: " & Convert.ToString(solicitorType))
            End If

            Dim mySolicitorList As New List(Of SolicitorSyncInformation)()

            Try

                If REContext IsNot Nothing AndAlso REContext.Security.CanViewConstituentSolicitors Then
                    Dim cacheKey As String = REContext.GetCacheKey() + "SyncSolicitorInformation;"
                    cacheKey = cacheKey + "ByIndividualId"
                    ' A solicitorType of 0 leaves out the type filter below, so the key must
                    ' differ for that case; otherwise a cached statement with or without the type
                    ' placeholder would be reused for the wrong case.
                    If solicitorType > 0 Then
                        cacheKey = cacheKey + "ByType"
                    End If
                    cacheKey = cacheKey + ";" + DateTime.Today.ToString("yyyyMMdd", Globalization.CultureInfo.InvariantCulture)
                    Dim sqlQuery As String = GetCachedSqlStatement(cacheKey)

                    If String.IsNullOrEmpty(sqlQuery) Then
                        ' Cache miss path: the statement is built once per key and stored, so
                        ' later calls only bind parameters and execute.
                        Using qryObj As New QueryObjects(REContext, bbQueryTypes.bbQTSolicitorSync)
                            Dim selectFields As CSelectFields = qryObj.SqlStmt.SelectFields
                            With selectFields
                                .add(395246)
                                .add(4544)
                                .add(4547)
                                .add(4546)
                                .add(4548)
                                .add(4549)
                                .add(4550)
                                .add(4551)
                                ' Releases the COM wrapper for the select-field collection once
                                ' all fields are added; any further add must come before this
                                ' call.
                                ReleaseComObject(selectFields)
                            End With
                            qryObj.SqlStmt.FilterFields.add(395246, bbSQLOperators.bbISNOTNULL, ESQLCompare.sqlCompareNone, False, False)
                            qryObj.SqlStmt.FilterFields.add(4546, bbSQLOperators.bbISNOTNULL, ESQLCompare.sqlCompareNot, False, False)
                            qryObj.SqlStmt.FilterFields.add(349, bbSQLOperators.bbEQUAL, ESQLCompare.sqlCompareNot, False, False, QueryObjects.QueryNumberPlaceHolder1)
                            If solicitorType > 0 Then
                                qryObj.SqlStmt.FilterFields.add(4568, bbSQLOperators.bbEQUAL, ESQLCompare.sqlCompareNot, False, False, QueryObjects.QueryNumberPlaceHolder2)
                            End If
                            ' Each date column gets a null test plus a comparison with today, and
                            ' the two are paired through the boolean arguments, apparently so that
                            ' a missing start or end date still qualifies.
                            qryObj.SqlStmt.FilterFields.add(4563, bbSQLOperators.bbISNULL, ESQLCompare.sqlCompareNot, True, False)
                            qryObj.SqlStmt.FilterFields.add(4563, bbSQLOperators.bbLESSTHANEQ_TO, ESQLCompare.sqlCompareSQL, False, True, DateTime.Today)
                            qryObj.SqlStmt.FilterFields.add(4564, bbSQLOperators.bbISNULL, ESQLCompare.sqlCompareNot, True, False)
                            qryObj.SqlStmt.FilterFields.add(4564, bbSQLOperators.bbGREATERTHANEQ_TO, ESQLCompare.sqlCompareSQL, False, True, DateTime.Today)
                            sqlQuery = qryObj.GetSql()
                        End Using

                        ' Rewrites both integer placeholders into parameter names; when no type
                        ' filter was added, only the first placeholder occurs in the SQL.
                        sqlQuery = QueryObjects.ReplaceIntegerPlaceHolders(sqlQuery, ConstituentIdSqlParameter, SolicitorTypeIdSqlParameter)

                        CacheSqlStatement(cacheKey, sqlQuery)
                    End If

                    Using connection = REContext.GetDatabaseConnection()
                        Using command = connection.CreateCommand()
                            command.CommandType = CommandType.Text
                            command.CommandText = sqlQuery

                            command.Parameters.AddWithValue(ConstituentIdSqlParameter, constituentId)
                            ' The type parameter is bound only when the SQL contains it, mirroring
                            ' the condition used for the key and the filter.
                            If solicitorType > 0 Then
                                command.Parameters.AddWithValue(SolicitorTypeIdSqlParameter, solicitorType)
                            End If

                            ' Maps columns 0 to 7 by position onto the DTO, following the select
                            ' order above.
                            PopulateListFromSql(connection, command, mySolicitorList, 10, New PopulateFromReader(Of SolicitorSyncInformation)(Function(reader) New SolicitorSyncInformation() With {
                                                                                                                 .solicitorRecordID = ConvertDatabaseValue(Of Integer)(reader.GetValue(0)),
                                                                                                                 .FirstName = ConvertDatabaseValue(Of String)(reader.GetValue(1)),
                                                                                                                 .MiddleName = ConvertDatabaseValue(Of String)(reader.GetValue(2)),
                                                                                                                 .LastName = ConvertDatabaseValue(Of String)(reader.GetValue(3)),
                                                                                                                 .Suffix1 = ConvertDatabaseValue(Of String)(reader.GetValue(4)),
                                                                                                                 .Suffix2 = ConvertDatabaseValue(Of String)(reader.GetValue(5)),
                                                                                                                 .Title1 = ConvertDatabaseValue(Of String)(reader.GetValue(6)),
                                                                                                                 .Title2 = ConvertDatabaseValue(Of String)(reader.GetValue(7))
                                                                                                            }))
                        End Using
                    End Using

                    ' Example: zero rows gives Nothing with hasManySolicitors False; one row
                    ' returns that row; three rows give Nothing with hasManySolicitors True.
                    If mySolicitorList.Count = 1 Then
                        hasManySolicitors = False
                        solicitorInformation = mySolicitorList(0)
                    ElseIf mySolicitorList.Count > 1 Then
                        hasManySolicitors = True
                        solicitorInformation = Nothing
                    Else
                        hasManySolicitors = False
                        solicitorInformation = Nothing
                    End If
                End If
            Catch e As COMException
                Throw New ExpectedException(e.Message, e)
            End Try

            Return solicitorInformation
        End Function

        ''' <summary>
        ''' Produces one wrapper per input, in input order. RE7RecordID drives the lookup and
        ''' ResearchPointID is echoed back so the caller can match results.
        ''' </summary>
        Public Function SyncGroupSolicitorInformation(constituentInfo As List(Of ConstituentIdentifierInfo), solicitorType As Integer) As List(Of SolicitorSyncInformationWrapper)

            Dim constituentsSolicitorSyncInfo As New List(Of SolicitorSyncInformationWrapper)()

            For Each constituent As ConstituentIdentifierInfo In constituentInfo
                Dim constituentSolicitorSyncInfo As New SolicitorSyncInformationWrapper()

                ' Reset on each iteration so a lookup that returns without assigning the ByRef
                ' flag reports False rather than the previous constituent's value.
                Dim hasManySolicitors As Boolean = False
                Try
                    constituentSolicitorSyncInfo.constituentID = constituent.ResearchPointID
                    constituentSolicitorSyncInfo.SolicitorSyncInformation = SyncSolicitorInformation(constituent.RE7RecordID, solicitorType, hasManySolicitors)
                    constituentSolicitorSyncInfo.HasManySolicitors = hasManySolicitors
                Catch ex As Exception
                    constituentSolicitorSyncInfo.ErrorMessage = ex.Message
                    constituentSolicitorSyncInfo.constituentID = constituent.ResearchPointID
                End Try

                constituentsSolicitorSyncInfo.Add(constituentSolicitorSyncInfo)
            Next

            Return constituentsSolicitorSyncInfo
        End Function

        ''' <summary>
        ''' Returns the spouse only when exactly one row matches; zero or several rows give Nothing.
        ''' It uses the same solicitor permission check and query type as the solicitor lookup.
        ''' </summary>
        Private Function SyncSpouseInformation(constituentId As Integer) As SpouseSyncInformation
            Dim spouseInformation As New SpouseSyncInformation()

            If constituentId < 0 Then
                Throw New ArgumentException("Invalid constituentId argument: " & Convert.ToString(constituentId))
            End If

            Dim mySpouseList As New List(Of SpouseSyncInformation)()

            Try

                If REContext IsNot Nothing AndAlso REContext.Security.CanViewConstituentSolicitors Then

                    ' No date goes into this key because the spouse query has no date filter, so
                    ' one cached statement serves every day.
                    Dim cacheKey As String = REContext.GetCacheKey() + "SyncSpouseInformation;"
                    cacheKey = cacheKey + "ByIndividualId"

                    Dim sqlQuery As String = GetCachedSqlStatement(cacheKey)

                    If String.IsNullOrEmpty(sqlQuery) Then

                        Using qryObj As New QueryObjects(REContext, bbQueryTypes.bbQTSolicitorSync)

                            Dim selectFields As CSelectFields = qryObj.SqlStmt.SelectFields
                            With selectFields
                                .add(89939)
                                .add(89911)
                                .add(89900)
                                .add(89919)
                                .add(89941)
                                .add(89942)
                                .add(89936)
                                .add(89937)
                                .add(89923)
                                .add(89903)
                                .add(89891)
                                .add(89897)
                                .add(89906)
                                .add(89898)

                                ReleaseComObject(selectFields)
                            End With

                            qryObj.SqlStmt.FilterFields.add(89911, bbSQLOperators.bbISNOTNULL, ESQLCompare.sqlCompareNot, False, False)
                            qryObj.SqlStmt.FilterFields.add(349, bbSQLOperators.bbEQUAL, ESQLCompare.sqlCompareNot, False, False, QueryObjects.QueryNumberPlaceHolder1)

                            sqlQuery = qryObj.GetSql()
                        End Using

                        ' Only the single constituent placeholder appears here, so the
                        ' one-parameter replace is used.
                        sqlQuery = QueryObjects.ReplaceIntegerPlaceHolder(sqlQuery, ConstituentIdSqlParameter)

                        CacheSqlStatement(cacheKey, sqlQuery)
                    End If

                    Using connection = REContext.GetDatabaseConnection()
                        Using command = connection.CreateCommand()
                            command.CommandType = CommandType.Text
                            command.CommandText = sqlQuery

                            command.Parameters.AddWithValue(ConstituentIdSqlParameter, constituentId)

                            ' DateOfBirth is read as a string here because on newer databases it
                            ' holds encrypted text that is decrypted below.
                            PopulateListFromSql(connection, command, mySpouseList, 10, New PopulateFromReader(Of SpouseSyncInformation)(Function(reader) New SpouseSyncInformation() With {
                                                                                                              .spouseRecordID = ConvertDatabaseValue(Of Integer)(reader.GetValue(0)),
                                                                                                              .LastName = ConvertDatabaseValue(Of String)(reader.GetValue(1)),
                                                                                                              .FirstName = ConvertDatabaseValue(Of String)(reader.GetValue(2)),
                                                                                                              .MiddleName = ConvertDatabaseValue(Of String)(reader.GetValue(3)),
                                                                                                              .Title1 = ConvertDatabaseValue(Of String)(reader.GetValue(4)),
                                                                                                              .Title2 = ConvertDatabaseValue(Of String)(reader.GetValue(5)),
                                                                                                              .Suffix1 = ConvertDatabaseValue(Of String)(reader.GetValue(6)),
                                                                                                              .Suffix2 = ConvertDatabaseValue(Of String)(reader.GetValue(7)),
                                                                                                              .NickName = ConvertDatabaseValue(Of String)(reader.GetValue(8)),
                                                                                                              .Gender = ConvertDatabaseValue(Of String)(reader.GetValue(9)),
                                                                                                              .DateOfBirth = ConvertDatabaseValue(Of String)(reader.GetValue(10)),
                                                                                                              .Deceased = ConvertDatabaseValue(Of Boolean)(reader.GetValue(11)),
                                                                                                              .Active = ConvertDatabaseValue(Of Boolean)(reader.GetValue(12)),
                                                                                                              .DeceasedDate = ConvertDatabaseValue(Of String)(reader.GetValue(13))
                                                                                                            }))
                        End Using
                    End Using
                    If mySpouseList.Count = 1 Then
                        spouseInformation = mySpouseList(0)

                        ' When dbVersion is above 51, the stored DateOfBirth is decrypted with the
                        ' key obtained for this context; at 51 or below the value is returned as
                        ' read.
                        If dbVersion > 51 Then
                            spouseInformation.DateOfBirth = encryptionHelper.DecryptString(spouseInformation.DateOfBirth, encryptionHelper.GetEncryptionKey(REContext))
                        End If

                    Else
                        spouseInformation = Nothing
                    End If
                End If
            Catch e As COMException
                Throw New ExpectedException(e.Message, e)
            End Try

            Return spouseInformation
        End Function

        ''' <summary>
        ''' Same per-item pattern as the solicitor group method: one wrapper per input in order,
        ''' with errors captured in ErrorMessage instead of thrown.
        ''' </summary>
        Public Function SyncGroupSpouseInformation(constituentInfo As List(Of ConstituentIdentifierInfo)) As List(Of SpouseSyncInformationWrapper)

            Dim constituentsSpouseSyncInfo As New List(Of SpouseSyncInformationWrapper)()

            For Each constituent As ConstituentIdentifierInfo In constituentInfo
                Dim constituentSpouseSyncInfo As New SpouseSyncInformationWrapper()

                Try
                    constituentSpouseSyncInfo.constituentID = constituent.ResearchPointID
                    constituentSpouseSyncInfo.SpouseSyncInformation = SyncSpouseInformation(constituent.RE7RecordID)
                Catch ex As Exception
                    constituentSpouseSyncInfo.ErrorMessage = ex.Message
                    constituentSpouseSyncInfo.constituentID = constituent.ResearchPointID
                End Try

                constituentsSpouseSyncInfo.Add(constituentSpouseSyncInfo)
            Next

            Return constituentsSpouseSyncInfo
        End Function

        ''' <summary>
        ''' Returns only the ids that resolved to a record with a nonzero RE7_ID, in input order, so
        ''' the result can be shorter than the input. A missing REContext gives an empty list.
        ''' </summary>
        Public Function GetIndividualsSearchInformation(constituentIds As List(Of Integer)) As List(Of ConstituentSearchInformation)
            Dim constituentsSearchInfo As New List(Of ConstituentSearchInformation)()

            If REContext IsNot Nothing Then
                For Each constituentId As Integer In constituentIds
                    Dim constituent As ConstituentSearchInformation = GetSearchInformation(constituentId)

                    If constituent IsNot Nothing AndAlso constituent.RE7_ID <> 0 Then
                        constituentsSearchInfo.Add(constituent)
                    End If
                Next
            End If

            Return constituentsSearchInfo
        End Function

        ''' <summary>
        ''' A negative id returns Nothing without querying; 0 and above are looked up. Without
        ''' REContext or constituent view rights, results stays empty and Nothing is returned.
        ''' </summary>
        Public Function GetSearchInformation(id As Integer) As ConstituentSearchInformation
            Dim constituent As ConstituentSearchInformation
            Dim results As New List(Of ConstituentSearchInformation)()

            If id >= 0 Then
                Try

                    If REContext IsNot Nothing AndAlso REContext.Security.CanViewConstituents Then

                        Using conn = REContext.GetDatabaseConnection()
                            Using cmd As SqlCommand = conn.CreateCommand()

                                cmd.CommandType = CommandType.Text

                                ' Picks the query text for the encrypted schema when dbVersion is
                                ' above 51, the same threshold used for spouse date-of-birth
                                ' decryption.
                                If dbVersion > 51 Then
                                    cmd.CommandText = ConstituentSearchQueryEncryptedVersion
                                Else
                                    cmd.CommandText = ConstituentSearchQuery
                                End If
                                cmd.Parameters.AddWithValue(IndividualIdSqlParameter, id)

                                ' Rows are mapped by PopulateIndividualSearchInfo, and only the
                                ' first row of results is returned below.
                                PopulateListFromSql(conn, cmd, results, 1, AddressOf PopulateIndividualSearchInfo)
                            End Using
                        End Using

                    End If
                Catch e As Exception
                    Throw
                End Try

                If results.Count > 0 Then
                    constituent = results(0)
                Else
                    constituent = Nothing
                End If
            Else
                constituent = Nothing
            End If

            Return constituent
        End Function

        ''' <summary>
        ''' For an id of 0 or less, or on any exception, returns Nothing. Otherwise Convert.ToString
        ''' turns a missing row (Nothing) or a DBNull into an empty string, so no phone on record
        ''' gives an empty string, not Nothing.
        ''' </summary>
        Private Function getPreferredPhone(id As Integer) As String
            If id > 0 Then
                Try
                    Using connection = REContext.GetDatabaseConnection()
                        Using command = connection.CreateCommand()
                            ' CommandType is not set, so the command uses its default of Text;
                            ' ExecuteScalar yields only the first column of the first row.
                            command.CommandText = ConstituentPreferredPhoneNumberQuery
                            command.Parameters.AddWithValue(IndividualIdSqlParameter, id)

                            Return Convert.ToString(command.ExecuteScalar())
                        End Using
                    End Using
                Catch
                End Try
            End If

            Return Nothing
        End Function

        ''' <summary>
        ''' Follows the same pattern as getPreferredPhone with the business-phone query: Nothing for
        ''' a non-positive id or an error, and an empty string when no value is found.
        ''' </summary>
        Private Function getPrimaryBusinessPhone(id As Integer) As String
            If id > 0 Then
                Try
                    Using connection = REContext.GetDatabaseConnection()
                        Using command = connection.CreateCommand()
                            command.CommandText = ConstituentPrimaryBusinessPhoneNumberQuery
                            command.Parameters.AddWithValue(IndividualIdSqlParameter, id)

                            Return Convert.ToString(command.ExecuteScalar())
                        End Using
                    End Using
                Catch
                End Try
            End If

            Return Nothing
        End Function
    End Class
End Namespace
