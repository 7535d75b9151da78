' Integer constants naming the fields of a batch header record, numbered 1 through 65 and declared
' as an embedded COM interop enum. Only the integer value crosses COM, so renaming a member
' changes nothing at the interop boundary, but renumbering one changes which field it selects.
Imports Eltelix.WebServices.Adapter.RE
Imports System.Runtime.InteropServices

Namespace Global.Eltelix.PIA.RE7.BatchData
	''' <summary>
	''' The Guid, together with the TypeIdentifier scope and name, is what lets the runtime treat
	''' this embedded enum as equivalent to the same type in other assemblies. Changing either of
	''' them breaks that match.
	''' </summary>
	<Guid("1CED861C-4D14-11D4-80B5-00B0D0119B1C")>
	<TypeIdentifier("a3464cdb-c74e-11d2-9017-00c04f6489af", "Eltelix.PIA.RE7.BatchData.EBATCHHEADERFields")>
	Public Enum EBATCHHEADERFields As Integer
		''' <summary>
		''' Numbering begins at 1, so 0, the default of an uninitialized variable of this type,
		''' names no field.
		''' </summary>
		BATCHHEADER_fld_BATCHID = 1
		BATCHHEADER_fld_BATCHNUMBER = 2
		BATCHHEADER_fld_CREATEDBY = 3
		BATCHHEADER_fld_DATEADDED = 4
		BatchHeader_fld_Deleted = 5
		BATCHHEADER_fld_DESCRIPTION = 6
		BATCHHEADER_fld_INCLUDEFORDEPOSIT = 7
		BATCHHEADER_fld_LASTCHANGED = 8
		BATCHHEADER_fld_LASTPOSTED = 9
		BATCHHEADER_fld_PROJECTEDAMOUNT = 10
		BATCHHEADER_fld_RECURRING = 11
		BATCHHEADER_fld_TIMESPOSTED = 12
		BatchHeader_fld_USEDFORRECURRING = 13
		BatchHeader_fld_OrgBanksId = 14
		BATCHHEADER_fld_BANKNAME = 15
		BATCHHEADER_fld_IMPORTDATE = 16
		BatchHeader_fld_BRAdjustmentId = 17
		BatchHeader_fld_BankRecImported = 18
		BatchHeader_fld_PostedAmount = 19
		BatchHeader_fld_OriginalDescription = 20
		BATCHHEADER_fld_ProjectedNumRecs = 21
		BatchHeader_fld_PostedNumRecs = 22
		BATCHHEADER_fld_PublicFlag = 23
		BATCHHEADER_fld_BatchFocus = 24
		BATCHHEADER_fld_ActualNumRecs = 25
		BATCHHEADER_fld_ActualAmount = 26
		BATCHHEADER_fld_MGActualNumRecs = 27
		BATCHHEADER_fld_MGActualAmount = 28
		BatchHeader_fld_LastChangedByID = 29
		BatchHeader_fld_Installment_Frequency = 30
		BatchHeader_fld_DateBasedOnOption = 31
		BatchHeader_fld_DateBasedOnOption2 = 32
		BatchHeader_fld_DateBasedOn = 33
		BatchHeader_fld_Number_of_Installments = 34
		BatchHeader_fld_Schedule_MonthlyType = 35
		BatchHeader_fld_Schedule_MonthlyOrdinal = 36
		BatchHeader_fld_Schedule_MonthlyDayOfWeek = 37
		BatchHeader_fld_Schedule_Month = 38
		BatchHeader_fld_Schedule_SMDayType1 = 39
		BatchHeader_fld_Schedule_SMDayType2 = 40
		BatchHeader_fld_Schedule_DayOfMonth = 41
		BatchHeader_fld_Schedule_DayOfMonth2 = 42
		BatchHeader_fld_Schedule_Spacing = 43
		BatchHeader_fld_Schedule_WeeklyDayOfWeek = 44
		BatchHeader_fld_CreatedByText = 45
		BatchHeader_fld_RecurringParentID = 46
		BatchHeader_fld_NameFormat = 47
		BatchHeader_fld_Tribute = 48
		BatchHeader_fld_TributeType = 49
		BatchHeader_fld_Acknowledge = 50
		BatchHeader_fld_TransmissionFileCreated = 51
		BatchHeader_fld_TransactionsDueOn = 52
		BatchHeader_fld_FinancialProcessingDate = 53
		BatchHeader_fld_SponsoringBank = 54
		BatchHeader_fld_TributeName = 55
		BatchHeader_fld_TributeRecordsID = 56
		BATCHHEADER_fld_BatchType = 57
		BatchHeader_fld_EventID = 58
		BatchHeader_fld_SortOrder = 59
		BatchHeader_fld_SortField = 60
		BatchHeader_fld_RequestFileName = 61
		BatchHeader_fld_RequestFileProcessId = 62
		BatchHeader_fld_BBPS_TransactionBatchID = 63
		BatchHeader_fld_CategoriesID = 64
		''' <summary>
		''' The highest value is 65, and every number from 1 to 65 is used exactly once, so there is
		''' no gap for a new member to fill.
		''' </summary>
		BatchHeader_fld_BBPS_DD_TransactionBatchID = 65
	End Enum
End Namespace
