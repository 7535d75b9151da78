' Reads active campaigns, funds, appeals and packages from the database and returns each as a DTO
' whose description also shows its code. Campaigns, funds and appeals share one pattern. First,
' optional scalar queries check whether a given related record restricts its links. Then a single
' SQL template is filled in by token replacement with the table name, optional join filters, limit
' columns and a row cap. Finally, PopulateListRELO runs the query. That method builds each DTO by
' reflection and folds the two limit columns into flags through CalculateCfaLimits. Row caps come
' from the loaded Options, then the MaxRecords app setting, then 500.
Imports System
Imports System.Collections.Generic
Imports System.Data
Imports System.Data.SqlClient
Imports System.Configuration
Imports System.Text.RegularExpressions
Imports System.Reflection

Imports Eltelix.WebServices.Adapter.Common
Imports Eltelix.WebServices.Common
Imports Eltelix.WebServices.DTO
Imports DtoRE = Eltelix.WebServices.DTO.RE
Imports BbiRE = Eltelix.PIA.RE7.BBInterfaces


Namespace LO
Friend NotInheritable Class CampaignsUnlimited
        Inherits RequestBase

#Region "Constructors"

        Public Sub New(ByVal credentials As UserCredentials)
            MyBase.New(credentials)
        End Sub

#End Region

