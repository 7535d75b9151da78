/*
 * Declares integer constant sets, each tagged with a fixed GUID, plus two imported COM classes
 * whose methods have no managed bodies. An enum is an integer at run time, so the number, not the
 * name, is what any consumer of these types reads or stores. Several enums give one value more
 * than one name: equality tests between such aliases succeed, while name lookups return just one
 * of them. Most enums start at 1, so their default value of 0 matches no member. The two classes
 * are created with new, which asks COM for the class registered under the class's GUID, and each
 * method call is forwarded to that object.
 */
using System.Runtime.CompilerServices;

namespace Eltelix.PIA.RE7.REQUEX
{
/// <summary>
/// Values are sparse codes, not bits: FF_ADDRL3 is 3, which equals FF_ADDRL1 | FF_ADDRL2, so OR-ing
/// two members yields another member rather than a combination. Casting an unlisted int such as 20
/// gives an unnamed value, for which Enum.IsDefined returns false. The numbers fall into bands (1
/// to 32, 700 to 722, 900 to 1600, 1700 to 1703), and a new member given a number already in use
/// would become an alias of the existing name.
/// </summary>
[System.Runtime.InteropServices.Guid("5858DB11-4B9B-11D4-80B5-00B0D0119B1C")]
public enum EFORMATFLAGS
{
	FF_ADDRL1 = 1,
	FF_ADDRL2 = 2,
	FF_ADDRL3 = 3,
	FF_ADDRL4 = 4,
	FF_ADDRL5 = 5,
	FF_PARAMATERONLY = 10,
	FF_YESNOFIELD = 16,
	FF_INDEXEDUPPER = 17,
	FF_GENERICFUNCTION = 18,
	FF_TIMESTAMPFIELD = 19,
	FF_BLANKFIELD = 21,
	FF_YESNOIFVALUE = 22,
	FF_FORCENUMERICSORT = 26,
	FF_SPECIFICTABLETYPE = 27,
	FF_YESNOIFNULL = 31,
	FF_YESNOFUNCTION = 32,
	FF_CAMPAIGNATTRIBUTE = 700,
	FF_APPEALATTRIBUTES = 701,
	FF_FUNDATTRIBUTES = 702,
	FF_PACKAGEATTRIBUTES = 703,
	FF_CONSTITUENTATTRIBUTES = 704,
	FF_EXDB_CONS = 705,
	FF_EXDB_GIFT = 706,
	FF_GIFTATTRIBUTES = 707,
	FF_ZEROFIELD = 708,
	FF_YESNOIFNULL_ANTI = 709,
	FF_EVENTATTRIBUTE = 710,
	FF_PARTICIPANTATTRIBUTE = 711,
	FF_MEMBERATTRIBUTE = 712,
	FF_ACTIONATTRIBUTE = 713,
	FF_CONSTITADDRESSATTRIBUTE = 714,
	FF_PROPOSALATTRIBUTE = 715,
	FF_FINANCIALATTRIBUTE = 716,
	FF_EDUCATIONATTRIBUTE = 717,
	FF_IND_RELATIONATTRIBUTE = 718,
	FF_ORG_RELATIONATTRIBUTE = 719,
	FF_JOB_VOLINCLUDEATTRIBUTES = 720,
	FF_JOB_VOLEXCLUDEATTRIBUTES = 721,
	FF_JOBATTRIBUTES = 722,
	FF_KEYINDICATOR = 900,
	FF_RATINGCATEGORY = 1000,
	FF_CLASSOF = 1100,
	FF_CLASSOFFAST = 1200,
	FF_CLASSOFLEGACY = 1300,
	FF_SOLICITORSONLY = 1400,
	FF_AGENCIESONLY = 1500,
	FF_NOIFNULL = 1600,
	FF_CCNUMBER = 1700,
	FF_SSN = 1701,
	FF_BANKACCOUNTNUMBER = 1702,
	FF_POLICYNUMBER = 1703,
}

/// <summary>
/// Six contiguous codes, 1 to 6; the mixed casing of the names has no effect on the values.
/// default(EFieldTypeConst) is 0, which matches none of them, so an unassigned field of this type
/// holds an unnamed value.
/// </summary>
[System.Runtime.InteropServices.Guid("5858DB0E-4B9B-11D4-80B5-00B0D0119B1C")]
public enum EFieldTypeConst
{
	TEXTTYPE = 1,
	NUMERICTYPE = 2,
	DateType = 3,
	CURRENCYTYPE = 4,
	BOOLTYPE = 5,
	tabletype = 6,
}

/// <summary>
/// Codes jump from 1 to 5, leaving 2 to 4 unnamed; from 5 they run without gaps to 25. These are
/// plain values, not combinable bits.
/// </summary>
[System.Runtime.InteropServices.Guid("5858DB10-4B9B-11D4-80B5-00B0D0119B1C")]
public enum ELOOKUPFLAGS
{
	LF_USERS = 1,
	LF_ALLCODESLONG = 5,
	LF_ALLCODESSHORT = 6,
	LF_CODETABLES = 7,
	LF_CAMPAIGNDESC = 8,
	LF_CAMPAIGNID = 9,
	LF_FUNDDESC = 10,
	LF_FUNDID = 11,
	LF_APPEALDESC = 12,
	LF_APPEALID = 13,
	LF_GIFTTYPE = 14,
	LF_KEYINDICATOR = 15,
	LF_TABLEENTIESLONG = 16,
	LF_TABLEENTIESSHORT = 17,
	LF_CONSTIT = 18,
	LF_EVENTID = 19,
	LF_EVENTNAME = 20,
	LF_JOBASSIGNMENT = 21,
	LF_PROPOSAL = 22,
	LF_GROUP = 23,
	LF_CONSTIT_IND = 24,
	LF_CONSTIT_ORG = 25,
}

/// <summary>
/// Four distinct codes, 1 to 4; zero is unnamed, so a default-initialized value equals no operator.
/// </summary>
[System.Runtime.InteropServices.Guid("5858DB15-4B9B-11D4-80B5-00B0D0119B1C")]
public enum EMergeOperator
{
	MERGEOP_AND = 1,
	MERGEOP_OR = 2,
	MERGEOP_XOR = 3,
	MERGEOP_SUB = 4,
}

/// <summary>
/// The only enum here whose values are single bits (1, 2, 4, 8, 0x10), so members can be OR-ed:
/// MISC_FORCE_MULTITIER | MISC_CONSTITUENTNAME is 10, and HasFlag tests each part. The type lacks
/// the Flags attribute, so ToString on that combination prints "10" rather than the two names. The
/// next free single bit is 0x20; any other number would overlap an existing flag.
/// </summary>
[System.Runtime.InteropServices.Guid("5858DB16-4B9B-11D4-80B5-00B0D0119B1C")]
public enum EMiscFlags
{
	MISC_USECHECDESC_FROM_QUERYFIELD = 1,
	MISC_FORCE_MULTITIER = 2,
	MISC_CANNOTASK = 4,
	MISC_CONSTITUENTNAME = 8,
	MISC_MODE = 0x10,
}

/// <summary>
/// Three codes, 1 to 3; a default value of 0 matches none of them.
/// </summary>
[System.Runtime.InteropServices.Guid("5858DB13-4B9B-11D4-80B5-00B0D0119B1C")]
public enum EOutputLimitStyle
{
	OUTPUTLIMIT_RANDOM = 1,
	OUTPUTLIMIT_LIMITTOPNUM = 2,
	OUTPUTLIMIT_LIMITTOPERCENT = 3,
}

/// <summary>
/// The a and d spellings of each prefix hold adjacent values, odd then even, so the two prefixes
/// cover 1 to 4.
/// </summary>
[System.Runtime.InteropServices.Guid("5858DB12-4B9B-11D4-80B5-00B0D0119B1C")]
public enum EPARAM_SORTTYPE
{
	SRT_DATEa = 1,
	SRT_DATEd = 2,
	SRT_SEQa = 3,
	SRT_SEQd = 4,
}

/// <summary>
/// Two codes, 1 and 2; zero is unnamed.
/// </summary>
[System.Runtime.InteropServices.Guid("03D407DB-A764-4598-9722-0F4D9718D005")]
public enum EQAccountStatus
{
	bbSQL_QAccountActive = 1,
	bbSQL_QAccountFrozen = 2,
}

/// <summary>
/// Three codes, 1 to 3, with no member at 0.
/// </summary>
[System.Runtime.InteropServices.Guid("7503D67A-8717-4844-A801-56E50692225B")]
public enum EQAccountType
{
	bbSQL_QAccountTypeFamily = 1,
	bbSQL_QAccountTypeOrganization = 2,
	bbSQL_QAccountTypeTeam = 3,
}

/// <summary>
/// Unlike most enums here, numbering starts at 0, so default(EQClassYesNo) and any unassigned field
/// equal bbSQL_QClassNo.
/// </summary>
[System.Runtime.InteropServices.Guid("5817FD90-27F9-4845-A124-1BC175E74684")]
public enum EQClassYesNo
{
	bbSQL_QClassNo = 0,
	bbSQL_QClassYes = 1,
}

/// <summary>
/// Three codes, 1 to 3; a default value of 0 is none of them.
/// </summary>
[System.Runtime.InteropServices.Guid("B02FAAF9-1E85-4260-B56D-65959421E8E8")]
public enum EQCourseLeagueStatus
{
	bbSQL_QCourseLeagueActive = 1,
	bbSQL_QCourseLeagueCompleted = 2,
	bbSQL_QCourseLeagueCancelled = 3,
}

/// <summary>
/// All values are negative, running down from -700 to -715 in steps of one, so none of them
/// collides with any positive value declared in this file.
/// </summary>
[System.Runtime.InteropServices.Guid("5858DB0F-4B9B-11D4-80B5-00B0D0119B1C")]
public enum EQFlags
{
	QF_QUSEDAS = -700,
	QF_QFORMAT = -701,
	QF_QTYPE = -702,
	QF_CLASSPERSONSTATUS = -703,
	QF_CLASSACCOUNTTYPE = -704,
	QF_CLASSACCOUNTSTATUS = -705,
	QF_CLASSMEMBERSTATUS = -706,
	QF_CLASSCOURSELEAGUESTATUS = -707,
	QF_CLASSREGSTATUS = -708,
	QF_CLASSREGMETHOD = -709,
	QF_CLASSRENTALSTATUS = -710,
	QF_CLASSRENTALMETHOD = -711,
	QF_CLASSYESNO = -712,
	QF_CPSTATICTABLE = -713,
	QF_MINUTES = -714,
	QF_HOUR = -715,
}

/// <summary>
/// The three bbSQL names hold 1 to 3; the later names alias 1 and 2, so eQFSearch ==
/// bbSQL_QFORMATDYNAMIC is true. For the value 1, ToString and Enum.GetName return just one of the
/// three names sharing it, so tests on these values work reliably only by value. A switch cannot
/// list two aliases as separate case labels, because that repeats a constant and fails to compile.
/// </summary>
[System.Runtime.InteropServices.Guid("5858DB0C-4B9B-11D4-80B5-00B0D0119B1C")]
public enum EQFormats
{
	bbSQL_QFORMATDYNAMIC = 1,
	bbSQL_QFORMATSTATIC = 2,
	bbSQL_QFORMATOPEN = 3,
	// Caller spellings: 1 is a query, 2 a set (static list).
	eQFSearch = 1,
	EQFmtStdResultSet = 1,
	eQFSelect = 2,
}

/// <summary>
/// Three codes, 1 to 3.
/// </summary>
[System.Runtime.InteropServices.Guid("AAE1A69D-850B-4679-9BCA-ACC4054670AF")]
public enum EQMemberStatus
{
	bbSQL_QMemberActive = 1,
	bbSQL_QMemberWithdrawn = 2,
	bbSQL_QMemberExpired = 3,
}

/// <summary>
/// Four codes, 1 to 4; zero is unnamed.
/// </summary>
[System.Runtime.InteropServices.Guid("32A68502-A0C9-433A-B92F-3B90438D00AD")]
public enum EQPersonStatus
{
	bbSQL_QPersonActive = 1,
	bbSQL_QPersonDeceased = 2,
	bbSQL_QPersonFrozen = 3,
	bbSQL_QPersonInActive = 4,
}

/// <summary>
/// Starts at 0, so default(EQRegMethod) is bbSQL_QRegMethodOverTheCounter; the five members run 0
/// to 4 without gaps.
/// </summary>
[System.Runtime.InteropServices.Guid("D05B7830-A22D-4D6D-B520-32273FC5961E")]
public enum EQRegMethod
{
	bbSQL_QRegMethodOverTheCounter = 0,
	bbSQL_QRegMethodRandomization = 1,
	bbSQL_QRegMethodPhone = 2,
	bbSQL_QRegMethodInternet = 3,
	bbSQL_QRegMethodRollover = 4,
}

/// <summary>
/// Four codes, 1 to 4; zero is unnamed.
/// </summary>
[System.Runtime.InteropServices.Guid("F45E37F0-380E-408B-ADED-1F28300C4447")]
public enum EQRegStatus
{
	bbSQL_QRegActive = 1,
	bbSQL_QRegWithdrawn = 2,
	bbSQL_QRegCompleted = 3,
	bbSQL_QRegCancelled = 4,
}

/// <summary>
/// Three codes, 1 to 3.
/// </summary>
[System.Runtime.InteropServices.Guid("2B2B0CF0-1FBF-46B0-8792-671DB6A275CD")]
public enum EQRental
{
	bbSQL_QRentalTentative = 1,
	bbSQL_QRentalFirm = 2,
	bbSQL_QRentalCompleted = 3,
}

/// <summary>
/// Like EQRegMethod it starts at 0, so a default value here equals
/// bbSQL_QRentalMethodOverTheCounter.
/// </summary>
[System.Runtime.InteropServices.Guid("AFA9CB0B-31FC-46B4-A3CE-DB6C65638845")]
public enum EQRentalMethod
{
	bbSQL_QRentalMethodOverTheCounter = 0,
	bbSQL_QRentalMethodInternet = 1,
}

/// <summary>
/// Forty contiguous codes, 1 to 40, one per member. The _TEXT members take 24 to 31 as a block
/// after the fields whose names they echo, rather than sitting beside them. Every value is
/// explicit, so a new member needs 41 or later; reusing a number would alias an existing field.
/// </summary>
[System.Runtime.InteropServices.Guid("5858DB3B-4B9B-11D4-80B5-00B0D0119B1C")]
public enum EQUERIES2Fields
{
	QUERIES2_fld_QUERIESID = 1,
	QUERIES2_fld_NAME = 2,
	QUERIES2_fld_DESCRIPTION = 3,
	QUERIES2_fld_QFORMAT = 4,
	QUERIES2_fld_DATEADDED = 5,
	QUERIES2_fld_DATELASTRUN = 6,
	QUERIES2_fld_NUMRECORDS = 7,
	QUERIES2_fld_CREATEDBYQUERY = 8,
	QUERIES2_fld_ADDEDBYID = 9,
	QUERIES2_fld_TYPE = 10,
	QUERIES2_fld_DATECHANGED = 11,
	QUERIES2_fld_LASTCHANGEDBYID = 12,
	QUERIES2_fld_PUBLICACCESS = 13,
	QUERIES2_fld_MOSTUSEDAS = 14,
	QUERIES2_fld_SUPPRESSDUPS = 15,
	QUERIES2_fld_OTHERSEXECUTE = 16,
	QUERIES2_fld_OTHERSMODIFY = 17,
	QUERIES2_fld_SELECTFROMQID = 18,
	QUERIES2_fld_OUTPUTLIMITS = 19,
	QUERIES2_fld_OUTPUTLIMITSNUM = 20,
	QUERIES2_fld_OUTPUTLIMITSTYPE = 21,
	QUERIES2_fld_ELAPSEDMS = 22,
	QUERIES2_fld_CREATEDFROM = 23,
	QUERIES2_fld_ELAPSEDMS_TEXT = 24,
	QUERIES2_fld_MOSTUSEDAS_TEXT = 25,
	QUERIES2_fld_OUTPUTLIMITSTYPE_TEXT = 26,
	QUERIES2_fld_LASTCHANGEDBY_TEXT = 27,
	QUERIES2_fld_NUMRECORDS_TEXT = 28,
	QUERIES2_fld_QFORMAT_TEXT = 29,
	QUERIES2_fld_ADDEDBY_TEXT = 30,
	QUERIES2_fld_TYPE_TEXT = 31,
	QUERIES2_fld_HIDDEN = 32,
	QUERIES2_fld_HASAGGREGATES = 33,
	QUERIES2_fld_VBAMACRO = 34,
	QUERIES2_fld_CheckDeceased = 35,
	QUERIES2_fld_CheckInactive = 36,
	QUERIES2_fld_CheckNoValidAddress = 37,
	QUERIES2_fld_SearchScreenQuery = 38,
	QUERIES2_fld_QueryCategoriesID = 39,
	QUERIES2_fld_IsList = 40,
}

/// <summary>
/// Starts at 0 with bbSQL_QUSEDASBOTH, so a default-initialized EQUsedAs equals that member.
/// </summary>
[System.Runtime.InteropServices.Guid("5858DB0D-4B9B-11D4-80B5-00B0D0119B1C")]
public enum EQUsedAs
{
	bbSQL_QUSEDASBOTH = 0,
	bbSQL_QUSEDASQUERY = 1,
	bbSQL_QUSEDASEXPORT = 2,
}

/// <summary>
/// Only three distinct values exist, 0, 1 and 2, under some forty names. A test against
/// sqlOpenParen is therefore also true for sqlCloseParen, EQ and every other zero name, and
/// ToString returns one name per value, not necessarily the one that was assigned. A switch cannot
/// use two same-valued names as separate case labels. OR is declared before AND, but declaration
/// order does not change either value.
/// </summary>
[System.Runtime.InteropServices.Guid("5858DB17-4B9B-11D4-80B5-00B0D0119B1C")]
public enum ESQLCompare
{
	bbSQL_CMP_OR = 2,
	bbSQL_CMP_AND = 1,
	// The spellings the callers use: AND and OR as above (001 RP joins with sqlCompareNot and groups with sqlCompareSQL);
	// the others name no connector (0), which joins with AND.
	ESQLCompare_AND = 1,
	SQL_COMPARE_AND = 1,
	bbSC_And = 1,
	escAND = 1,
	sqlCompareNot = 1,
	SQL_COMPARE_OR = 2,
	bbCmpGroupOr = 2,
	bbSC_Or = 2,
	bbSqlCompOr = 2,
	escOR = 2,
	sqlCompareSQL = 2,
	/// <summary>
	/// Enum fields default to 0, so an ESQLCompare that is never set compares equal to each name
	/// from here to the end of the list.
	/// </summary>
	EQ = 0,
	SQL_COMPARE_DATE = 0,
	SQL_COMPARE_NONE = 0,
	SQL_COMPARE_VALUE = 0,
	SQL_NONE = 0,
	bbCmpCaseSensitive = 0,
	bbCmpNormal = 0,
	bbSC_NA = 0,
	bbSQLEndParen = 0,
	bbSQL_COMPARISON_EXPLICIT = 0,
	bbSQL_COMPARISON_INJECT_PARENTHESIS_BEGIN = 0,
	bbSqlCompValue = 0,
	bbsqlcExactMatch = 0,
	bbsqlcFilledNoCase = 0,
	cWithQuotes = 0,
	ceSQLCompareEqual = 0,
	eCompareBeginsWith = 0,
	eCompareDatabaseField = 0,
	eCompareEqualTo = 0,
	eCompareUserValue = 0,
	eSQLNoCommand = 0,
	escNONE = 0,
	esqlCompareNone = 0,
	kSCFields = 0,
	kSCValues = 0,
	sqlCharAsIs = 0,
	sqlCloseParen = 0,
	sqlCompareNone = 0,
	sqlNoParens = 0,
	sqlOpenParen = 0,
}

/// <summary>
/// Only 1 and 2 are named; a default ESQLSort of 0 equals neither member.
/// </summary>
[System.Runtime.InteropServices.Guid("5858DB18-4B9B-11D4-80B5-00B0D0119B1C")]
public enum ESQLSort
{
	bbSQL_SORT_ASC = 1,
	bbSQL_SORT_DESC = 2,
}

/// <summary>
/// Ten contiguous codes, 1 to 10.
/// </summary>
[System.Runtime.InteropServices.Guid("5858DB20-4B9B-11D4-80B5-00B0D0119B1C")]
public enum EStandardQueryMsg
{
	sqmALLREADYOPENEDMSG = 1,
	sqmUSERCANTMODIFY = 2,
	sqmNOSAVEMSG = 3,
	sqmNEWSAVEMSG = 4,
	sqmSEC_NOACCESS_QUERY = 5,
	sqmSEC_NOACCESS_QUERY_MODULE = 6,
	sqmSEC_NOACCESS_FIELD = 7,
	sqmQUERY_RESULT_OF_MERGE = 8,
	sqmQUERY_WILL_SELECT_ALL_RECORDS = 9,
	sqmNO_PERMISSION_TO_RUN = 10,
}

/// <summary>
/// Six styles, 1 to 6; zero is unnamed.
/// </summary>
[System.Runtime.InteropServices.Guid("5858DB19-4B9B-11D4-80B5-00B0D0119B1C")]
public enum EYesNoFormat
{
	YESNO_TRUEFALSE = 1,
	YESNO_TRUEBLANK = 2,
	YESNO_TF = 3,
	YESNO_YESNO = 4,
	YESNO_YESBLANK = 5,
	YESNO_YN = 6,
}

/// <summary>
/// Twelve contiguous codes from 1.
/// </summary>
[System.Runtime.InteropServices.Guid("A778EC63-0EB9-4A17-A9B4-13C082DEB14A")]
public enum EnvelopeSearchFields
{
	EnvelopeSearch_EnvelopeID = 1,
	EnvelopeSearch_BatchNumber = 2,
	EnvelopeSearch_Date = 3,
	EnvelopeSearch_Campaign = 4,
	EnvelopeSearch_DateAdded = 5,
	EnvelopeSearch_AddedBy = 6,
	EnvelopeSearch_OnlyOpen = 7,
	EnvelopeSearch_UseExactMatch = 8,
	EnvelopeSearch_SearchKeyName = 9,
	EnvelopeSearch_SearchConsitID = 10,
	EnvelopeSearch_SearchDisplayInactive = 11,
	EnvelopeSearch_SearchCheckAliases = 12,
}

/// <summary>
/// Each SearchFields enum numbers its own members contiguously from 1, so a value identifies a
/// member only within its enum: 8 is EventSearch_UseExactMatch here but ExportSearch_OnlyShowMine
/// in ExportSearchFields.
/// </summary>
[System.Runtime.InteropServices.Guid("5858DB92-4B9B-11D4-80B5-00B0D0119B1C")]
public enum EventSearchFields
{
	EventSearch_Name = 1,
	EventSearch_ID = 2,
	EventSearch_Category = 3,
	EventSearch_Group = 4,
	EventSearch_type = 5,
	EventSearch_Location = 6,
	EventSearch_DisplayInactive = 7,
	EventSearch_UseExactMatch = 8,
}

/// <summary>
/// The lower-case first letter of exportSearch_Description is part of its name, and code referring
/// to it must spell it exactly that way; the value is still 2.
/// </summary>
[System.Runtime.InteropServices.Guid("5858DBB8-4B9B-11D4-80B5-00B0D0119B1C")]
public enum ExportSearchFields
{
	ExportSearch_Name = 1,
	exportSearch_Description = 2,
	ExportSearch_type = 3,
	ExportSearch_Format = 4,
	ExportSearch_CreatedBy = 5,
	ExportSearch_CreatedOn = 6,
	ExportSearch_LastRunOn = 7,
	ExportSearch_OnlyShowMine = 8,
	ExportSearch_UseExactMatch = 9,
}

/// <summary>
/// Eight codes, 1 to 8.
/// </summary>
[System.Runtime.InteropServices.Guid("5858DB9A-4B9B-11D4-80B5-00B0D0119B1C")]
public enum FundSearchFields
{
	FundSearch_FundID = 1,
	FundSearch_FundDesc = 2,
	FundSearch_DisplayInactive = 3,
	FundSearch_DisplayDateRange = 4,
	FundSearch_DateRange = 5,
	FundSearch_UseExactMatch = 6,
	FundSearch_FundCategory = 7,
	FundSearch_DisplayRestricted = 8,
}

/// <summary>
/// Seven codes, 1 to 7.
/// </summary>
[System.Runtime.InteropServices.Guid("5858DB9E-4B9B-11D4-80B5-00B0D0119B1C")]
public enum GLAccountSearchFields
{
	GLAccountSearch_SearchFor = 1,
	GLAccountSearch_AccountNumber = 2,
	GLAccountSearch_AccountType = 3,
	GLAccountSearch_Description = 4,
	GLAccountSearch_Category = 5,
	GLAccountSearch_LastModifiedBy = 6,
	GLAccountSearch_LastModifiedOn = 7,
}

/// <summary>
/// Uses the same 6 and 7 slots for its last-modified members as GLAccountSearchFields; its other
/// positions hold different members.
/// </summary>
[System.Runtime.InteropServices.Guid("5858DBA0-4B9B-11D4-80B5-00B0D0119B1C")]
public enum GLProjectSearchFields
{
	GLProjectSearch_Status = 1,
	GLProjectSearch_Type = 2,
	GLProjectSearch_DescType = 3,
	GLProjectSearch_Description = 4,
	GLProjectSearch_Reference = 5,
	GLProjectSearch_LastModifiedBy = 6,
	GLProjectSearch_LastModifiedOn = 7,
}

/// <summary>
/// Eleven codes, 1 to 11.
/// </summary>
[System.Runtime.InteropServices.Guid("5858DB8E-4B9B-11D4-80B5-00B0D0119B1C")]
public enum GiftSearchFields
{
	Gift_SearchKeyName = 1,
	Gift_SearchFirstName = 2,
	Gift_SearchConsitID = 3,
	Gift_SearchSSN = 4,
	Gift_Searchtype = 5,
	Gift_SearchDisplayInactive = 6,
	Gift_SearchDISPLAYDECEASED = 7,
	Gift_SearchCheckAliases = 8,
	Gift_SearchUseExactMatch = 9,
	Gift_SearchCheckSpouse = 10,
	Gift_SearchCheckNickname = 11,
}

/// <summary>
/// Two values, 0 and 1; default(GrossAmountOptions) equals GaoNet.
/// </summary>
[System.Runtime.InteropServices.Guid("81A109C5-C70B-11D4-80FA-00B0D0119B1C")]
public enum GrossAmountOptions
{
	GaoNet = 0,
	GaoGross = 1,
}

/// <summary>
/// With ComImport and ClassInterfaceType.None, new IBBPropEnumeratorClass() asks COM to create the
/// class registered under this GUID and throws a COMException if none is registered. Both methods
/// are extern with InternalCall, so the runtime forwards each call to the COM object through the
/// interfaces the class lists, and the DispId values are the numbers that late-bound IDispatch
/// callers use. ClearExposedProps and EnumProps take and return nothing, so any result stays inside
/// the COM object.
/// </summary>
[System.Runtime.InteropServices.Guid("A6FF2F8C-33B1-11D2-BCA2-00E0290E1347")]
[System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)]
[System.Runtime.InteropServices.ComImport()]
public class IBBPropEnumeratorClass : _IBBPropEnumerator, IBBPropEnumerator
{
	// Methods
	[MethodImpl(MethodImplOptions.InternalCall), System.Runtime.InteropServices.DispId(0x60030001)]
	public extern virtual void ClearExposedProps();
	[MethodImpl(MethodImplOptions.InternalCall), System.Runtime.InteropServices.DispId(0x60030002)]
	public extern virtual void EnumProps();
}

