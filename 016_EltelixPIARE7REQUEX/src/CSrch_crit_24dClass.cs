/*
 * Declares a .NET wrapper for a COM-creatable class, with no managed logic of its own. Every
 * member is an extern runtime stub: the CLR forwards each call to the matching method of the COM
 * object and marshals the arguments and results in both directions. Creating the class with new
 * makes the runtime activate the COM object named by the class GUID, and all state lives in that
 * native object. Most members take an int lFieldConstant to pick a field for value, dirty-flag or
 * metadata access; the rest cover transactions, validation rules, saving and search setup. The
 * code here enforces no call order.
 */
namespace Eltelix.PIA.RE7.REQUEX
{
	using System;
	using System.Runtime.CompilerServices;
	using System.Runtime.InteropServices;
	using System.ComponentModel;
	
	
	[ComImport()]
	[Guid("5858DBB4-4B9B-11D4-80B5-00B0D0119B1C")]
	[TypeLibType(TypeLibTypeFlags.FCanCreate)]
	[ClassInterface(ClassInterfaceType.None)]
	public partial class CSrch_crit_24dClass : _CSrch_crit_24d, CSrch_crit_24d, Eltelix.PIA.RE7.IObjectSafety.IObjectSafety, Eltelix.PIA.RE7.BBInterfaces.IBBDataObject, Eltelix.PIA.RE7.BBInterfaces.IBBMetaField, Eltelix.PIA.RE7.BBInterfaces.IBBSpecificRule, Eltelix.PIA.RE7.BBInterfaces.IBBSearchCriteriaData
	{
		
		/// <summary>
		/// riid comes in as a plain int rather than a Guid. The two option values go by ref, so the
		/// COM side receives the addresses of the caller's ints.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void GetInterfaceSafetyOptions ([In] int riid, [In] ref  int pdwSupportedOptions, [In] ref  int pdwEnabledOptions) ;
		
		/// <summary>
		/// Unlike the getter above, all three values travel by value. A failing HRESULT from the
		/// COM side surfaces as an exception rather than a return code.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void SetInterfaceSafetyOptions ([In] int riid, [In] int dwOptionsSetMask, [In] int dwEnabledOptions) ;
		
		/// <summary>
		/// The default of false is compiled into each caller, so calling QuickView() with no
		/// argument passes false.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void QuickView ([In] bool bNonModal = false) ;
		
		/// <summary>
		/// The returned COM interface pointer is wrapped in a runtime callable wrapper, and a null
		/// pointer arrives as null.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		[return: MarshalAs(UnmanagedType.Interface)]
		public virtual extern Eltelix.PIA.RE7.BBInterfaces.IBBDeletionRule get_DeletionRules () ;
		
		/// <summary>
		/// Stores a flag for the field chosen by lFieldConstant. The bool is marshalled as a
		/// VARIANT_BOOL, and get_FieldIsDirty below reads the same per-field setting.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void set_FieldIsDirty ([In] int lFieldConstant, [In] bool __MIDL_0646) ;
		
		/// <summary>
		/// Object-wide flag, with no field constant, read back by get_NotYetInDatabase.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void set_NotYetInDatabase ([In] bool __MIDL_0649) ;
		
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern bool get_FieldIsDirty ([In] int lFieldConstant) ;
		
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern bool get_Initialized () ;
		
		/// <summary>
		/// Returns an interface of the same kind this class itself implements, wrapped like any
		/// other COM pointer.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		[return: MarshalAs(UnmanagedType.Interface)]
		public virtual extern Eltelix.PIA.RE7.BBInterfaces.IBBMetaField get_MetaField () ;
		
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern bool get_NotYetInDatabase () ;
		
		/// <summary>
		/// The marshaller copies the returned BSTR into a managed string and releases the native
		/// copy.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		[return: MarshalAs(UnmanagedType.BStr)]
		public virtual extern string get_OBJECTNAME () ;
		
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		[return: MarshalAs(UnmanagedType.Interface)]
		public virtual extern Eltelix.PIA.RE7.BBInterfaces.IBBSpecificRule get_SpecificRules () ;
		
