/*
 * Declares managed wrappers for three COM classes and several enums of numbered search fields.
 * Each class is marked ComImport with a class Guid, so `new` asks COM to create the object. Every
 * extern InternalCall member has no managed body; the runtime forwards the call to the matching
 * member of the interface it implements. The enums hold small integer codes starting at 1, and
 * each travels across the COM boundary as its numeric value.
 */
using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;
using Eltelix.PIA.RE7.BBInterfaces;

#pragma warning disable 108, 114

namespace Eltelix.PIA.RE7.REQUEX
{
	/// <summary>
	/// ClassInterfaceType.None means no class interface is generated, so the members are reached
	/// through _CSummaryManager or CSummaryManager. FCanCreate records in the type library flags
	/// that the class can be created.
	/// </summary>
	[ComImport, ClassInterface(ClassInterfaceType.None)]
	[Guid("F085B5D9-68EF-11D2-BCDB-00E0290E1347")]
	[TypeLibType(TypeLibTypeFlags.FCanCreate)]
	public class CSummaryManagerClass : _CSummaryManager, CSummaryManager
	{
		/// <summary>
		/// Both arguments are in/out: o goes as an IDispatch pointer, and the callee may replace it
		/// or change instance. The caller's variables then hold whatever comes back.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(1610809344)]
		public virtual extern void AddReference([In, Out, MarshalAs(UnmanagedType.IDispatch)] ref object o, [In, Out] ref int instance);

		/// <summary>
		/// Each DispId ties a member to one dispatch entry of the interface, so renumbering one
		/// would route late-bound calls to a different member.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(1610809345)]
		public virtual extern void CloseDown();

		/// <summary>
		/// lqid goes by value, while o is in/out as IDispatch, so the object the caller holds may
		/// be a different one after the call.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(1610809346)]
		public virtual extern void LoadSummaryField([In] int lqid, [In, Out, MarshalAs(UnmanagedType.IDispatch)] ref object o);

		/// <summary>
		/// Like AddReference, this passes the object by reference, so the caller's variable can
		/// change after the call.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(1610809347)]
		public virtual extern void RemoveReference([In, Out, MarshalAs(UnmanagedType.IDispatch)] ref object o);

		/// <summary>
		/// Nothing is returned; a failing HRESULT from the COM side surfaces as a COMException
		/// thrown by the runtime.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(1610809349)]
		public virtual extern void SaveToDB([In] int lqid);
	}

	/// <summary>
	/// The Guid identifies this enum in the type library. The members are consecutive codes 1 to 7,
	/// so changing a number changes what the COM side receives.
	/// </summary>
	[Guid("5858DB98-4B9B-11D4-80B5-00B0D0119B1C")]
	public enum CampaignSearchFields
	{
		CampaignSearch_CampaignID = 1,
		CampaignSearch_CampaignDesc = 2,
		CampaignSearch_DisplayInactive = 3,
		CampaignSearch_DisplayDateRange = 4,
		CampaignSearch_DateRange = 5,
		CampaignSearch_UseExactMatch = 6,
		CampaignSearch_CampaignCategory = 7
	}

	/// <summary>
	/// Unlike the summary manager, these members carry no DispId, so they are bound through the
	/// definitions of _CUISearch, CUISearch and IBBQueryUISearch.
	/// </summary>
	[ComImport, ClassInterface(ClassInterfaceType.None)]
	[Guid("8FC0ACE3-B089-11D2-BD06-00E0290E1347")]
	[TypeLibType(TypeLibTypeFlags.FCanCreate)]
	public class CUISearchClass : _CUISearch, CUISearch, IBBQueryUISearch
	{
		/// <summary>
		/// The returned interface pointer is wrapped by the runtime in a managed object typed as
		/// IBBSortedCollection.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		[return: MarshalAs(UnmanagedType.Interface)]
		public virtual extern IBBSortedCollection GetDefaultOutputQFields([In] bbSearchTypes SearchType);

		[MethodImpl(MethodImplOptions.InternalCall)]
		[return: MarshalAs(UnmanagedType.Interface)]
		public virtual extern IBBSortedCollection GetDefaultSortQFields([In] bbSearchTypes SearchType);

		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern void SetSearchType([In] bbSearchTypes SearchType);

		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern bool RunQuery([In] bool ShowUI);

		/// <summary>
		/// The session context and search criteria go by reference as interface pointers, so the
		/// callee can hand back different objects in the caller's variables.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern void Init([In, Out, MarshalAs(UnmanagedType.Interface)] ref IBBSessionContext SessionContext, [In, Out, MarshalAs(UnmanagedType.Interface)] ref IBBQueryUISearchCriteria SearchCrit, [In] bbSearchTypes SearchType);

		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern void CloseDown();

