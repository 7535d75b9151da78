' Wraps the COM batch header and batch-temp objects for one gift batch. A caller either loads an
' existing batch by ID or creates a new one with a fixed set of gift columns, then adds gifts.
' Gifts go through a batch-temp object that is created lazily against the current header. Load and
' CreateDefaultGiftBatch first release whatever COM objects an earlier batch left, so an instance
' works on one batch at a time. BatchIsOpen is a separate database check that never touches the
' COM objects.
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices
Imports Eltelix.PIA.RE7.BatchData
Imports Eltelix.PIA.RE7.BBREAPI

Friend NotInheritable Class BatchObjects
	Implements IDisposable

	Private _context As REContext
	Private _batchId As Integer
	Private _batchHeader As CBatchHeader
	Private _batchTemp As CBatchTemp

	Public Sub New(context As REContext)
		_context = context
	End Sub


	''<summary>
	''Loads an open Batch
	''</summary>
	Public Sub Load(id As Integer)
		' Releasing first closes any batch-temp bound to the previous header before that header is
		' replaced.
		CloseREObjects()
		_batchId = id

		'load the batch
		_batchHeader = New CBatchHeader()
		_batchHeader.Init(_context.SessionContext)
		_batchHeader.Load(_batchId)
	End Sub

	Public Function CreateDefaultGiftBatch() As Integer
		CloseREObjects()

		'create the batch
		_batchHeader = New CBatchHeader()
		_batchHeader.Init(_context.SessionContext)

		'add fields to the header that are needed for posting
		SetupBatchField(_batchHeader.BatchFields.Add(), EGiftFields.GIFT_fld_TRX_AMOUNT)
		SetupBatchField(_batchHeader.BatchFields.Add(), EGiftFields.GIFT_fld_DATE_REC)
		SetupBatchField(_batchHeader.BatchFields.Add(), EGiftFields.GIFT_fld_GIFT_DESC)
		SetupBatchField(_batchHeader.BatchFields.Add(), EGiftFields.GIFT_fld_FUND_ID)
		SetupBatchField(_batchHeader.BatchFields.Add(), EGiftFields.GIFT_fld_CAMPAIGN_ID)
		SetupBatchField(_batchHeader.BatchFields.Add(), EGiftFields.GIFT_fld_APPEAL_ID)
		SetupBatchField(_batchHeader.BatchFields.Add(), EGiftFields.GIFT_fld_PACKAGE_ID)
		_batchHeader.Save()
		' The batch ID exists only after Save, so it is read back from the saved header record.
		_batchId = Convert.ToInt32(_batchHeader(EBATCHHEADERFields.BATCHHEADER_fld_BATCHID))

		Return _batchId

	End Function

	Public Function BatchIsOpen(id As Integer) As Boolean
		Using dbConnection = _context.GetDatabaseConnection()
			Using cmd As SqlCommand = dbConnection.CreateCommand()
				cmd.CommandType = CommandType.Text
				cmd.CommandText = BatchIsOpenSql
				cmd.Parameters.AddWithValue("@BATCHID", id)

				Using reader = cmd.ExecuteReader()
					' True when a row comes back: the batch exists, has never been posted (a null
					' count counts as zero), is not used for recurring gifts and is not deleted.
					Return reader.Read()
				End Using
			End Using
		End Using
	End Function


	Private Sub SetupBatchField(batchField As CBatchField, giftField As EGiftFields)
		batchField(EBatchFieldFields.BatchField_fld_MetaObjectId) = bbMetaObjects.COM_GIFTS ' metaobj
		batchField(EBatchFieldFields.BatchField_fld_FieldNumber) = giftField
	End Sub

	Public Sub AddGiftToBatch(gift As CGift)
		' The batch-temp is made on the first gift and then reused with the header current at that
		' time, so Load or CreateDefaultGiftBatch must run first.
		If _batchTemp Is Nothing Then
			_batchTemp = New CBatchTemp()
			_batchTemp.Init(_context.SessionContext, _batchHeader)
		End If

		'Would be nice if one version of SaveToDB accepted a BBERecord interface
		_batchTemp.SaveGiftToDB(gift)
	End Sub

	''' <summary>
	''' The temp is closed before the header because it was initialised with that header. Both
	''' fields are set to Nothing, so a second call does nothing.
	''' </summary>
	Private Sub CloseREObjects()
		If _batchTemp IsNot Nothing Then
			_batchTemp.CloseDown()
			ReleaseComObject(_batchTemp)
			_batchTemp = Nothing
		End If

		If _batchHeader IsNot Nothing Then
			_batchHeader.CloseDown()
			ReleaseComObject(_batchHeader)
			_batchHeader = Nothing
		End If
	End Sub

	Private Sub ReleaseComObject(obj As Object)
		If obj IsNot Nothing AndAlso Marshal.IsComObject(obj) Then
			Marshal.ReleaseComObject(obj)
		End If
	End Sub


	Protected Sub Dispose(disposing As Boolean)
		' Repeated Dispose calls release the COM objects only once.
		If Not _disposedValue Then
			CloseREObjects()
		End If

		_disposedValue = True
	End Sub


	''BatchObjects are IDisposable because they should always be used in a using block
	''They are also allocating expensive COM objects
	Public Sub Dispose() Implements IDisposable.Dispose
		Dispose(True)
		GC.SuppressFinalize(Me)
	End Sub

	Private Const BatchIsOpenSql As String = "select BATCHHEADER.BATCHID from dbo.BATCHHEADER where (BATCHID = @BATCHID) and (coalesce(BATCHHEADER.TIMESPOSTED, 0) = 0) and (BATCHHEADER.USEDFORRECURRING = 0) and (DELETED = 0)"
	Private _disposedValue As Boolean
End Class
