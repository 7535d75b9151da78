/*
 * Wraps a COM component, identified by the class GUID, as a managed class in which every member is
 * an extern that the runtime forwards to the object's COM interfaces, so none of its behaviour
 * runs in managed code. Creating an instance with new asks COM to create the registered class.
 * ClassInterfaceType.None means the class adds no interface of its own, so callers reach it
 * through the listed interfaces: object safety, data object, meta field, specific rule and search
 * criteria data. Members named get_ and set_ are interface property accessors written as methods,
 * and many of them are keyed by an integer field constant.
 */
using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;
using Eltelix.PIA.RE7.BBInterfaces;
using Eltelix.PIA.RE7.IObjectSafety;

namespace Eltelix.PIA.RE7.REQUEX
{
	[ComImport]
	[TypeLibType(TypeLibTypeFlags.FCanCreate)]
	[Guid("12f65049-d7ef-11d2-bd27-00e0290e1347")]
	[ClassInterface(ClassInterfaceType.None)]
	public partial class CSrch_crit_13dClass : _CSrch_crit_13d, CSrch_crit_13d, IObjectSafety.IObjectSafety, IBBDataObject, IBBMetaField, IBBSpecificRule, IBBSearchCriteriaData
	{
		/// <summary>
		/// Both option values are passed by ref so the COM side can write the supported and enabled
		/// option masks back into the caller's variables. The caller should read them only after
		/// the call returns.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern void GetInterfaceSafetyOptions([In] int riid, [In] ref int pdwSupportedOptions, [In] ref int pdwEnabledOptions);

		/// <summary>
		/// Unlike the getter, all three arguments go in by value, so nothing is written back to the
		/// caller. The result appears only when the options are read again through
		/// GetInterfaceSafetyOptions.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern void SetInterfaceSafetyOptions([In] int riid, [In] int dwOptionsSetMask, [In] int dwEnabledOptions);

		/// <summary>
		/// Callers that leave out the argument pass false, because the default is compiled into the
		/// call site.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern void QuickView([In] bool bNonModal = false);

		[MethodImpl(MethodImplOptions.InternalCall)]
		[return: MarshalAs(UnmanagedType.Interface)]
		public virtual extern IBBDeletionRule get_DeletionRules();

		/// <summary>
		/// The field constant selects which field's flag is set. The same constant read through
		/// get_FieldIsDirty returns the flag for that field.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern void set_FieldIsDirty([In] int lFieldConstant, [In] bool __MIDL_0646);

		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern void set_NotYetInDatabase([In] bool __MIDL_0649);

		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern bool get_FieldIsDirty([In] int lFieldConstant);

		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern bool get_Initialized();

		[MethodImpl(MethodImplOptions.InternalCall)]
		[return: MarshalAs(UnmanagedType.Interface)]
		public virtual extern IBBMetaField get_MetaField();

		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern bool get_NotYetInDatabase();

		[MethodImpl(MethodImplOptions.InternalCall)]
		[return: MarshalAs(UnmanagedType.BStr)]
		public virtual extern string get_OBJECTNAME();

		[MethodImpl(MethodImplOptions.InternalCall)]
		[return: MarshalAs(UnmanagedType.Interface)]
		public virtual extern IBBSpecificRule get_SpecificRules();

		/// <summary>
		/// The string is marshalled as a BSTR in both directions, and the interop layer allocates
		/// and frees the native copy for each call.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern void set_Tag([In][MarshalAs(UnmanagedType.BStr)] string __MIDL_0653);

		[MethodImpl(MethodImplOptions.InternalCall)]
		[return: MarshalAs(UnmanagedType.BStr)]
		public virtual extern string get_Tag();

		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern void Validate();

		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern bool get_Dirty();

		/// <summary>
		/// UnmanagedType.Struct on an object parameter marshals it as a VARIANT. The managed value
		/// must therefore be of a type the runtime can convert to a VARIANT, and get_Fields returns
		/// one converted back.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern void set_Fields([In] int lFieldConstant, [In][MarshalAs(UnmanagedType.Struct)] object __MIDL_0656);

		[MethodImpl(MethodImplOptions.InternalCall)]
		[return: MarshalAs(UnmanagedType.Struct)]
		public virtual extern object get_Fields([In] int lFieldConstant);

		/// <summary>
		/// This is the public CloseDown reached through the class or through the interfaces it
		/// serves. IBBSearchCriteriaData has its own separate entry further down.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern void CloseDown();

		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern void ValidateField([In] int lFieldConstant);

		/// <summary>
		/// The three transaction calls take no arguments and return nothing. Their state can only
		/// be observed through get_FieldsTransactionIsDirty or through an exception when a call
		/// fails.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern void BeginFieldsTransaction();

		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern void CommitFieldsTransaction();

		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern void RollbackFieldsTransaction();

		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern bool get_FieldsTransactionIsDirty();

		/// <summary>
		/// If the COM call returns a failing HRESULT, the runtime throws an exception, so no error
		/// code ever reaches the caller as a return value.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern int get_Count();

		[MethodImpl(MethodImplOptions.InternalCall)]
		[return: MarshalAs(UnmanagedType.BStr)]
		public virtual extern string get_DBFieldName([In] int lFieldConstant);