#Region "Properties"

        ''' <summary>
        ''' Cached options, loaded at most once per instance by the Options property.
        ''' </summary>
        Private _options As Options

        ''' <summary>
        ''' Loads the options from the session context on first access, but runs DecryptOptions on
        ''' the cached object every time the property is read.
        ''' </summary>
        Private ReadOnly Property Options As Options
            Get
                If _options Is Nothing Then
                    _options = Options.Load(REContext.SessionContext)
                End If

                DecryptOptions(_options)

                Return _options
            End Get
        End Property

#End Region

#Region "Public members"

        ''' <summary>
        ''' Returns active campaigns ordered by description, or an empty list when REContext is
        ''' Nothing. A positive fundID or appealID narrows the list only when that fund or appeal
        ''' has its LIMITCAMPAIGNS flag set. Zero or negative IDs apply no filter.
        ''' </summary>
        Public Function GetCampaigns(ByVal fundID As Integer, ByVal appealID As Integer) As List(Of DtoRE.Campaign)

            Dim list As New List(Of DtoRE.Campaign)

            If REContext IsNot Nothing Then

                Using dbConn As SqlConnection = REContext.GetDatabaseConnection()

                    Using cmd As SqlCommand = dbConn.CreateCommand()
                        cmd.CommandType = CommandType.Text

                        Dim FundHasCampaignLimit As Boolean
                        Dim AppealHasCampaignLimit As Boolean

                        ' The same command serves the limit lookups and the main query, so the
                        ' @FUNDID and @APPEALID parameters added here stay bound for the join
                        ' fragments inserted below. A fragment is only inserted when its lookup
                        ' ran, so its parameter is always present.
                        If fundID > 0 Then
                            cmd.CommandText = FundLimitsCampaignSql
                            cmd.Parameters.AddWithValue("@FUNDID", fundID)
                            FundHasCampaignLimit = ConvertDatabaseValue(Of BBBoolean)(cmd.ExecuteScalar()).Value
                        End If

                        If appealID > 0 Then
                            cmd.CommandText = AppealLimitsCampaignSql
                            cmd.Parameters.AddWithValue("@APPEALID", appealID)
                            AppealHasCampaignLimit = ConvertDatabaseValue(Of BBBoolean)(cmd.ExecuteScalar()).Value
                        End If

                        ' With only a fund limit, the filled query reads: select top N
                        ' CAMPAIGN.ID, CAMPAIGN.DESCRIPTION, CAMPAIGN.CAMPAIGN_ID,
                        ' CAMPAIGN.LIMITFUNDS, CAMPAIGN.LIMITAPPEALS from dbo.CAMPAIGN (nolock)
                        ' inner join dbo.GivingHierarchy ... where (CAMPAIGN.INACTIVE = 0). The
                        ' campaign token is always blanked for this query.
                        Dim cfaSql As String = CfaMainSql.Replace(ObjectNameReplacement, "CAMPAIGN")
                        cfaSql = cfaSql.Replace(CampaignFilter, String.Empty)
                        cfaSql = cfaSql.Replace(FundFilter, IIf(FundHasCampaignLimit, FilterCampaignsByFundSubSql, String.Empty).ToString())
                        cfaSql = cfaSql.Replace(AppealFilter, IIf(AppealHasCampaignLimit, FilterCampaignsByAppealSubSql, String.Empty).ToString())
                        ' LIMITFUNDS and LIMITAPPEALS become columns 3 and 4, which
                        ' CalculateCfaLimits reads to set the DTO's Limits flags.
                        cfaSql = cfaSql.Replace(LimitOneFilter, "LIMITFUNDS")
                        cfaSql = cfaSql.Replace(LimitTwoFilter, "LIMITAPPEALS")

                        ' Cap precedence is a positive NumberOfCampaigns option, else a positive
                        ' MaxRecords app setting, else 500. For example, an option of 0 with
                        ' MaxRecords missing or non-numeric leaves TryParse at 0, so the cap
                        ' becomes 500. A setting of "200" gives 200.
                        If Me.Options.NumberOfCampaigns > 0 Then
                            MaxNumberOfRecords = Me.Options.NumberOfCampaigns
                        Else
                            Dim MaxRecords As Integer
                            Integer.TryParse(ConfigurationManager.AppSettings("MaxRecords"), MaxRecords)
                            If MaxRecords <= 0 Then
                                MaxNumberOfRecords = 500
                            Else
                                MaxNumberOfRecords = MaxRecords
                            End If

                        End If


                        ' The cap is applied twice: as TOP in the SQL and as the loop limit passed
                        ' to PopulateFromSql.
                        cfaSql = cfaSql.Replace("~TopNumber~", String.Format(" top {0} ", MaxNumberOfRecords))

                        cmd.CommandText = cfaSql

                        Call PopulateListRELO(cmd, list, MaxNumberOfRecords)

                    End Using

                End Using

            End If

            Return list
        End Function

        ''' <summary>
        ''' Same flow as GetCampaigns but for funds: the campaign and appeal IDs are checked for
        ''' LIMITFUNDS, and the fund filter token is blanked.
        ''' </summary>
        Public Function GetFunds(ByVal campaignID As Integer, ByVal appealID As Integer) As List(Of DtoRE.Fund)

            Dim list As New List(Of DtoRE.Fund)

            If REContext IsNot Nothing Then

                Using dbConn As SqlConnection = REContext.GetDatabaseConnection()

                    Using cmd As SqlCommand = dbConn.CreateCommand()
                        cmd.CommandType = CommandType.Text

                        Dim CampaignHasFundLimit As Boolean
                        Dim AppealHasFundLimit As Boolean

                        If campaignID > 0 Then
                            cmd.CommandText = CampaignLimitsFundSql
                            cmd.Parameters.AddWithValue("@CAMPAIGNID", campaignID)
                            CampaignHasFundLimit = ConvertDatabaseValue(Of BBBoolean)(cmd.ExecuteScalar()).Value
                        End If

                        If appealID > 0 Then
                            cmd.CommandText = AppealLimitsFundSql
                            cmd.Parameters.AddWithValue("@APPEALID", appealID)
                            AppealHasFundLimit = ConvertDatabaseValue(Of BBBoolean)(cmd.ExecuteScalar()).Value
                        End If

                        ' For fund rows, columns 3 and 4 are LIMITCAMPAIGNS and LIMITAPPEALS.
                        Dim cfaSql As String = CfaMainSql.Replace(ObjectNameReplacement, "FUND")
                        cfaSql = cfaSql.Replace(CampaignFilter, IIf(CampaignHasFundLimit, FilterFundsByCampaignSubSql, String.Empty).ToString())
                        cfaSql = cfaSql.Replace(FundFilter, String.Empty)
                        cfaSql = cfaSql.Replace(AppealFilter, IIf(AppealHasFundLimit, FilterFundsByAppealSubSql, String.Empty).ToString())
                        cfaSql = cfaSql.Replace(LimitOneFilter, "LIMITCAMPAIGNS")
                        cfaSql = cfaSql.Replace(LimitTwoFilter, "LIMITAPPEALS")

                        ' Same cap precedence as GetCampaigns, using NumberOfFunds.
                        If Me.Options.NumberOfFunds > 0 Then
                            MaxNumberOfRecords = Me.Options.NumberOfFunds
                        Else
                            Dim MaxRecords As Integer
                            Integer.TryParse(ConfigurationManager.AppSettings("MaxRecords"), MaxRecords)
                            If MaxRecords <= 0 Then
                                MaxNumberOfRecords = 500
                            Else
                                MaxNumberOfRecords = MaxRecords
                            End If
                        End If

                        cfaSql = cfaSql.Replace("~TopNumber~", String.Format(" top {0} ", MaxNumberOfRecords))


                        cmd.CommandText = cfaSql

                        Call PopulateListRELO(cmd, list, MaxNumberOfRecords)

                    End Using

                End Using

            End If

            Return list
        End Function

        ''' <summary>
        ''' Same flow as GetCampaigns but for appeals: the campaign and fund IDs are checked for
        ''' LIMITAPPEALS, and the appeal filter token is blanked.
        ''' </summary>
        Public Function GetAppeals(ByVal campaignId As Integer, ByVal fundId As Integer) As List(Of DtoRE.Appeal)

            Dim list As New List(Of DtoRE.Appeal)

            If REContext IsNot Nothing Then

                Using dbConn As SqlConnection = REContext.GetDatabaseConnection()

                    Using cmd As SqlCommand = dbConn.CreateCommand()
                        cmd.CommandType = CommandType.Text

                        Dim CampaignHasAppealLimit As Boolean
                        Dim FundHasAppealLimit As Boolean

                        If campaignId > 0 Then
                            cmd.CommandText = CampaignLimitsAppealSql
                            cmd.Parameters.AddWithValue("@CAMPAIGNID", campaignId)
                            CampaignHasAppealLimit = ConvertDatabaseValue(Of BBBoolean)(cmd.ExecuteScalar()).Value
                        End If

                        If fundId > 0 Then
                            cmd.CommandText = FundLimitsAppealSql
                            cmd.Parameters.AddWithValue("@FUNDID", fundId)
                            FundHasAppealLimit = ConvertDatabaseValue(Of BBBoolean)(cmd.ExecuteScalar()).Value
                        End If

                        ' Both joins can apply at once. A campaign and a fund that both limit
                        ' appeals yield two inner joins, so only appeals linked to both remain.
                        ' Columns 3 and 4 are LIMITCAMPAIGNS and LIMITFUNDS.
                        Dim cfaSql As String = CfaMainSql.Replace(ObjectNameReplacement, "APPEAL")
                        cfaSql = cfaSql.Replace(CampaignFilter, IIf(CampaignHasAppealLimit, FilterAppealsByCampaignSubSql, String.Empty).ToString())
                        cfaSql = cfaSql.Replace(FundFilter, IIf(FundHasAppealLimit, FilterAppealsByFundSubSql, String.Empty).ToString())
                        cfaSql = cfaSql.Replace(AppealFilter, String.Empty)
                        cfaSql = cfaSql.Replace(LimitOneFilter, "LIMITCAMPAIGNS")
                        cfaSql = cfaSql.Replace(LimitTwoFilter, "LIMITFUNDS")

                        ' Same cap precedence as GetCampaigns, using NumberOfAppeals.
                        If Me.Options.NumberOfAppeals > 0 Then
                            MaxNumberOfRecords = Me.Options.NumberOfAppeals
                        Else
                            Dim MaxRecords As Integer
                            Integer.TryParse(ConfigurationManager.AppSettings("MaxRecords"), MaxRecords)
                            If MaxRecords <= 0 Then
                                MaxNumberOfRecords = 500
                            Else
                                MaxNumberOfRecords = MaxRecords
                            End If
                        End If

                        cfaSql = cfaSql.Replace("~TopNumber~", String.Format(" top {0} ", MaxNumberOfRecords))

                        cmd.CommandText = cfaSql

                        Call PopulateListRELO(cmd, list, MaxNumberOfRecords)

                    End Using

                End Using

            End If

            Return list
        End Function

        ''' <summary>
        ''' Returns the active packages of one appeal. An appealId of zero or less throws before any
        ''' database access. The cap comes only from the MaxRecords setting or 500, never from
        ''' Options.
        ''' </summary>
        Public Function GetPackages(ByVal appealId As Integer) As List(Of DtoRE.Package)

            Dim list As New List(Of DtoRE.Package)

            If appealId <= 0 Then
                Throw New ArgumentException("Id must be provided", "appealId")
            End If

            If REContext IsNot Nothing Then
                Dim MaxRecords As Integer
                Integer.TryParse(ConfigurationManager.AppSettings("MaxRecords"), MaxRecords)
                If MaxRecords <= 0 Then
                    MaxNumberOfRecords = 500
                Else
                    MaxNumberOfRecords = MaxRecords
                End If

                Using dbConn As SqlConnection = REContext.GetDatabaseConnection()

                    Using cmd As SqlCommand = dbConn.CreateCommand()
                        cmd.CommandType = CommandType.Text
                        cmd.CommandText = PackageSql
                        cmd.Parameters.AddWithValue("@APPEALID", appealId)

                        ' Package rows have only three columns, so CalculateCfaLimit skips indexes
                        ' 3 and 4 and leaves Limits as the constructor set it.
                        Call PopulateListRELO(cmd, list, MaxNumberOfRecords)

                    End Using

                End Using

            End If

            Return list
        End Function

#End Region

#Region "Private members"

        ''' <summary>
        ''' Tokens in CfaMainSql. Each Get method replaces every one of them, because a token left
        ''' in place would reach the server as literal SQL text.
        ''' </summary>
        Const ObjectNameReplacement = "~ObjectName~"
        Const CampaignFilter = "~CampaignFilter~"
        Const FundFilter = "~FundFilter~"
        Const AppealFilter = "~AppealFilter~"
        Const LimitOneFilter = "~LimitOne~"
        Const LimitTwoFilter = "~LimitTwo~"

        ''' <summary>
        ''' The filter tokens sit directly before "where", so each join fragment ends with a space.
        ''' ~TopNumber~ has no constant and is replaced with " top N ".
        ''' </summary>
        Const CfaMainSql As String = "select  ~TopNumber~ ~ObjectName~.ID , ~ObjectName~.DESCRIPTION , ~ObjectName~.~ObjectName~_ID , ~ObjectName~.~LimitOne~ , ~ObjectName~.~LimitTwo~ from dbo.~ObjectName~ (nolock) ~CampaignFilter~~FundFilter~~AppealFilter~where (~ObjectName~.INACTIVE = 0) order by ~ObjectName~.DESCRIPTION"

        ''' <summary>
        ''' These join fragments use parameters that must already be on the command. Each is
        ''' inserted only when the matching limit lookup returned true.
        ''' </summary>
        Const FilterCampaignsByFundSubSql As String = "inner join dbo.GivingHierarchy (nolock) on (CAMPAIGN.ID = GivingHierarchy.CampaignId) and (GivingHierarchy.FundId = @FUNDID) "
        Const FilterCampaignsByAppealSubSql As String = "inner join dbo.CAMPAIGNAPPEALS (nolock) on (CAMPAIGN.ID = CAMPAIGNAPPEALS.CAMPAIGNID) and (CAMPAIGNAPPEALS.APPEALID = @APPEALID) "
        Const FilterFundsByCampaignSubSql As String = "inner join dbo.GivingHierarchy (nolock) on (FUND.ID = GivingHierarchy.FundId) and (GivingHierarchy.CampaignId = @CAMPAIGNID) "
        Const FilterFundsByAppealSubSql As String = "inner join dbo.FUNDAPPEALS (nolock) on (FUND.ID = FUNDAPPEALS.FUNDID) and (FUNDAPPEALS.APPEALID = @APPEALID) "
        Const FilterAppealsByCampaignSubSql As String = "inner join dbo.CAMPAIGNAPPEALS (nolock) on (APPEAL.ID = CAMPAIGNAPPEALS.APPEALID) and (CAMPAIGNAPPEALS.CAMPAIGNID = @CAMPAIGNID) "
        Const FilterAppealsByFundSubSql As String = "inner join dbo.FUNDAPPEALS (nolock) on (APPEAL.ID = FUNDAPPEALS.APPEALID) and (FUNDAPPEALS.FUNDID = @FUNDID) "


        ''' <summary>
        ''' Scalar lookups that return one record's limit flag, which is read as a BBBoolean.
        ''' </summary>
        Const FundLimitsCampaignSql As String = "select LIMITCAMPAIGNS from dbo.FUND (nolock) where ID = @FUNDID"
        Const AppealLimitsCampaignSql As String = "select LIMITCAMPAIGNS from dbo.APPEAL (nolock) where ID = @APPEALID"
        Const CampaignLimitsFundSql As String = "select LIMITFUNDS from dbo.CAMPAIGN (nolock) where ID = @CAMPAIGNID"
        Const AppealLimitsFundSql As String = "select LIMITFUNDS from dbo.APPEAL (nolock) where ID = @APPEALID"
        Const CampaignLimitsAppealSql As String = "select LIMITAPPEALS from dbo.CAMPAIGN (nolock) where ID = @CAMPAIGNID"
        Const FundLimitsAppealSql As String = "select LIMITAPPEALS from dbo.FUND (nolock) where ID = @FUNDID"

        Const PackageSql As String = "select ID , DESCRIPTION , PACKAGE_ID from dbo.PACKAGE (nolock) where (INACTIVE = 0) and (APPEAL_ID = @APPEALID)"

        ''' <summary>
        ''' Used by GetCodeTableEntriesEx; rows are returned in SEQUENCE order.
        ''' </summary>
        Const GetTableEntriesSql As String = "select TABLEENTRIESID, LONGDESCRIPTION from dbo.TABLEENTRIES (nolock) where (ACTIVE = -1) and (CODETABLESID = @CODETABLESID) order by SEQUENCE"

        ''' <summary>
        ''' Builds one DTO per row. T must have a public parameterless constructor and derive from
        ''' DtoRE.CfaBase, because each row is created by reflection and cast to CfaBase. Columns 0
        ''' to 2 must be ID, description and code. For example, a DESCRIPTION of General with code
        ''' GEN becomes "General (GEN)".
        ''' </summary>
        Private Overloads Sub PopulateListRELO(Of T)(ByVal cmd As SqlCommand, ByVal list As List(Of T), ByVal MaxNumberOfRecords As Integer)

            ' Looked up once per call rather than per row; the empty type array selects the
            ' parameterless constructor.
            Dim ctor As ConstructorInfo = GetType(T).GetConstructor(New Type(-1) {})

            Me.PopulateFromSql(cmd.Connection, cmd, list, MaxNumberOfRecords,
                               Function(reader As SqlDataReader)
                                   Dim iRoot As DtoRE.CfaBase = DirectCast(ctor.Invoke(DirectCast(Nothing, Object())), DtoRE.CfaBase)
                                   iRoot.ID = ConvertDatabaseValue(Of Integer)(reader.GetValue(0))
                                   'Add the IDs into the description for display purposes
                                   iRoot.Description = String.Format("{0} ({1})", ConvertDatabaseValue(Of String)(reader.GetValue(1)), ConvertDatabaseValue(Of String)(reader.GetValue(2)))

                                   CalculateCfaLimits(reader, iRoot)

                                   ' CTypeDynamic converts the CfaBase back to T so it fits the
                                   ' typed list.
                                   Return CTypeDynamic(Of T)(iRoot)
                               End Function)
        End Sub

        ''' <summary>
        ''' Reads rows until limit items have been added or the reader runs out. Rows for which the
        ''' delegate returns Nothing are skipped and not counted. With limit 3 and rows A, Nothing,
        ''' B, C, four rows are read and three added. A limit of 0 reads nothing.
        ''' </summary>
        Protected Sub PopulateFromSql(Of T)(ByVal conn As SqlConnection, ByVal cmd As SqlCommand, ByVal list As List(Of T), ByVal limit As Integer, ByVal populateDelegate As Eltelix.WebServices.Adapter.RE.RequestBase.PopulateFromReader(Of T))

            Dim currentCount As Integer

            Using reader As SqlDataReader = cmd.ExecuteReader()
                Dim item As T = Nothing

                ' The count is checked before Read, so no extra row is consumed once the limit is
                ' reached.
                While currentCount < limit AndAlso reader.Read()
                    item = populateDelegate(reader)
                    If item IsNot Nothing Then
                        list.Add(item)
                        currentCount += 1
                    End If
                End While

                reader.Close()
            End Using

        End Sub

        ''' <summary>
        ''' Checks the two limit columns, which are at indexes 3 and 4 in CfaMainSql results.
        ''' </summary>
        Private Sub CalculateCfaLimits(ByVal reader As SqlDataReader, ByVal cfa As DtoRE.CfaBase)
            CalculateCfaLimit(reader, 3, cfa)
            CalculateCfaLimit(reader, 4, cfa)
        End Sub

        ''' <summary>
        ''' ORs one flag into cfa.Limits when the column exists and its value is true. The flag name
        ''' comes from the column name: LIMITFUNDS matches FUND, which is parsed case-insensitively
        ''' into CfaLimits. A name with no matching member ORs in CfaLimits.None. Existing flags are
        ''' kept, so the two calls can set two flags.
        ''' </summary>
        Private Sub CalculateCfaLimit(ByVal reader As SqlDataReader, ByVal index As Integer, ByVal cfa As DtoRE.CfaBase)
            ' Only continue if we meet the minimum number if column see if we can retrieve a limit
            If index <= reader.FieldCount - 1 AndAlso ConvertDatabaseValue(Of BBBoolean)(reader.GetValue(index)).Value Then
                Dim columnName = reader.GetName(index).ToUpper()
                columnName = Regex.Match(columnName, "(CAMPAIGN|FUND|APPEAL)").Value

                Dim limit As DtoRE.CfaLimits
                cfa.Limits = (cfa.Limits Or (If([Enum].TryParse(Of DtoRE.CfaLimits)(columnName, True, limit), limit, DtoRE.CfaLimits.None)))
            End If
        End Sub

        ''' <summary>
        ''' Returns the active entries of one code table in SEQUENCE order, capped at 500 and built
        ''' by the base PopulateListFromSql. A missing REContext gives an empty list.
        ''' </summary>
        Public Function GetCodeTableEntriesEx(ByVal tableNumber As BbiRE.ECodeTableNumbers) As List(Of TableEntry)

            Dim list As New List(Of TableEntry)

            If REContext IsNot Nothing Then

                Using dbConn As SqlConnection = REContext.GetDatabaseConnection()

                    Using cmd As SqlCommand = dbConn.CreateCommand()
                        cmd.CommandType = CommandType.Text
                        cmd.CommandText = GetTableEntriesSql
                        cmd.Parameters.AddWithValue("@CODETABLESID", tableNumber)

                        PopulateListFromSql(Of TableEntry)(dbConn, cmd, list, 500, Function(reader) New TableEntry() With
                            {
                                .ID = ConvertDatabaseValue(Of Integer?)(reader.GetValue(0)).Value,
                                .Name = ConvertDatabaseValue(Of String)(reader.GetValue(1))
                            })
                    End Using
                End Using
            End If

            Return list
        End Function

#End Region

    End Class

End Namespace