		/// <summary>
		/// Setter half of the Tag pair. The managed string is passed to the COM side as a BSTR.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void set_Tag ([In][MarshalAs(UnmanagedType.BStr)] string __MIDL_0653) ;
		
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		[return: MarshalAs(UnmanagedType.BStr)]
		public virtual extern string get_Tag () ;
		
		/// <summary>
		/// Takes and returns nothing. Any validation failure can reach the caller only as an
		/// exception raised from a failing HRESULT.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void Validate () ;
		
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern bool get_Dirty () ;
		
		/// <summary>
		/// The value is marshalled as a VARIANT. For example, a boxed int becomes VT_I4, a string
		/// VT_BSTR and null VT_EMPTY, so the COM side sees the runtime type of whatever is passed.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void set_Fields ([In] int lFieldConstant, [In][MarshalAs(UnmanagedType.Struct)] object __MIDL_0656) ;
		
		/// <summary>
		/// Returns the field's VARIANT converted back to a managed object. The caller must cast it
		/// to the expected type.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		[return: MarshalAs(UnmanagedType.Struct)]
		public virtual extern object get_Fields ([In] int lFieldConstant) ;
		
		/// <summary>
		/// This is the public CloseDown. The IBBSearchCriteriaData version below is a separate
		/// explicit implementation.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void CloseDown () ;
		
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void ValidateField ([In] int lFieldConstant) ;
		
		/// <summary>
		/// Begin, Commit and Rollback take no arguments and return nothing. Nothing here checks
		/// that they are paired or nested correctly.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void BeginFieldsTransaction () ;
		
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void CommitFieldsTransaction () ;
		
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void RollbackFieldsTransaction () ;
		
		/// <summary>
		/// Reports a dirty state separate from get_Dirty and the per-field get_FieldIsDirty.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern bool get_FieldsTransactionIsDirty () ;
		
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern int get_Count () ;
		
		/// <summary>
		/// This and the getters that follow are keyed by the same int lFieldConstant and return
		/// per-field metadata as strings, VARIANTs, bools or ints.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		[return: MarshalAs(UnmanagedType.BStr)]
		public virtual extern string get_DBFieldName ([In] int lFieldConstant) ;
		
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		[return: MarshalAs(UnmanagedType.Struct)]
		public virtual extern object get_DefaultValue ([In] int lFieldConstant) ;
		
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern bool get_FieldIsForeignKey ([In] int lFieldConstant) ;
		
		/// <summary>
		/// The enum result is carried across as its underlying integer.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern Eltelix.PIA.RE7.BBInterfaces.EFormatDescriptors get_FormatDescriptor ([In] int lFieldConstant) ;
		
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern int get_MaxFieldLength ([In] int lFieldConstant) ;
		
		/// <summary>
		/// The only metadata getter keyed by an enum rather than a field constant. The enum is
		/// passed as its underlying int.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern int get_SpecialFieldNumber ([In] Eltelix.PIA.RE7.BBInterfaces.EBBSpecialFields SpecialField) ;
		
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern int get_TableNumber ([In] int lFieldConstant) ;
		
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		[return: MarshalAs(UnmanagedType.BStr)]
		public virtual extern string get_Name ([In] int lFieldConstant) ;
		
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern bool get_Required ([In] int lFieldConstant) ;
		
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern bool get_UpdateIfNotDirty ([In] int lFieldConstant) ;
		
		/// <summary>
		/// Maps a BSTR name to an int, the same type that the lFieldConstant parameters take. The
		/// mapping itself lives in the COM object.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern int FieldNumberFromName ([In][MarshalAs(UnmanagedType.BStr)] string sName) ;
		
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern int get_StaticTableNumber ([In] int lFieldConstant) ;
		
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern bool get_UserRequired ([In] int lFieldConstant) ;
		