/// <summary>
/// Created and called the same way as IBBPropEnumeratorClass. ProductIs returns a COM BSTR, which
/// the MarshalAs attribute converts to a managed string; a null BSTR comes back as null.
/// </summary>
[System.Runtime.InteropServices.Guid("ABE4DA7E-F04B-4D27-88AC-0FE7C6C550B5")]
[System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)]
[System.Runtime.InteropServices.ComImport()]
public class IBBQueryFieldClass : _IBBQueryField, IBBQueryField
{
	// Methods
	[MethodImpl(MethodImplOptions.InternalCall), System.Runtime.InteropServices.DispId(0x60030000)]
	[return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
	public extern virtual string ProductIs();
}

/// <summary>
/// Twelve codes, 1 to 12.
/// </summary>
[System.Runtime.InteropServices.Guid("5858DB90-4B9B-11D4-80B5-00B0D0119B1C")]
public enum JobSearchFields
{
	JobSearch_JobName = 1,
	JobSearch_OrgName = 2,
	JobSearch_EventName = 3,
	JobSearch_Category = 4,
	JobSearch_Position = 5,
	JobSearch_VolunteerType = 6,
	JobSearch_MinAge = 7,
	JobSearch_StartDate = 8,
	JobSearch_DisplayCompletedJobs = 9,
	JobSearch_UseExactMatch = 10,
	JobSearch_DisplayDateRange = 11,
	JobSearch_DateRange = 12,
}

/// <summary>
/// Starts at 0, so default(MatchCreditOptions) equals mcoDonor; mcoboth is 2.
/// </summary>
[System.Runtime.InteropServices.Guid("5858DB1B-4B9B-11D4-80B5-00B0D0119B1C")]
public enum MatchCreditOptions
{
	mcoDonor = 0,
	mcoMGC = 1,
	mcoboth = 2,
}

/// <summary>
/// MemberSearch_UseExactMatch is written 0x10, which is 16, so the values still run 1 to 18 without
/// a gap; nothing here combines them as bits.
/// </summary>
[System.Runtime.InteropServices.Guid("5858DB8A-4B9B-11D4-80B5-00B0D0119B1C")]
public enum MemberSearchFields
{
	Membersearch_KeyName = 1,
	Membersearch_FirstName = 2,
	MemberSearch_ConstitID = 3,
	MemberSearch_AccountNo = 4,
	MemberSearch_SSN = 5,
	MemberSearch_MembershipStarts = 6,
	MemberSearch_MembershipID = 7,
	MemberSearch_Category = 8,
	MemberSearch_Standing = 9,
	MemberSearch_Program = 10,
	MemberSearch_UseIncactive = 11,
	MemberSearch_UseDeceased = 12,
	MemberSearch_CheckSpouseName = 13,
	MemberSearch_CheckContactName = 14,
	MemberSearch_CheckAliases = 15,
	MemberSearch_UseExactMatch = 0x10,
	MemberSearch_TransactionID = 17,
	MemberSearch_CheckNickname = 18,
}

/// <summary>
/// Five codes, 1 to 5.
/// </summary>
[System.Runtime.InteropServices.Guid("22059369-659B-11D5-8044-00E0290ECC04")]
public enum PackageSearchFields
{
	PackageSearch_AppealID = 1,
	PackageSearch_PackageID = 2,
	PackageSearch_PackageDesc = 3,
	PackageSearch_UseExactMatch = 4,
	PackageSearch_DisplayInactive = 5,
}

/// <summary>
/// Fourteen codes, 1 to 14.
/// </summary>
[System.Runtime.InteropServices.Guid("5858DB96-4B9B-11D4-80B5-00B0D0119B1C")]
public enum ParticipantSearchFields
{
	ParticipantSearch_lastName = 1,
	ParticipantSearch_FirstName = 2,
	ParticipantSearch_Event = 3,
	ParticipantSearch_EventCat = 4,
	ParticipantSearch_Status = 5,
	ParticipantSearch_Participation = 6,
	ParticipantSearch_Solicitor = 7,
	ParticipantSearch_Sponsor = 8,
	ParticipantSearch_GuestOf = 9,
	ParticipantSearch_Registration = 10,
	ParticipantSearch_HasAttended = 11,
	ParticipantSearch_CheckAliases = 12,
	ParticipantSearch_UseExactMatch = 13,
	ParticipantSearch_CheckSpouse = 14,
}

/// <summary>
/// Apart from Q_COMMAND_FORCESHUTDOWN_NOW, which is negative and far below the rest, the values run
/// 1 to 94 with no gap. Hex literals such as 0x20 (32) and 0x4c (76) belong to the same sequence,
/// just written another way, so the next free number is 95.
/// </summary>
[System.Runtime.InteropServices.Guid("5858DB1F-4B9B-11D4-80B5-00B0D0119B1C")]
public enum PreferenceConst
{
	Q_COMMAND_FORCESHUTDOWN_NOW = -3131970,
	DEBUG_DEBUGON = 1,
	DEBUG_LASTSQLPROMPT1 = 2,
	DEBUG_LASTSQLPROMPT2 = 3,
	DEBUG_LASTSQLPROMPT3 = 4,
	DEBUG_LASTSQLPROMPT4 = 5,
	DEBUG_LASTSQLPROMPT5 = 6,
	DEBUG_BOGUSGETROWS = 7,
	DEBUG_BOGUSGETROWS_NUMROWS = 8,
	DEBUG_SHOWSYSTEMFIELDS = 9,
	RESULTS_USEDISKBUFFER = 10,
	RESULTS_PAGESIZE = 11,
	RESULTS_VIRTUALOVERLAP = 12,
	RESULTS_NOUPDATEONMOVELAST = 13,
	RESULTS_COUNTRECSASYNC = 14,
	RESULTS_COUNTRECSASYNC_BUFFERSIZE = 15,
	RESULTS_COUNTRECSASYNC_INTERVAL = 16,
	RESULTS_COUNTRECSUSEVIEW = 17,
	GENERAL_DISPLAY_SELECTION_ALPHA = 18,
	GENERAL_NEWQTYPE = 19,
	GENERAL_NEWQFORMAT = 20,
	GENERAL_NEWQUSEDAS = 21,
	GENERAL_FIRSTTAB = 22,
	GENERAL_DISPLAYNUMRECS = 23,
	GENERAL_BROWSENUMRECS = 24,
	GENERAL_SORTORDER = 25,
	GENERAL_RECENTLYOPENED = 26,
	GENERAL_NUMRECSTOLIST = 27,
	GENERAL_INCLUDES = 28,
	GENERAL_DISPLAYPROG = 29,
	GENERAL_DBLCLICK = 30,
	GENERAL_ROUNDAMOUNT = 31,
	GENERAL_NUMDECPLACES = 0x20,
	ADVANCED_AUTO1TOMANY = 33,
	ADVANCED_AUTOOUTPUTSORT = 34,
	ADVANCED_AUTOOUTPUTCRITERIA = 35,
	ADVANCED_APPLYSUMMARY = 36,
	CURRENCY_USEDEFAULT = 37,
	CURRENCY_SHOWCHAR = 38,
	CURRENCY_SHOW1000SEP = 39,
	CURRENCY_SHOWDECIMAL = 40,
	CURRENCY_NEGFORMAT = 41,
	NUMBER_USEDEFAULT = 42,
	NUMBER_SHOWPERCENT = 43,
	NUMBER_SHOW1000SEP = 44,
	NUMBER_SHOWDECIMAL = 45,
	NUMBER_NEGFORMAT = 46,
	DATE_USEDEFAULT = 47,
	DATE_ORDER = 0x30,
	DATE_FORMATMONTH = 49,
	DATE_FORMATDAY = 50,
	DATE_FORMATYEAR = 0x33,
	DATE_SEP1 = 0x34,
	DATE_SEP2 = 0x35,
	TABLES_DESCTOUSE = 0x36,
	TABLES_LEVELSTOUSE = 0x37,
	TABLES_MULTIDESCTOUSE = 0x38,
	FORMATYESNO_STYLE = 57,
	RESULTS_ALLOWCOLSORT = 58,
	STATICQ_INITIALARRAYSIZE = 59,
	STATICQ_GROWSIZE = 60,
	STATICQ_HASHSIZE = 61,
	STATICQ_BULKINSERTSIZE = 62,
	STATICQ_FETCHSIZE = 63,
	STATICQ_PROCESSUPDATEINTERVAL = 0x40,
	EXPORT_FETCHSIZE = 65,
	EXPORT_PROCESSUPDATEINTERVAL = 0x42,
	PDGOPTIMIZE_USEFASTSUMMARY = 0x43,
	PDGOPTIMIZE_PROMOTEWHEREJOINS = 0x44,
	DEBUG_SHOWNODES = 0x45,
	DEBUG_SHOWSQL = 70,
	DEBUG_SHOWSCRIPT = 0x47,
	DEBUG_DEBUGSEARCH = 0x48,
	OPTIMIZE_USEATTRFUNCTIONS = 0x49,
	OPTIMIZE_USECODETABLEFUNCTIONS = 0x4a,
	EXPORT_INDEXTHISFIELD = 0x4b,
	GENERAL_DISPLAYNATURAL = 0x4c,
	GIFT_SOFTCREDIT_TO = 0x4d,
	GIFT_SOFTCREDIT_RECIPIENT_DISTRIBUTION = 0x4e,
	GIFT_SOFTCREDIT_BOTH_DISTRIBUTION = 0x4f,
	GIFT_matchCREDIT_TO = 80,
	GIFT_COVENANTS_USE = 0x51,
	GENERAL_AUTOSAVEONCLOSE = 0x52,
	GENERAL_SORTNAMEFORMAT = 0x53,
	GENERAL_AUTORUNWHENOPENED = 0x54,
	ADVANCED_INCLUDEINACTIVEINPROCESSING = 0x55,
	ADVANCED_INCLUDEDEADINPROCESSING = 0x56,
	ADVANCED_INCLUDENOADDRESSINPROCESSING = 0x57,
	TABLES_SORTORDER = 0x58,
	GENERAL_SHOWROWNUMBERS = 0x59,
	GENERAL_SHOWCLASSICRESULTS_CONSTIT = 90,
	// Preferences the callers set that the list lacks, numbered on from 91.
	eFilterByAccess = 91,
	bbQSPrefOptimize = 92,
	REOM_PREF_HIDEMERGEQUERIES = 93,
	PRECONST_SELECTBY_PRIMARY_OR_ALTERNATE_KEY = 94,
}

/// <summary>
/// Twelve codes, 1 to 12.
/// </summary>
[System.Runtime.InteropServices.Guid("5858DB94-4B9B-11D4-80B5-00B0D0119B1C")]
public enum ProposalSearchFields
{
	ProposalSearch_ProposalName = 1,
	ProposalSearch_Purpose = 2,
	ProposalSearch_ProposalFund = 3,
	ProposalSearch_ProposalCampaign = 4,
	ProposalSearch_SolicitorID = 5,
	ProposalSearch_Deadline = 6,
	ProposalSearch_DateAsked = 7,
	ProposalSearch_AmountAsked = 8,
	ProposalSearch_Rating = 9,
	ProposalSearch_Status = 10,
	ProposalSearch_UseExactMatch = 11,
	ProposalSearch_DisplayInactive = 12,
}

/// <summary>
/// Twelve codes, 1 to 12.
/// </summary>
[System.Runtime.InteropServices.Guid("5858DC28-4B9B-11D4-80B5-00B0D0119B1C")]
public enum QuerySearchFields
{
	QuerySearch_Name = 1,
	QuerySearch_Description = 2,
	QuerySearch_type = 3,
	QuerySearch_Format = 4,
	QuerySearch_CreatedBy = 5,
	QuerySearch_CreatedON = 6,
	QuerySearch_LastRunBy = 7,
	QuerySearch_LastRunOn = 8,
	QuerySearch_ShowMergedOnly = 9,
	QuerySearch_OnlyShowMine = 10,
	QuerySearch_UseExactMatch = 11,
	QuerySearch_IsQueryList = 12,
}

/// <summary>
/// Five codes, 1 to 5.
/// </summary>
[System.Runtime.InteropServices.Guid("2205935B-659B-11D5-8044-00E0290ECC04")]
public enum QueueSearchFields
{
	QueueSearch_Name = 1,
	QueueSearch_Description = 2,
	QueueSearch_CreatedBy = 3,
	QueueSearch_CreatedON = 4,
	QueueSearch_UseExactMatch = 5,
}

/// <summary>
/// Uses the same 2 to 5 layout as QueueSearchFields; only slot 1 differs.
/// </summary>
[System.Runtime.InteropServices.Guid("38236B66-33C8-4675-BAFD-4861E5CFB11B")]
public enum ReportHierarchySearchFields
{
	ReportHierarchySearch_HierarchId = 1,
	ReportHierarchySearch_Description = 2,
	ReportHierarchySearch_CreatedBy = 3,
	ReportHierarchySearch_CreatedON = 4,
	ReportHierarchySearch_UseExactMatch = 5,
}

/// <summary>
/// bbscdGiveFullAmount is an alias for scofull (2). It is declared last, but its value falls in the
/// middle, and ToString on 2 returns only one of the two names.
/// </summary>
[System.Runtime.InteropServices.Guid("5858DB1D-4B9B-11D4-80B5-00B0D0119B1C")]
public enum SoftCreditDistributions
{
	scoGridAmount = 1,
	scofull = 2,
	scoEvenly = 3,
	bbscdGiveFullAmount = 2,
}

/// <summary>
/// Two sets of names cover one range: bbscoThisConstituent equals scoDonor (0) and
/// bbscoSoftCreditConstituents equals scoSCR (1). scoboth (2) has no second name, and the default
/// of 0 equals both zero names.
/// </summary>
[System.Runtime.InteropServices.Guid("5858DB1C-4B9B-11D4-80B5-00B0D0119B1C")]
public enum SoftCreditOptions
{
	scoDonor = 0,
	scoSCR = 1,
	scoboth = 2,
	bbscoThisConstituent = 0,
	bbscoSoftCreditConstituents = 1,
}

/// <summary>
/// Runs 0 to 6 with WP_ALL at 0, so a default-initialized WhichPreference equals WP_ALL.
/// </summary>
[System.Runtime.InteropServices.Guid("5858DB14-4B9B-11D4-80B5-00B0D0119B1C")]
public enum WhichPreference
{
	WP_ALL = 0,
	WP_CURR = 1,
	WP_NUM = 2,
	WP_DATE = 3,
	WP_TABLES = 4,
	WP_YESNO = 5,
	WP_TEXT = 6,
}
}
