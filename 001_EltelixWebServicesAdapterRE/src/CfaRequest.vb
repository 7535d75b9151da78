' Returns active campaigns, funds, appeals and packages for pick lists. For the first three, the
' method first asks whether each related record it was given limits this kind of record. It then
' fills one SQL template with the object name, an inner join for each limiting relation and the
' two limit columns of the other kinds. PopulateList runs that query and builds each item, and
' CalculateCfaLimits flags which other kinds each returned row limits in turn. Packages use a
' plain query by appeal.
Imports System.Data
Imports System.Data.SqlClient
Imports Eltelix.WebServices.DTO.RE
Imports System.Text.RegularExpressions
Imports Eltelix.WebServices.Adapter.Common

Friend NotInheritable Class CfaRequest
	Inherits RequestBase

	Sub New(credentials As ContextCredentials)
		MyBase.New(credentials)
	End Sub


	Public Function GetCampaigns(fundId As Integer, appealId As Integer) As List(Of Campaign)
		Dim campaigns As New List(Of Campaign)

		If (REContext IsNot Nothing) Then
			Using dbConnection = REContext.GetDatabaseConnection()
				Using cmd = dbConnection.CreateCommand()
					cmd.CommandType = CommandType.Text

					'Is the fund filtered by campaign?
					Dim fundFilteredByCampaign, appealFilteredByCampaign As Boolean
					' An ID of zero or less means no filter, so the flag stays False and no join
					' is added.
					If (fundId > 0) Then
						cmd.CommandText = FundLimitsCampaignSql
						cmd.Parameters.AddWithValue("@FUNDID", fundId)
						' Reads the fund's LIMITCAMPAIGNS flag; only a true value adds the fund
						' join below.
						fundFilteredByCampaign = ConvertDatabaseValue(Of BBBoolean)(cmd.ExecuteScalar()).Value
					End If

					'Is the appeal filtered by campaign?
					If (appealId > 0) Then
						cmd.CommandText = AppealLimitsCampaignSql
						' The same command is reused, so @FUNDID stays attached. The final query
						' needs both parameters whenever both joins are added.
						cmd.Parameters.AddWithValue("@APPEALID", appealId)
						appealFilteredByCampaign = ConvertDatabaseValue(Of BBBoolean)(cmd.ExecuteScalar()).Value
					End If

					'Build the filter
					Dim sql As String = CfaMainSql.Replace(ObjectNameReplacement, "CAMPAIGN")
					sql = sql.Replace(CampaignFilter, String.Empty)
					' IIf returns Object, hence the ToString. Both branches are evaluated, which
					' is harmless here because both are constants.
					sql = sql.Replace(FundFilter, IIf(fundFilteredByCampaign, FilterCampaignsByFundSubSql, String.Empty).ToString)
					sql = sql.Replace(AppealFilter, IIf(appealFilteredByCampaign, FilterCampaignsByAppealSubSql, String.Empty).ToString)
					sql = sql.Replace(LimitOneFilter, "LIMITFUNDS")
					sql = sql.Replace(LimitTwoFilter, "LIMITAPPEALS")

					cmd.CommandText = sql
					PopulateList(Of Campaign)(cmd, campaigns)
				End Using
			End Using
		End If

		Return campaigns
	End Function

	Public Function GetFunds(campaignId As Integer, appealId As Integer) As List(Of Fund)
		Dim funds As New List(Of Fund)

		If (REContext IsNot Nothing) Then
			Using dbConnection = REContext.GetDatabaseConnection()
				Using cmd = dbConnection.CreateCommand()
					cmd.CommandType = CommandType.Text

					Dim campaignFilteredByFund, appealFilteredByFund As Boolean
					If (campaignId > 0) Then
						cmd.CommandText = CampaignLimitsFundSql
						cmd.Parameters.AddWithValue("@CAMPAIGNID", campaignId)
						campaignFilteredByFund = ConvertDatabaseValue(Of BBBoolean)(cmd.ExecuteScalar()).Value
					End If

					If (appealId > 0) Then
						cmd.CommandText = AppealLimitsFundSql
						cmd.Parameters.AddWithValue("@APPEALID", appealId)
						appealFilteredByFund = ConvertDatabaseValue(Of BBBoolean)(cmd.ExecuteScalar()).Value
					End If

					'Build the filter
					Dim sql As String = CfaMainSql.Replace(ObjectNameReplacement, "FUND")
					sql = sql.Replace(CampaignFilter, IIf(campaignFilteredByFund, FilterFundsByCampaignSubSql, String.Empty).ToString)
					sql = sql.Replace(FundFilter, String.Empty)
					sql = sql.Replace(AppealFilter, IIf(appealFilteredByFund, FilterFundsByAppealSubSql, String.Empty).ToString)
					sql = sql.Replace(LimitOneFilter, "LIMITCAMPAIGNS")
					sql = sql.Replace(LimitTwoFilter, "LIMITAPPEALS")

					cmd.CommandText = sql
					PopulateList(Of Fund)(cmd, funds)
				End Using
			End Using
		End If

		Return funds
	End Function

	Public Function GetAppeals(campaignId As Integer, fundId As Integer) As List(Of Appeal)
		Dim appeals As New List(Of Appeal)

		If (REContext IsNot Nothing) Then
			Using dbConnection = REContext.GetDatabaseConnection()
				Using cmd = dbConnection.CreateCommand()
					cmd.CommandType = CommandType.Text

					Dim campaignFilteredByAppeal, fundFilteredByAppeal As Boolean
					If (campaignId > 0) Then
						cmd.CommandText = CampaignLimitsAppealSql
						cmd.Parameters.AddWithValue("@CAMPAIGNID", campaignId)
						campaignFilteredByAppeal = ConvertDatabaseValue(Of BBBoolean)(cmd.ExecuteScalar()).Value
					End If

					If (fundId > 0) Then
						cmd.CommandText = FundLimitsAppealSql
						cmd.Parameters.AddWithValue("@FUNDID", fundId)
						fundFilteredByAppeal = ConvertDatabaseValue(Of BBBoolean)(cmd.ExecuteScalar()).Value
					End If

					''You can't filter a query by it's self (besides have you ever heard of a campaign, fund or appeal that was being limited by a campaign, fund or appeal respectivly?)
					Dim sql As String = CfaMainSql.Replace(ObjectNameReplacement, "APPEAL")
					' For appeals the two limit columns become LIMITCAMPAIGNS and LIMITFUNDS.
					' These are the columns CalculateCfaLimit reads at positions 3 and 4.
					sql = sql.Replace(CampaignFilter, IIf(campaignFilteredByAppeal, FilterAppealsByCampaignSubSql, String.Empty).ToString)
					sql = sql.Replace(FundFilter, IIf(fundFilteredByAppeal, FilterAppealsByFundSubSql, String.Empty).ToString)
					sql = sql.Replace(AppealFilter, String.Empty)
					sql = sql.Replace(LimitOneFilter, "LIMITCAMPAIGNS")
					sql = sql.Replace(LimitTwoFilter, "LIMITFUNDS")

					cmd.CommandText = sql
					PopulateList(Of Appeal)(cmd, appeals)
				End Using
			End Using
		End If

		Return appeals
	End Function

	Public Function GetPackages(appealId As Integer) As List(Of Package)
		Dim packages As New List(Of Package)

		' Unlike the other three methods, where zero means no filter, packages need a real appeal,
		' and the check fails before any database access.
		If (appealId <= 0) Then
			Throw New ArgumentException("Id must be provided", "appealId")
		End If

		If (REContext IsNot Nothing) Then
			Using dbConnection = REContext.GetDatabaseConnection()
				Using cmd = dbConnection.CreateCommand()
					cmd.CommandType = CommandType.Text

					cmd.CommandText = PackageSql
					cmd.Parameters.AddWithValue("@APPEALID", appealId)

					' PackageSql returns only three columns, so CalculateCfaLimit finds no column
					' 3 or 4 and leaves Limits unset.
					PopulateList(Of Package)(cmd, packages)
				End Using
			End Using
		End If

		Return packages
	End Function

	Private Sub PopulateList(Of T)(cmd As SqlCommand, list As List(Of T))
		' T needs a public parameterless constructor and must derive from CfaBase. Otherwise ctor
		' is Nothing, or the cast fails when the first row is read.
		Dim ctor = GetType(T).GetConstructor(Type.EmptyTypes)

		PopulateListFromSql(cmd.Connection, cmd, list, MaxNumberOfRecords, Function(reader)
																			   Dim result = DirectCast(ctor.Invoke(Nothing), CfaBase)
                                                                                  result.ID = ConvertDatabaseValue(Of Integer)(reader.GetValue(0))
                                                                                  ' A description "Annual Fund" with code "AF01"
                                                                                  ' becomes "Annual Fund (AF01)".
                                                                                  result.Description = $"{ConvertDatabaseValue(Of String)(reader.GetValue(1))} ({ConvertDatabaseValue(Of String)(reader.GetValue(2))})"
                                                                                  Me.CalculateCfaLimits(reader, result)
                                                                                  Return DirectCast(CObj(result), T)
																		   End Function)
	End Sub

	Private Sub CalculateCfaLimits(reader As SqlDataReader, cfa As CfaBase)
		Me.CalculateCfaLimit(reader, 3, cfa)
		Me.CalculateCfaLimit(reader, 4, cfa)
	End Sub

	Private Sub CalculateCfaLimit(reader As SqlDataReader, index As Integer, cfa As CfaBase)
		' The FieldCount check lets three-column queries through. A column counts only when it
		' exists and converts to true.
		If (index <= reader.FieldCount - 1 AndAlso ConvertDatabaseValue(Of BBBoolean)(reader.GetValue(index)).Value) Then
			Dim columnName = reader.GetName(index).ToUpper
			' LIMITFUNDS yields FUND, which TryParse (ignoring case) turns into the CfaLimits
			' member of that name if there is one. Flags are ORed, so a row limiting both funds
			' and appeals gets both.
			columnName = Regex.Match(columnName, "(CAMPAIGN|FUND|APPEAL)").Value

			Dim limit As CfaLimits
			If [Enum].TryParse(Of CfaLimits)(columnName, True, limit) Then
				cfa.Limits = cfa.Limits Or limit
			End If
		End If
	End Sub

	''' <summary>
	''' Tokens in CfaMainSql; String.Replace swaps every occurrence, so ~ObjectName~ is filled
	''' everywhere in one call.
	''' </summary>
	Private Const ObjectNameReplacement = "~ObjectName~"
	Private Const CampaignFilter = "~CampaignFilter~"
	Private Const FundFilter = "~FundFilter~"
	Private Const AppealFilter = "~AppealFilter~"
	Private Const LimitOneFilter = "~LimitOne~"
	Private Const LimitTwoFilter = "~LimitTwo~"

	''' <summary>
	''' Column order ID, DESCRIPTION, code, limit one, limit two is what PopulateList and
	''' CalculateCfaLimit read by index. The filter tokens sit between the FROM table and WHERE, so
	''' each join fragment ends with a space.
	''' </summary>
	Private Const CfaMainSql As String = "select ~ObjectName~.ID , ~ObjectName~.DESCRIPTION , ~ObjectName~.~ObjectName~_ID , ~ObjectName~.~LimitOne~ , ~ObjectName~.~LimitTwo~ from dbo.~ObjectName~ ~CampaignFilter~~FundFilter~~AppealFilter~where (~ObjectName~.INACTIVE = 0) order by ~ObjectName~.DESCRIPTION"
	Private Const FilterCampaignsByFundSubSql = "inner join dbo.GivingHierarchy on (CAMPAIGN.ID = GivingHierarchy.CampaignId) and (GivingHierarchy.FundId = @FUNDID) "
	Private Const FilterCampaignsByAppealSubSql = "inner join dbo.CAMPAIGNAPPEALS on (CAMPAIGN.ID = CAMPAIGNAPPEALS.CAMPAIGNID) and (CAMPAIGNAPPEALS.APPEALID = @APPEALID) "
	Private Const FilterFundsByCampaignSubSql = "inner join dbo.GivingHierarchy on (FUND.ID = GivingHierarchy.FundId) and (GivingHierarchy.CampaignId = @CAMPAIGNID) "
	Private Const FilterFundsByAppealSubSql = "inner join dbo.FUNDAPPEALS on (FUND.ID = FUNDAPPEALS.FUNDID) and (FUNDAPPEALS.APPEALID = @APPEALID) "
	Private Const FilterAppealsByCampaignSubSql = "inner join dbo.CAMPAIGNAPPEALS on (APPEAL.ID = CAMPAIGNAPPEALS.APPEALID) and (CAMPAIGNAPPEALS.CAMPAIGNID = @CAMPAIGNID) "
	Private Const FilterAppealsByFundSubSql = "inner join dbo.FUNDAPPEALS on (APPEAL.ID = FUNDAPPEALS.APPEALID) and (FUNDAPPEALS.FUNDID = @FUNDID) "

	''' <summary>
	''' Each query returns the limit flag of one related record and decides whether the matching
	''' join is added.
	''' </summary>
	Private Const FundLimitsCampaignSql As String = "select LIMITCAMPAIGNS from dbo.FUND where ID = @FUNDID"
	Private Const AppealLimitsCampaignSql As String = "select LIMITCAMPAIGNS from dbo.APPEAL where ID = @APPEALID"

	Private Const CampaignLimitsFundSql As String = "select LIMITFUNDS from dbo.CAMPAIGN where ID = @CAMPAIGNID"
	Private Const AppealLimitsFundSql As String = "select LIMITFUNDS from dbo.APPEAL where ID = @APPEALID"

	Private Const CampaignLimitsAppealSql As String = "select LIMITAPPEALS from dbo.CAMPAIGN where ID = @CAMPAIGNID"
	Private Const FundLimitsAppealSql As String = "select LIMITAPPEALS from dbo.FUND where ID = @FUNDID"


	Private Const PackageSql As String = "select ID , DESCRIPTION , PACKAGE_ID from dbo.PACKAGE where (INACTIVE = 0) and (APPEAL_ID = @APPEALID)"
End Class