		/// <summary>
		/// set_CustomProperty and get_CustomProperty form a property pair keyed by name. The name
		/// goes as a BSTR, and the value travels as a VARIANT (UnmanagedType.Struct on object).
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern void set_CustomProperty([In, MarshalAs(UnmanagedType.BStr)] string PropertyName, [In, MarshalAs(UnmanagedType.Struct)] object __MIDL_1108);

		[MethodImpl(MethodImplOptions.InternalCall)]
		[return: MarshalAs(UnmanagedType.Struct)]
		public virtual extern object get_CustomProperty([In, MarshalAs(UnmanagedType.BStr)] string PropertyName);

		/// <summary>
		/// All three strings are in/out BSTRs: the caller passes initial values and reads the
		/// updated ones from the same variables.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern void ViewInformation([In, Out, MarshalAs(UnmanagedType.BStr)] ref string ViewName, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string IDField, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string OrderBy);

		/// <summary>
		/// Only a setter is declared, so SearchOnLoad cannot be read through this class.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern void set_SearchOnLoad([In] bool p0);

		/// <summary>
		/// Takes one ID per call; ExcludeIDsClear takes no arguments.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern void ExcludeIDsADD([In] int ID);

		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern void ExcludeIDsClear();

		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern int get_QueryID();
	}

	/// <summary>
	/// Consecutive codes 1 to 29, each marshalled as its int value.
	/// </summary>
	[Guid("5858DB8C-4B9B-11D4-80B5-00B0D0119B1C")]
	public enum ConstitSearchFields
	{
		ConstitSearch_KeyName = 1,
		ConstitSearch_FirstName = 2,
		ConstitSearch_ConsitID = 3,
		ConstitSearch_SSN = 4,
		ConstitSearch_CITY = 5,
		ConstitSearch_STATE = 6,
		ConstitSearch_ZIP = 7,
		ConstitSearch_DisplayInactive = 8,
		ConstitSearch_DISPLAYDECEASED = 9,
		ConstitSearch_CheckAliases = 10,
		ConstitSearch_UseExactMatch = 11,
		ConstitSearch_CheckSpouse = 12,
		ConstitSearch_MembershipID = 13,
		ConstitSearch_CheckContact = 14,
		ConstitSearch_ClassOf = 15,
		ConstitSearch_SolicitorOnly = 16,
		ConstitSearch_Addresslines = 17,
		ConstitSearch_Nickname = 18,
		ConstitSearch_BankAccountNumber = 19,
		ConstitSearch_MatchingGiftCompaniesOnly = 20,
		ConstitSearch_CreditCardNumber = 21,
		ConstitSearch_InacSolicitor = 22,
		ConstitSearch_NonConstituent = 23,
		ConstitSearch_MiddleName = 24,
		ConstitSearch_Suffix = 25,
		ConstitSearch_Phone = 26,
		ConstitSearch_Email = 27,
		ConstitSearch_Spouse = 28,
		ConstitSearch_UseEnhancedSearch = 29
	}