		[MethodImpl(MethodImplOptions.InternalCall)]
		[return: MarshalAs(UnmanagedType.Struct)]
		public virtual extern object get_DefaultValue([In] int lFieldConstant);

		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern bool get_FieldIsForeignKey([In] int lFieldConstant);

		/// <summary>
		/// The result is an enum value decoded straight from the integer that the COM method
		/// returns.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern EFormatDescriptors get_FormatDescriptor([In] int lFieldConstant);

		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern int get_MaxFieldLength([In] int lFieldConstant);

		/// <summary>
		/// This is the only lookup here keyed by an EBBSpecialFields value instead of a field
		/// constant. It returns a field number that can then be passed to the other field-keyed
		/// members.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern int get_SpecialFieldNumber([In] EBBSpecialFields SpecialField);

		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern int get_TableNumber([In] int lFieldConstant);

		[MethodImpl(MethodImplOptions.InternalCall)]
		[return: MarshalAs(UnmanagedType.BStr)]
		public virtual extern string get_Name([In] int lFieldConstant);

		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern bool get_Required([In] int lFieldConstant);

		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern bool get_UpdateIfNotDirty([In] int lFieldConstant);

		/// <summary>
		/// This maps a name, sent as a BSTR, to the integer field constant that the other
		/// field-keyed members take.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern int FieldNumberFromName([In][MarshalAs(UnmanagedType.BStr)] string sName);

		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern int get_StaticTableNumber([In] int lFieldConstant);

		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern bool get_UserRequired([In] int lFieldConstant);

		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern void set_UserRequired([In] int lFieldConstant, [In] bool __MIDL_0690);

		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern bool get_UserHidden([In] int lFieldConstant);

		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern void set_UserHidden([In] int lFieldConstant, [In] bool __MIDL_0692);

		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern bool get_UserLookup([In] int lFieldConstant);

		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern void set_UserLookup([In] int lFieldConstant, [In] bool __MIDL_0694);

		[MethodImpl(MethodImplOptions.InternalCall)]
		[return: MarshalAs(UnmanagedType.BStr)]
		public virtual extern string get_DisplayText([In] int lFieldConstant);

		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern void set_DisplayText([In] int lFieldConstant, [In][MarshalAs(UnmanagedType.BStr)] string __MIDL_0696);

		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern void Save();

		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern int get_UserTableNumber([In] int lFieldConstant);

		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern bool get_UserCanEdit([In] int lFieldConstant);

		[MethodImpl(MethodImplOptions.InternalCall)]
		[return: MarshalAs(UnmanagedType.BStr)]
		public virtual extern string get_DBTableName();

		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern bool get_ReadOnly([In] int lFieldConstant);

		[MethodImpl(MethodImplOptions.InternalCall)]
		[return: MarshalAs(UnmanagedType.BStr)]
		public virtual extern string get_MetaObjectName();

		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern int get_MinNumericValue([In] int lFieldConstant);

		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern int get_MaxNumericValue([In] int lFieldConstant);

		/// <summary>
		/// The second argument picks which property of the field the check is about, so one field
		/// can give different answers for different properties.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern bool get_UserCanEditProperty([In] int lFieldConstant, [In] EBBFieldProperties eFieldProperty);

		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern bool get_ValidForSystem([In] int lFieldConstant);

		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern bool get_ValidForObjectState([In] int lFieldConstant);

		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern bbMetaObjects get_MetaObjectID();

		/// <summary>
		/// This is a separate method from get_Count and uses its own interface slot. Its result is
		/// not tied to get_Count here.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern int Count();

		[MethodImpl(MethodImplOptions.InternalCall)]
		[return: MarshalAs(UnmanagedType.BStr)]
		public virtual extern string Description([In] int lRuleNumber);

		/// <summary>
		/// The parameter is marked both in and out, so the COM side may overwrite the caller's int.
		/// The Optional attribute lets late-bound callers leave it out, but C# callers must still
		/// pass a variable by ref.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern bool Valid([In] int lRuleNumber, [Out][In][Optional] ref int lInvalidField);

		/// <summary>
		/// As an explicit interface implementation, this entry is reached only through an
		/// IBBSearchCriteriaData reference. Calling CloseDown on the class itself reaches the
		/// public method instead.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		extern void IBBSearchCriteriaData.CloseDown();

		[MethodImpl(MethodImplOptions.InternalCall)]
		[return: MarshalAs(UnmanagedType.Interface)]
		public virtual extern IBBDataObject get_DataObject();

		/// <summary>
		/// The query object crosses as an IDispatch pointer by ref, so the COM side may replace the
		/// caller's reference as well as act on it.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern void AddCriteria([In][Out][MarshalAs(UnmanagedType.IDispatch)] ref object oSQL);

		/// <summary>
		/// Both arguments are in/out interface references, so the caller's session-context and
		/// search-screen variables may point to different objects after the call.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern void Init([In][Out][MarshalAs(UnmanagedType.Interface)] ref IBBSessionContext oSC, [In][Out][MarshalAs(UnmanagedType.Interface)] ref IBBSearchScreen oSearch);

		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern void ResetCriteria();
	}
}
