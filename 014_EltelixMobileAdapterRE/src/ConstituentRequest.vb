' Looks up constituent data by having a query-object layer generate SQL, caching that SQL text
' under a key built from the request context, and running it with SqlClient through named
' parameters. Each method checks view permissions on the context first. It then either reuses
' cached SQL or builds it by adding select and filter fields to a QueryObjects instance.
' Placeholders in the generated text are swapped for named parameters that are bound just before
' execution, so one cached statement serves every input value. Rows become results through
' PopulateListFromSql, which takes a per-row lambda and a row cap.
Imports System.Data.SqlClient
Imports System.Text.RegularExpressions
Imports Eltelix.Mobile.DTO
Imports Eltelix.PIA.RE7.REQUEX
Imports Eltelix.Mobile.Adapter.Common
Imports Eltelix.PIA.RE7.BBInterfaces

Partial Friend NotInheritable Class ConstituentRequest
    Inherits RequestBase

#Region "Constants"

    ' Token to be used with Sql Parameters Value.
    Friend Const IndividualIdSqlParameter As String = "@INDIVIDUALID"
    Friend Const RelationshipIdSqlParameter As String = "@RELATIONSHIPID"

    Friend Const OrganizationIdSqlParameter As String = "@ORGANIZATIONID"

    'constants for the types of addresses
    Private Const HomeAddressType As String = "Home"

    Private Const NoteObjectName As String = "Notes"
    Private Const WhereClause As String = "WHERE"

    'regex for finding phone and email aliases in the generated SQL
    Private Shared PhoneEmailSqlRegEx As New Regex("JOIN DBO.CONSTIT_ADDRESS_PHONES AS (?'Alias'T_[0-9])")

#End Region

#Region " Constructors "

    Public Sub New(ByVal credentials As DTO.UserCredentials)
        MyBase.New(credentials)
    End Sub

#End Region