		/// <summary>
		/// Each User* setter has a matching getter keyed by the same field constant, with the bool
		/// sent as a VARIANT_BOOL.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void set_UserRequired ([In] int lFieldConstant, [In] bool __MIDL_0690) ;
		
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern bool get_UserHidden ([In] int lFieldConstant) ;
		
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void set_UserHidden ([In] int lFieldConstant, [In] bool __MIDL_0692) ;
		
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern bool get_UserLookup ([In] int lFieldConstant) ;
		
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void set_UserLookup ([In] int lFieldConstant, [In] bool __MIDL_0694) ;
		
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		[return: MarshalAs(UnmanagedType.BStr)]
		public virtual extern string get_DisplayText ([In] int lFieldConstant) ;
		
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void set_DisplayText ([In] int lFieldConstant, [In][MarshalAs(UnmanagedType.BStr)] string __MIDL_0696) ;
		
		/// <summary>
		/// Takes no arguments. Any failure surfaces as an exception, not a return value.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void Save () ;
		
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern int get_UserTableNumber ([In] int lFieldConstant) ;
		
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern bool get_UserCanEdit ([In] int lFieldConstant) ;
		
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		[return: MarshalAs(UnmanagedType.BStr)]
		public virtual extern string get_DBTableName () ;
		
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern bool get_ReadOnly ([In] int lFieldConstant) ;
		
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		[return: MarshalAs(UnmanagedType.BStr)]
		public virtual extern string get_MetaObjectName () ;
		
		/// <summary>
		/// The minimum and maximum are plain 32-bit ints, so neither limit can fall outside the
		/// Int32 range.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern int get_MinNumericValue ([In] int lFieldConstant) ;
		
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern int get_MaxNumericValue ([In] int lFieldConstant) ;
		
		/// <summary>
		/// Keyed by both a field constant and an enum value, so one field can answer differently
		/// for each property.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern bool get_UserCanEditProperty ([In] int lFieldConstant, [In] Eltelix.PIA.RE7.BBInterfaces.EBBFieldProperties eFieldProperty) ;
		
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern bool get_ValidForSystem ([In] int lFieldConstant) ;
		
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern bool get_ValidForObjectState ([In] int lFieldConstant) ;
		
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern Eltelix.PIA.RE7.BBInterfaces.bbMetaObjects get_MetaObjectID () ;
		
		/// <summary>
		/// A method distinct from get_Count above, with no arguments and its own int result.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern int Count () ;
		
		/// <summary>
		/// The rule is chosen by an int lRuleNumber, not by a field constant.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		[return: MarshalAs(UnmanagedType.BStr)]
		public virtual extern string Description ([In] int lRuleNumber) ;
		
		/// <summary>
		/// lInvalidField is marked optional and passed [In][Out] by ref, so any value the COM side
		/// writes comes back in the caller's variable.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern bool Valid ([In] int lRuleNumber,  [In][Out][Optional] ref  int lInvalidField) ;
		
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		[return: MarshalAs(UnmanagedType.Interface)]
		public virtual extern Eltelix.PIA.RE7.BBInterfaces.IBBDataObject get_DataObject () ;
		
		/// <summary>
		/// An explicit interface implementation, so it runs only through an IBBSearchCriteriaData
		/// reference. Calling CloseDown on the class itself reaches the public method above.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		extern void Eltelix.PIA.RE7.BBInterfaces.IBBSearchCriteriaData.CloseDown () ;
		
		/// <summary>
		/// oSQL must expose IDispatch and goes by ref in and out. The COM side may hand back a
		/// different object in the same variable.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void AddCriteria ( [In][Out][MarshalAs(UnmanagedType.IDispatch)] ref  object oSQL) ;
		
		/// <summary>
		/// Both interface references go by ref, so the COM side can replace either one and the
		/// caller sees the replacement.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void Init ( [In][Out][MarshalAs(UnmanagedType.Interface)] ref  Eltelix.PIA.RE7.BBInterfaces.IBBSessionContext oSC,  [In][Out][MarshalAs(UnmanagedType.Interface)] ref  Eltelix.PIA.RE7.BBInterfaces.IBBSearchScreen oSearch) ;
		
		/// <summary>
		/// Takes no arguments and returns nothing.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void ResetCriteria () ;
	}
}