	/// <summary>
	/// Several of the seven interfaces declare members with the same names, such as CloseDown and
	/// Init. IBBUIForm's versions are implemented explicitly below, and warnings 108 and 114 about
	/// hiding inherited members are silenced for the whole file.
	/// </summary>
	[ComImport, ClassInterface(ClassInterfaceType.None)]
	[Guid("A6FF2FCC-33B1-11D2-BCA2-00E0290E1347")]
	[TypeLibType(TypeLibTypeFlags.FCanCreate)]
	public class CUserQueryClass : _CUserQuery, CUserQuery, IBBObjectListener, IBBMRUItem, Eltelix.PIA.RE7.IObjectSafety.IObjectSafety, IBBMoveServer, IBBUIForm
	{
		/// <summary>
		/// set_NonModal and get_NonModal share one DispId, which marks them as the put and get of a
		/// single property. The setter takes its bool by reference.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(1745027091)]
		public virtual extern void set_NonModal([In, Out] ref bool p0);

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(1745027091)]
		public virtual extern bool get_NonModal();

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(1610809377)]
		public virtual extern void SetAllowAggregateProps();

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(1610809381)]
		public virtual extern void Init([In, Out, MarshalAs(UnmanagedType.Interface)] ref IBBSessionContext qsc);

		/// <summary>
		/// Only QueryType is required. QFormat defaults to bbSQL_QFORMATDYNAMIC, UsedAs to
		/// bbSQL_QUSEDASQUERY, omitted merge ids arrive as 0, and lMergeOp is the zero value. For
		/// example, NewQuery(t) sends (t, bbSQL_QFORMATDYNAMIC, bbSQL_QUSEDASQUERY, 0, 0, 0).
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(1610809382)]
		public virtual extern void NewQuery([In] bbQueryTypes QueryType, [In, Optional, DefaultParameterValue(EQFormats.bbSQL_QFORMATDYNAMIC)] EQFormats QFormat, [In, Optional, DefaultParameterValue(EQUsedAs.bbSQL_QUSEDASQUERY)] EQUsedAs UsedAs, [In, Optional] int MergeQid1, [In, Optional] int MergeQid2, [In] EMergeOperator lMergeOp = default(EMergeOperator));

		/// <summary>
		/// OpenQuery, RunQuery, PrintQuery and CloneQuery each take only a query id by value.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(1610809389)]
		public virtual extern void OpenQuery([In] int lqueryid);

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(1610809390)]
		public virtual extern void RunQuery([In] int lqueryid);

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(1610809445)]
		public virtual extern void CloseDown();

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(1610809453)]
		public virtual extern void PrintQuery([In] int lqueryid);

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(1610809459)]
		public virtual extern void HandleClose([In] bool bFromCancel);

		/// <summary>
		/// FindClickGrid and FindClick share one signature of five in/out arguments. The callee may
		/// rewrite the index, field, search text, match mode and case flag held in the caller's
		/// variables.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(1610809478)]
		public virtual extern void FindClickGrid([In, Out] ref short i, [In, Out] ref int qfield, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string findwhat, [In, Out] ref short match, [In, Out] ref bool matchcase);

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(1610809481)]
		public virtual extern void FindClick([In, Out] ref short i, [In, Out] ref int qfield, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string findwhat, [In, Out] ref short match, [In, Out] ref bool matchcase);

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(1610809491)]
		public virtual extern void CloneQuery([In] int lqueryid);

		/// <summary>
		/// bCancel is in/out, so a value the handler writes is visible to the caller after the
		/// call.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern void ObjectEvent([In] bbObjectEvents lObjectEvent, [In] bbDataObjConstants lObjectType, [In, MarshalAs(UnmanagedType.Interface)] IBBDataObject oDataObject, [In, Out] ref bool bCancel);

		/// <summary>
		/// Same shape as ObjectEvent, but the object passed is an IBBMetaField with a bbMetaObjects
		/// type.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern void MetaObjectEvent([In] bbObjectEvents lObjectEvent, [In] bbMetaObjects lObjectType, [In, MarshalAs(UnmanagedType.Interface)] IBBMetaField oMetaObject, [In, Out] ref bool bCancel);

		/// <summary>
		/// Description, Value and Signature declare getters only, so they are read-only from
		/// managed code. Each BSTR comes back as a string.
		/// </summary>
		public virtual extern string Description
		{
			[MethodImpl(MethodImplOptions.InternalCall)]
			[return: MarshalAs(UnmanagedType.BStr)]
			get;
		}

		public virtual extern string Value
		{
			[MethodImpl(MethodImplOptions.InternalCall)]
			[return: MarshalAs(UnmanagedType.BStr)]
			get;
		}

		public virtual extern string Signature
		{
			[MethodImpl(MethodImplOptions.InternalCall)]
			[return: MarshalAs(UnmanagedType.BStr)]
			get;
		}

		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern void GetInterfaceSafetyOptions([In] int riid, [In] ref int pdwSupportedOptions, [In] ref int pdwEnabledOptions);

		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern void SetInterfaceSafetyOptions([In] int riid, [In] int dwOptionsSetMask, [In] int dwEnabledOptions);

		/// <summary>
		/// The navigation getters below take the same IBBMoveClient argument as AddClient and
		/// RemoveClient and answer for that client.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern void AddClient([In, MarshalAs(UnmanagedType.Interface)] IBBMoveClient oMoveClient);

		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern void RemoveClient([In, MarshalAs(UnmanagedType.Interface)] IBBMoveClient oMoveClient);

		/// <summary>
		/// The two Enable getters return bool, while First, Last, Next and Previous return int
		/// values.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern bool get_EnableMoveNext([In, MarshalAs(UnmanagedType.Interface)] IBBMoveClient oMoveClient);

		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern bool get_EnableMovePrevious([In, MarshalAs(UnmanagedType.Interface)] IBBMoveClient oMoveClient);

		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern int get_FirstRecord([In, MarshalAs(UnmanagedType.Interface)] IBBMoveClient oMoveClient);

		/// <summary>
		/// This overload takes the session context by value. When lDataObjectType is omitted, it is
		/// passed as the enum's zero value.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern void Init([In, MarshalAs(UnmanagedType.Interface)] IBBSessionContext oSC, [In, Optional] bbDataObjConstants lDataObjectType);

		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern int get_LastRecord([In, MarshalAs(UnmanagedType.Interface)] IBBMoveClient oMoveClient);

		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern int get_NextRecord([In, MarshalAs(UnmanagedType.Interface)] IBBMoveClient oMoveClient);

		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern int get_PreviousRecord([In, MarshalAs(UnmanagedType.Interface)] IBBMoveClient oMoveClient);

		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern void Highlight([In, MarshalAs(UnmanagedType.BStr)] string sKey, [In] bool bRefresh);

		/// <summary>
		/// The getter returns the data object, while the setter takes its argument by reference.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		[return: MarshalAs(UnmanagedType.Interface)]
		public virtual extern IBBDataObject get_DataObject();

		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern void set_DataObject([In, Out, MarshalAs(UnmanagedType.Interface)] ref IBBDataObject __MIDL_0955);

		/// <summary>
		/// Explicit implementation, reachable only through an IBBUIForm reference; calling
		/// CloseDown on the class itself goes to the public CloseDown.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		extern void IBBUIForm.CloseDown();

		/// <summary>
		/// Its signature matches the public Init(ref IBBSessionContext), so a call on the class
		/// reaches the public one and this one is used only through IBBUIForm.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		extern void IBBUIForm.Init([In, Out, MarshalAs(UnmanagedType.Interface)] ref IBBSessionContext oSC);

		/// <summary>
		/// When omitted, bModal and bDoNotCloseDataObject both default to false.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern void ShowForm([In, Optional, DefaultParameterValue(false)] bool bModal, [In, Out, Optional, MarshalAs(UnmanagedType.IDispatch)] ref object oFormToCenterOn, [In, Optional] bool bDoNotCloseDataObject, [In, Out, Optional, MarshalAs(UnmanagedType.Interface)] ref IBBMoveServer oMoveServer);

		/// <summary>
		/// Returns a bool. The form to center on is passed by reference as IDispatch, as in
		/// ShowFormDeleteOnly.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern bool ShowFormOKCancel([In, Out, Optional, MarshalAs(UnmanagedType.IDispatch)] ref object oFormToCenterOn);

		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern bool ShowFormDeleteOnly([In, Out, Optional, MarshalAs(UnmanagedType.IDispatch)] ref object oFormToCenterOn);
	}

	/// <summary>
	/// Consecutive codes 1 to 8, identified in the type library by this Guid.
	/// </summary>
	[Guid("16F0B8C5-BF3B-4BE3-A2F9-D90E8D578B1A")]
	public enum EBBCPItemSearchFields
	{
		CPItemSearch_ItemNumber = 1,
		CPItemSearch_Description = 2,
		CPItemSearch_Type = 3,
		CPItemSearch_Category = 4,
		CPItemSearch_Subcategory = 5,
		CPItemSearch_DateLastChanged = 6,
		CPItemSearch_LastChangedBy = 7,
		CPItemSearch_UseExactMatch = 8
	}

	/// <summary>
	/// Codes 1 to 11. DisplayDateRange and DateRange are separate codes, 9 and 10.
	/// </summary>
	[Guid("6A6C1A3C-7B50-4954-AB4C-ED8B86F1D04D")]
	public enum EBBInboundSearchFields
	{
		InboundSearch_MessageName = 1,
		InboundSearch_Description = 2,
		InboundSearch_ShortCode = 3,
		InboundSearch_Status = 4,
		InboundSearch_Appeal = 5,
		InboundSearch_StartDate = 6,
		InboundSearch_Keyword = 7,
		InboundSearch_DisplayExpMsgs = 8,
		InboundSearch_DisplayDateRange = 9,
		InboundSearch_DateRange = 10,
		InboundSearch_UseExactMatch = 11
	}

	/// <summary>
	/// Codes 1 to 7. MessageName through Appeal reuse the numbers 1 to 5 of the inbound enum, but
	/// the two are distinct types.
	/// </summary>
	[Guid("4FDB54B8-1CA3-498C-BDE4-5737B2627F53")]
	public enum EBBMessageSearchFields
	{
		MessageSearch_MessageName = 1,
		MessageSearch_Description = 2,
		MessageSearch_ShortCode = 3,
		MessageSearch_Status = 4,
		MessageSearch_Appeal = 5,
		MessageSearch_SendDate = 6,
		MessageSearch_UseExactMatch = 7
	}
}