#Region "Methods"

    ''' <summary>
    ''' Returns up to limit profiles whose alias of the given type equals aliasValue. The alias type
    ''' text is first resolved to a table entry ID. The SQL comes from the cache when present and is
    ''' generated otherwise, and its placeholders are rewritten on every call.
    ''' </summary>
    Public Function GetConstituentsByAlias(ByVal aliasType As String, ByVal aliasValue As String, ByVal limit As Integer) As List(Of IndividualProfile)
        Dim sql As String = Nothing
        Dim profiles As New List(Of IndividualProfile)

        ' Get the table entry for the given alias
        Dim constituentAliasID As Integer = GetTableEntryID(aliasType, ECodeTableNumbers.tableConstituentAliasType)

        ' Check the cache for the sql statement
        Const cacheName As String = "GetConstituentsByAlias;"
        ' Prefixing the name with the context's own key keeps cached SQL separate per context.
        Dim cacheKey As String = REContext.GetCacheKey() & cacheName

        ' Unlike GetConstituentSolicitCodes, missing permission here throws instead of returning
        ' an empty list, and both constituent and gift access are required.
        If REContext.Security.CanViewConstituents AndAlso REContext.Security.CanViewGifts Then
            sql = GetCachedSqlStatement(cacheKey)
        Else
            Throw New ExpectedException("View access to constituents and gifts is required.")
        End If

        'Construct the select fields
        Dim selectFields As New List(Of ConstituentQueryFields)

        ' These filter field IDs for alias name and alias type are used only when the SQL has to
        ' be generated.
        Const filterApiConstituentAliasNameField As Integer = 2277

        Const filterApiConstituentAliasTypeField As Integer = 2278


        ' The same list drives both the generated select columns and ReadIndividualProfile.
        ' Adding, removing or reordering entries therefore changes both together. SQL already
        ' cached in a running process was built from this same list.
        selectFields.Add(ConstituentQueryFields.RecordID)
        selectFields.Add(ConstituentQueryFields.ConstituentID)
        selectFields.Add(ConstituentQueryFields.FirstName)
        selectFields.Add(ConstituentQueryFields.LastName)
        selectFields.Add(ConstituentQueryFields.MiddleName)
        selectFields.Add(ConstituentQueryFields.Salutation)
        selectFields.Add(ConstituentQueryFields.Nickname)
        selectFields.Add(ConstituentQueryFields.Addressee)
        selectFields.Add(ConstituentQueryFields.Suffix1)
        selectFields.Add(ConstituentQueryFields.Suffix2)
        selectFields.Add(ConstituentQueryFields.Birthdate)
        selectFields.Add(ConstituentQueryFields.Age)
        selectFields.Add(ConstituentQueryFields.Gender)
        selectFields.Add(ConstituentQueryFields.MaritalStatus)
        selectFields.Add(ConstituentQueryFields.Deceased)
        selectFields.Add(ConstituentQueryFields.Ethnicity)
        selectFields.Add(ConstituentQueryFields.Religion)
        selectFields.Add(ConstituentQueryFields.PreferredAddress_City)
        selectFields.Add(ConstituentQueryFields.PreferredAddress_NZCity)
        selectFields.Add(ConstituentQueryFields.PreferredAddress_NZSuburb)
        selectFields.Add(ConstituentQueryFields.PreferredAddress_State)
        selectFields.Add(ConstituentQueryFields.PreferredAddress_Zip)
        selectFields.Add(ConstituentQueryFields.PreferredAddress_Country)
        selectFields.Add(ConstituentQueryFields.PreferredAddress_AddressLines)
        selectFields.Add(ConstituentQueryFields.PreferredAddress_Type)
        selectFields.Add(ConstituentQueryFields.PreferredAddress_AddressLine1)
        selectFields.Add(ConstituentQueryFields.PreferredAddress_AddressLine2)
        selectFields.Add(ConstituentQueryFields.PreferredAddress_AddressLine3)
        selectFields.Add(ConstituentQueryFields.PreferredAddress_County)
        selectFields.Add(ConstituentQueryFields.FirstGift_Amount)
        selectFields.Add(ConstituentQueryFields.FirstGift_AppealDescription)
        selectFields.Add(ConstituentQueryFields.FirstGift_CampaignDescription)
        selectFields.Add(ConstituentQueryFields.FirstGift_Date)
        selectFields.Add(ConstituentQueryFields.FirstGift_FundDescription)
        selectFields.Add(ConstituentQueryFields.FirstGift_Type)
        selectFields.Add(ConstituentQueryFields.LastGift_Amount)
        selectFields.Add(ConstituentQueryFields.LastGift_AppealDescription)
        selectFields.Add(ConstituentQueryFields.LastGift_CampaignDescription)
        selectFields.Add(ConstituentQueryFields.LastGift_Date)
        selectFields.Add(ConstituentQueryFields.LastGift_FundDescription)
        selectFields.Add(ConstituentQueryFields.LastGift_Type)
        selectFields.Add(ConstituentQueryFields.LargestGift_Amount)
        selectFields.Add(ConstituentQueryFields.LargestGift_AppealDescription)
        selectFields.Add(ConstituentQueryFields.LargestGift_CampaignDescription)
        selectFields.Add(ConstituentQueryFields.LargestGift_Date)
        selectFields.Add(ConstituentQueryFields.LargestGift_FundDescription)
        selectFields.Add(ConstituentQueryFields.LargestGift_Type)
        selectFields.Add(ConstituentQueryFields.RequestsNoEmail)
        selectFields.Add(ConstituentQueryFields.SpouseName)
        selectFields.Add(ConstituentQueryFields.Business)
        selectFields.Add(ConstituentQueryFields.KeyIndicator)
        selectFields.Add(ConstituentQueryFields.Annotation)

        ' On a cache miss the statement is built once and stored, so later calls skip the query
        ' object entirely.
        If String.IsNullOrWhiteSpace(sql) Then
            Using queryObject As New QueryObjects(REContext, bbQueryTypes.bbQTConstituents)


                Dim REFields As CSelectFields = queryObject.SqlStmt.SelectFields

                For Each constituentField As ConstituentQueryFields In selectFields
                    REFields.add(constituentField, "", "")
                Next
                ' The select-field collection is a COM object, and its wrapper is released as soon
                ' as the columns are added.
                ReleaseComObject(REFields)

                ' We want to limit the query by the alias name and type.
                queryObject.CheckUserCanViewConstituent = False ' Turn off the row level security or we will never find aliases that were created by other users
                queryObject.SqlStmt.FilterFields.add(filterApiConstituentAliasNameField, bbSQLOperators.bbBracketValueString, ESQLCompare.ceSQLCompareEqual, False, False, "#QUERYPLACEHOLDER1#")
                queryObject.SqlStmt.FilterFields.add(filterApiConstituentAliasTypeField, bbSQLOperators.bbBracketValueString, ESQLCompare.ceSQLCompareEqual, False, False, QueryObjects.QueryNumberPlaceHolder1)

                ' The cached text still holds the raw placeholders; they are rewritten below on
                ' each call rather than once before caching.
                sql = queryObject.GetSql()
                CacheSqlStatement(cacheKey, sql)
            End Using
        End If

        ' Fill in the where clause information for the alias
        sql = QueryObjects.ReplaceStringPlaceHolder(sql, "@ALIASNAME", False)
        sql = QueryObjects.ReplaceIntegerPlaceHolder(sql, "@ALIASTYPEID")

        ' Execute the query against the database
        Using connection As SqlConnection = REContext.GetDatabaseConnection()
            Using cmd As SqlCommand = connection.CreateCommand()
                cmd.CommandType = System.Data.CommandType.Text
                cmd.CommandText = sql
                ' Binding the alias value as a parameter keeps the SQL text identical for every
                ' value, which is what makes caching it possible.
                cmd.Parameters.AddWithValue("@ALIASNAME", aliasValue)
                cmd.Parameters.AddWithValue("@ALIASTYPEID", constituentAliasID)
                ' The limit caps the rows read. The lambda also passes the growing profiles list
                ' to ReadIndividualProfile along with the shared select-field list.
                PopulateListFromSql(connection, cmd, profiles, limit, Function(reader As SqlDataReader) ReadIndividualProfile(reader, selectFields, profiles))
            End Using
        End Using

        Return profiles
    End Function

    ''' <summary>
    ''' Returns the solicit codes for one constituent, or an empty list when REContext is Nothing or
    ''' lacks constituent view access. No exception is raised in either case.
    ''' </summary>
    Private Function GetConstituentSolicitCodes(ByVal constituentId As Integer) As List(Of String)
        Dim solicitCodes As New List(Of String)()

        If REContext IsNot Nothing AndAlso REContext.Security.CanViewConstituents Then
            Dim cacheName As String = "GetConstituentSolicitCodes;"
            Dim cacheKey As String = REContext.GetCacheKey() & cacheName

            Dim sql As String = GetCachedSqlStatement(cacheKey)

            ' On a cache miss the statement is generated with a single solicit-code column and a
            ' single filter on the constituent ID.
            If String.IsNullOrEmpty(sql) Then
                Using queryObject As New QueryObjects(REContext, bbQueryTypes.bbQTConstituents)
                    Const constituentSolicitCodeSelectField As Integer = 2225
                    Const constituentMasterIdFilterField As Integer = 349

                    Dim REFields As CSelectFields = queryObject.SqlStmt.SelectFields
                    REFields.add(constituentSolicitCodeSelectField, "", "")
                    ReleaseComObject(REFields)

                    ' The comparison operator is passed as a raw ESQLCompare value rather than a
                    ' named member.
                    queryObject.SqlStmt.FilterFields.add(constituentMasterIdFilterField, bbSQLOperators.bbBracketValueString, CType(1, ESQLCompare), _
                                                         False, False, QueryObjects.QueryNumberPlaceHolder1)

                    sql = queryObject.GetSql()
                End Using

                ' Here the placeholder is rewritten before caching, so the cached text already
                ' names ConstituentIdSqlParameter and needs no further replacement on later calls.
                sql = QueryObjects.ReplaceIntegerPlaceHolder(sql, ConstituentIdSqlParameter)
                CacheSqlStatement(cacheKey, sql)
            End If

            Using connection As SqlConnection = REContext.GetDatabaseConnection()
                Using cmd As SqlCommand = connection.CreateCommand()
                    cmd.CommandType = System.Data.CommandType.Text
                    cmd.CommandText = sql
                    ' The same parameter name used in the rewrite is bound here; if the two
                    ' differ, the command fails for lack of a matching parameter.
                    cmd.Parameters.AddWithValue(ConstituentIdSqlParameter, constituentId)
                    ' Rows are capped at MaxNumberOfRecords. A NULL code becomes String.Empty, so
                    ' the list can hold empty entries, one per returned row.
                    PopulateListFromSql(connection, cmd, solicitCodes, MaxNumberOfRecords, Function(reader)
                                                                                               Return If(IsDBNull(reader.GetValue(0)), String.Empty, ConvertDatabaseValue(Of String)(reader.GetString(0)))
                                                                                           End Function)
                End Using
            End Using
        End If

        Return solicitCodes
    End Function

#End Region

End Class
