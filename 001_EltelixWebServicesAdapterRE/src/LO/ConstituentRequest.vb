' Runs database work against the RE database for constituent records. It marks changed records as
' confirmed, and it matches incoming records to RE record IDs by constituent ID or import ID, then
' stores the link. Both operations open a connection through REContext and do nothing when
' REContext is Nothing. Confirmation runs one batch at a time per database, through a shared lock
' table keyed by the DSN; matching does not take that lock. PluginOptions loads its options on
' first read and then caches them.
Imports System.ComponentModel
Imports System.Data
Imports System.Data.SqlClient
Imports System.Diagnostics
Imports System.Xml.Serialization
Imports Eltelix.PIA.RE7
Imports RMW = Eltelix.PIA.RE7.RELibB
Imports Bsi = Eltelix.PIA.RE7.BBInterfaces
Imports SD = Eltelix.PIA.RE7.SuperData7_2
Imports BbApi = Eltelix.PIA.RE7.BBReApi
Imports Eltelix.PIA.RE7.RELibA
Imports Eltelix.WebServices.Adapter.Common
Imports Eltelix.WebServices.Common
Imports Eltelix.WebServices.DTO
Imports Eltelix.WebServices.DTO.RE.LO
Imports DM = Eltelix.PIA.RE7.DefaultsData7
Imports System.Collections.Generic

