' Base for requests that map the entries of one code table, chosen by CodeTablesId, to universal
' names stored in a mapping table named by the subclass. Subclasses supply the cache key, code
' table id and mapping table name, and may add a SQL filter that FixUpSql splices into every
' statement. GetMappedEntries caches the mapped rows read by GetMappings. SetTableEntryMappings
' writes all changes in one transaction through SetTableEntryMapping, then drops that cache so the
' next read reloads it.
Imports System.Data
Imports System.Data.SqlClient
Imports Eltelix.WebServices.Adapter.Common
Imports Eltelix.WebServices.Common

Namespace LO
  Friend MustInherit Class TableEntryMappingRequest
    Inherits RequestBase

    ''' <summary>
    ''' The left join keeps table entries that have no mapping row, giving them a NULL
    ''' UniversalName; this column order fixes the reader indexes 0 to 3 used in GetMappings.
    ''' </summary>
    Private Const GetMappingsSql As String = "select TABLEENTRIES.TABLEENTRIESID, TABLEENTRIES.LONGDESCRIPTION, TABLEENTRIES.Active, [~TableName~].UniversalName from dbo.TABLEENTRIES (nolock) left outer join dbo.[~TableName~] (nolock) on TABLEENTRIES.TABLEENTRIESID = [~TableName~].TableEntriesId where (CODETABLESID = @CODETABLESID) ~AdditionalFilter~ order by LONGDESCRIPTION asc"
    ''' <summary>
    ''' Deleting on either the entry id or the universal name keeps the mapping one-to-one: each
    ''' entry has at most one name and each name at most one entry.
    ''' </summary>
    Private Const DeleteExistingMappingSql As String = "delete dbo.[~TableName~] where (TableEntriesId = @TABLEENTRYID) or (UniversalName = @UNIVERSALNAME)"
    Private Const InsertMappingSql As String = "insert into dbo.[~TableName~] (TableEntriesId, UniversalName) values (@TABLEENTRYID, @UNIVERSALNAME)"
    Private Const MappingExistsSql As String = "select case when exists (select ID from dbo.[~TableName~] (nolock) where (TableEntriesId = @TABLEENTRYID) and (UniversalName = @UNIVERSALNAME)) then -1 else 0 end"
    Private Const TableEntryValidSql As String = "select case when exists (select TABLEENTRIESID from dbo.TABLEENTRIES (nolock) where (CODETABLESID = @CODETABLESID) and (TABLEENTRIESID = @TABLEENTRYID) ~AdditionalFilter~ ) then -1 else 0 end"

    Protected Sub New(ByVal credentials As DTO.UserCredentials)
      MyBase.New(credentials)
    End Sub

    ''' <summary>
    ''' Returns only entries that have a universal name; an empty list is cached too, so later calls
    ''' skip the database until the cache is cleared.
    ''' </summary>
    Public Function GetMappedEntries() As List(Of DTO.RE.LO.TableEntryMapping)
      Dim mappings = Caching.Cache.Get(Of List(Of DTO.RE.LO.TableEntryMapping))(CachedValuesKey)
      If mappings Is Nothing Then
        mappings = New List(Of DTO.RE.LO.TableEntryMapping)
        For Each mapping In GetMappings().Where(Function(x) Not String.IsNullOrEmpty(x.UniversalFieldName))
          mappings.Add(mapping)
        Next
        Caching.Cache.Add(CachedValuesKey, mappings)
      End If
      Return mappings
    End Function

    Protected Function GetMappings() As List(Of DTO.RE.LO.TableEntryMapping)
      Dim results As New List(Of DTO.RE.LO.TableEntryMapping)
      If Not REContext Is Nothing Then
        Using c As SqlConnection = REContext.GetDatabaseConnection()
          Using cmd As SqlCommand = c.CreateCommand()
            cmd.CommandType = CommandType.Text
            cmd.CommandText = FixUpSql(GetMappingsSql)
            cmd.Parameters.AddWithValue("@CODETABLESID", CodeTablesId)
            Using dr As SqlDataReader = cmd.ExecuteReader()
              While (dr.Read())
                Dim active As BBBoolean = Utility.ConvertDatabaseValue(Of BBBoolean)(dr.GetValue(2))
                Dim universalName As String = Utility.ConvertDatabaseValue(Of String)(dr.GetValue(3))
                ' Inactive entries are kept only when they are already mapped, so existing
                ' mappings stay visible.
                If active.Value OrElse Not String.IsNullOrEmpty(universalName) Then
                  results.Add(New DTO.RE.LO.TableEntryMapping With {.ID = Utility.ConvertDatabaseValue(Of Integer)(dr.GetValue(0)), .Name = Utility.ConvertDatabaseValue(Of String)(dr.GetValue(1)), .UniversalFieldName = universalName})
                End If
              End While
            End Using
          End Using
        End Using
      End If
      Return results

    End Function

    Protected Function SetTableEntryMappings(ByVal mappings As List(Of DTO.RE.LO.TableEntryMapping)) As DTO.ServiceCallResponse
      If mappings Is Nothing Then
        Throw New ArgumentNullException("mappings")
      End If
      If Not REContext Is Nothing Then
        Using connection As SqlConnection = REContext.GetDatabaseConnection()
          ' Any exception from SetTableEntryMapping leaves the loop before Commit, so none of the
          ' batch's changes are committed.
          Dim t As SqlTransaction = connection.BeginTransaction()
          For Each mapping In mappings
            SetTableEntryMapping(t, mapping.ID, mapping.UniversalFieldName)
          Next
          t.Commit()
        End Using
      End If
      ' The cache is cleared even when REContext is Nothing and nothing was written.
      Caching.Cache.Remove(Of List(Of DTO.RE.LO.TableEntryMapping))(CachedValuesKey)
      Return New DTO.ServiceCallResponse With {.ReturnCode = 1}
    End Function

    Private Sub SetTableEntryMapping(ByVal transaction As SqlTransaction, ByVal tableEntryId As Integer, ByVal universalFieldName As String)
      If tableEntryId <= 0 Then
        Throw New ArgumentOutOfRangeException("tableEntryId")
      End If
      If universalFieldName Is Nothing Then
        Throw New ArgumentNullException("universalFieldName")
      End If
      Using cmd As SqlCommand = transaction.Connection.CreateCommand()
        cmd.CommandType = CommandType.Text
        cmd.Transaction = transaction
        cmd.CommandText = FixUpSql(MappingExistsSql)
        cmd.Parameters.AddWithValue("@TABLEENTRYID", tableEntryId)
        cmd.Parameters.AddWithValue("@UNIVERSALNAME", universalFieldName)
        ' An identical pair that is already stored is left untouched; the query yields -1 when it
        ' exists and 0 otherwise.
        If Not Utility.ConvertDatabaseValue(Of BBBoolean)(cmd.ExecuteScalar()).Value Then
          cmd.CommandText = FixUpSql(TableEntryValidSql)
          ' Parameters accumulate on the reused command, so the delete and insert below still bind
          ' @TABLEENTRYID and @UNIVERSALNAME.
          cmd.Parameters.AddWithValue("@CODETABLESID", CodeTablesId)
          If Utility.ConvertDatabaseValue(Of BBBoolean)(cmd.ExecuteScalar()).Value Then
            ' Example: with entry 5 mapped to A and entry 7 mapped to B, setting 5 to B deletes
            ' both rows and inserts (5, B), leaving entry 7 unmapped.
            cmd.CommandText = FixUpSql(DeleteExistingMappingSql)
            cmd.ExecuteNonQuery()
            cmd.CommandText = FixUpSql(InsertMappingSql)
            cmd.ExecuteNonQuery()
          Else
            Throw New ExpectedException("Invalid table entry.")
          End If
        End If
      End Using
    End Sub

    ''' <summary>
    ''' The additional filter is inserted as raw SQL: a filter X = 1 turns the placeholder into "
    ''' and (X = 1) ", and an empty filter removes it. Only the select and validity statements
    ''' contain that placeholder.
    ''' </summary>
    Private Function FixUpSql(ByVal sql As String) As String
      sql = sql.Replace("~TableName~", MappingTableName)
      Dim additionalFilter As String = Me.AdditionalFilter
      If String.IsNullOrEmpty(additionalFilter) Then
        sql = sql.Replace("~AdditionalFilter~", String.Empty)
      Else
        sql = sql.Replace("~AdditionalFilter~", " and (" & additionalFilter & ") ")
      End If
      Return sql
    End Function

    Protected Friend MustOverride ReadOnly Property CachedValuesKey() As String
    Protected Friend MustOverride ReadOnly Property CodeTablesId() As Integer
    Protected Friend MustOverride ReadOnly Property MappingTableName() As String
    ''' <summary>
    ''' Empty by default, which adds no condition to the queries.
    ''' </summary>
    Protected Friend Overridable ReadOnly Property AdditionalFilter() As String
      Get
        Return String.Empty
      End Get
    End Property
  End Class
End Namespace