Namespace LO

	''' <summary>
	''' The request for constituent record operations against the RE application.
	''' </summary>
	Friend Class ConstituentRequest
		Inherits RequestBase


#Region " Constants "

		''' <summary>
		''' Both lookups return at most one ID, and only from rows marked KEY_INDICATOR 'I' with
		''' IS_CONSTITUENT -1. With TOP 1 and no ORDER BY, the server decides which row is returned
		''' when several match.
		''' </summary>
		Private Const GetMatchedRecordsSqlByConstituentId As String =
		 "SELECT top 1 RECORDS.ID" &
		 " FROM DBO.RECORDS (nolock)" &
		 " WHERE RECORDS.CONSTITUENT_ID = @CONSTITUENTID" &
		 " AND RECORDS.KEY_INDICATOR =  'I'" &
		 " AND RECORDS.IS_CONSTITUENT = -1"

		''' <summary>
		''' Uses the same filters as the constituent-ID query, but matches on the import ID instead.
		''' </summary>
		Private Const GetMatchedRecordsSqlByImportId As String =
	 "SELECT top 1 RECORDS.ID" &
	 " FROM DBO.RECORDS (nolock)" &
	 " WHERE RECORDS.IMPORT_ID = @IMPORTID" &
	 " AND RECORDS.KEY_INDICATOR =  'I'" &
	 " AND RECORDS.IS_CONSTITUENT = -1"

#End Region

#Region " Members "

    Private _options As Options

#End Region

#Region " Public Properties "

    ''' <summary>
    ''' The getter returns Nothing while REContext is Nothing. A Nothing result is not cached, so a
    ''' later read still calls GetOptions; once GetOptions returns a value, that value is reused.
    ''' </summary>
    Friend ReadOnly Property PluginOptions As Options
      Get
        If ((_options Is Nothing) AndAlso (Me.REContext IsNot Nothing)) Then
          _options = GetOptions()
        End If

        Return _options
      End Get
    End Property

#End Region

#Region " Construction "

    ''' <summary>
    ''' Performs necessary common initialization.
    ''' </summary>
    ''' <param name="credentials">The user credentials.  This can be passed in as null.</param>
    Public Sub New(credentials As UserCredentials)
			MyBase.New(credentials)
		End Sub

#End Region

#Region " Methods "

		''' <summary>
		''' Shared by every instance. There is one lock object per DSN, so confirmations against the
		''' same database run one at a time while different databases don't block each other.
		''' Entries are added and never removed.
		''' </summary>
		Private Shared locks As New Dictionary(Of String, Object)

		Protected Function GetLock() As Object
			Dim key As String = REContext.GetDsn()
			' The check, the add and the read all run inside the lock, so no thread reads the
			' dictionary while another adds to it, and no two threads add the same key.
			SyncLock (locks)
				If Not locks.ContainsKey(key) Then
					locks.Add(key, New Object())
				End If
				Return locks(key)
			End SyncLock
		End Function

		''' <summary>
		''' Clears the Dirty flag and stamps DateConfirmed for each ID/version pair. A row whose
		''' stored REVersion differs from the version sent is left untouched, so only the exact
		''' version that was reported gets confirmed.
		''' </summary>
		Friend Sub ConfirmChangedRecords(records As List(Of RecordStatus))
			' Logging happens before the empty check, so Nothing or empty input is still recorded.
			SaveDebugTransaction("DEBUG ConfirmChangedRecords - Inbound", records)

			If records Is Nothing OrElse records.Count = 0 Then Exit Sub

			' The per-DSN lock is held across the whole batch, so two confirmations for the same
			' database don't interleave their updates.
			SyncLock GetLock()
				If Me.REContext IsNot Nothing Then
					Using cn As SqlConnection = Me.REContext.GetDatabaseConnection()
						Using cm As SqlCommand = cn.CreateCommand()
							cm.CommandType = CommandType.Text
							cm.CommandText = "update dbo.LuminateRecord set Dirty = 0, DateConfirmed = @DATECONFIRMED where RecordID = @RECORDID and REVersion = @REVERSION"
							' Now is read once, so every record in the batch gets the same local
							' timestamp.
							cm.Parameters.AddWithValue("@DATECONFIRMED", DateTime.Now)
							' The zero values only create the parameters. The loop overwrites them
							' for each record and reuses the one command.
							cm.Parameters.AddWithValue("@RECORDID", 0)
							cm.Parameters.AddWithValue("@REVERSION", 0)
							For Each rec As RecordStatus In records
								cm.Parameters.Item("@RECORDID").Value = rec.ID
								cm.Parameters.Item("@REVERSION").Value = rec.Version
								cm.ExecuteNonQuery()
							Next
						End Using
					End Using
				End If
			End SyncLock
		End Sub

		''' <summary>
		''' Returns one result per input, in input order, each carrying the input's LuminateId;
		''' inputs with no match still appear in the results. Nothing input or a missing REContext
		''' gives an empty list.
		''' </summary>
		Friend Function GetMatchedRecords(records As List(Of MatchedRecordInformation)) As List(Of MatchedRecordInformation)
			SaveDebugTransaction("DEBUG GetMatchedRecords - Inbound", records)

			Dim retVal As New List(Of MatchedRecordInformation)

			If records IsNot Nothing AndAlso Me.REContext IsNot Nothing Then
				Using cn As SqlConnection = Me.REContext.GetDatabaseConnection()
					' All three commands share one connection. Each is prepared once and then
					' reused for every record.
					Using selectLuminateIDByConstituentIdCommand As SqlCommand = cn.CreateCommand(), selectLuminateIDByImportIdCommand As SqlCommand = cn.CreateCommand(), setLuminateIdCommand As SqlCommand = cn.CreateCommand()
						selectLuminateIDByConstituentIdCommand.CommandType = CommandType.Text
						selectLuminateIDByConstituentIdCommand.CommandText = ConstituentRequest.GetMatchedRecordsSqlByConstituentId
						' Prepare needs an explicit size for variable-length parameters, which is
						' why these parameters declare their lengths.
						selectLuminateIDByConstituentIdCommand.Parameters.Add("@CONSTITUENTID", SqlDbType.VarChar, 20)
						selectLuminateIDByConstituentIdCommand.Prepare()

						selectLuminateIDByImportIdCommand.CommandType = CommandType.Text
						selectLuminateIDByImportIdCommand.CommandText = ConstituentRequest.GetMatchedRecordsSqlByImportId
						selectLuminateIDByImportIdCommand.Parameters.Add("@IMPORTID", SqlDbType.VarChar, 20)
						selectLuminateIDByImportIdCommand.Prepare()

						setLuminateIdCommand.CommandType = CommandType.StoredProcedure
						setLuminateIdCommand.CommandText = "dbo.USP_LUMINATE_SETLUMINATEID"
						setLuminateIdCommand.Parameters.Add("@RECORDID", SqlDbType.Int)
						setLuminateIdCommand.Parameters.Add("@LUMINATEID", SqlDbType.NVarChar, 10)
						setLuminateIdCommand.Prepare()

						For Each record In records
							Dim matchedRecord As New MatchedRecordInformation With {.LuminateId = record.LuminateId}
							' An ID that is Nothing or empty skips its lookup.
							Dim checkByConstituentId As Boolean = Not String.IsNullOrEmpty(record.ConstituentId)
							Dim checkByImportId As Boolean = Not String.IsNullOrEmpty(record.ImportId)

							' Check constituent id first, as it is most unique
							' Import id may not be unique (depending on the system setup)
							If checkByConstituentId Then
								selectLuminateIDByConstituentIdCommand.Parameters.Item(0).Value = record.ConstituentId
								Using r As SqlDataReader = selectLuminateIDByConstituentIdCommand.ExecuteReader()
									If r.Read() Then
										matchedRecord.SystemId = ConvertDatabaseValue(Of Integer?)(r.GetValue(0)).Value
									End If
								End Using
							End If

							' The import-ID lookup runs only when the constituent-ID lookup found
							' nothing. For example, if the constituent ID matches record 57, the
							' import ID is ignored; if the constituent ID is empty and the import
							' ID is set, only the import lookup runs.
							If checkByImportId AndAlso matchedRecord.SystemId = 0 Then
								selectLuminateIDByImportIdCommand.Parameters.Item(0).Value = record.ImportId
								Using r As SqlDataReader = selectLuminateIDByImportIdCommand.ExecuteReader()
									If r.Read() Then
										matchedRecord.SystemId = ConvertDatabaseValue(Of Integer?)(r.GetValue(0)).Value
									End If
								End Using
							End If

							' The link is written only when both IDs are positive. A record with
							' no match, or with no LuminateId, changes nothing in the database.
							If matchedRecord.SystemId > 0 AndAlso matchedRecord.LuminateId > 0 Then
								setLuminateIdCommand.Parameters.Item(0).Value = matchedRecord.SystemId
								setLuminateIdCommand.Parameters.Item(1).Value = matchedRecord.LuminateId
								setLuminateIdCommand.ExecuteNonQuery()
							End If

							retVal.Add(matchedRecord)
						Next
					End Using
				End Using
			End If

			SaveDebugTransaction("DEBUG GetMatchedRecords - Outbound", retVal)

			Return retVal
		End Function

#End Region

	End Class

End Namespace
