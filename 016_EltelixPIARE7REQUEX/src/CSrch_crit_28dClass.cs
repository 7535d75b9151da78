/*
 * Exposes a COM-creatable coclass, identified by the GUID below, as a managed class that
 * implements a search-criteria interface along with data-object, metadata, rule, object-safety and
 * static-data interfaces. No method has a managed body. Each is an InternalCall extern, so every
 * call is forwarded through COM to the underlying object, with strings marshalled as BSTRs, object
 * values as VARIANTs and interface results as COM interface pointers. Any state the methods read
 * or change lives in that COM object, not in this class.
 */
using Eltelix.PIA.RE7.BBInterfaces;
using Eltelix.PIA.RE7.IObjectSafety;
using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace Eltelix.PIA.RE7.REQUEX;

[ComImport,
 Guid("2205935A-659B-11D5-8044-00E0290ECC04"), ClassInterface(ClassInterfaceType.None),
 TypeLibType(TypeLibTypeFlags.FCanCreate)]
public partial class CSrch_crit_28dClass : _CSrch_crit_28d, CSrch_crit_28d, IBBSearchCriteriaData, IBBDataObject,
    IBBMetaField, IBBSpecificRule, Eltelix.PIA.RE7.IObjectSafety.IObjectSafety, IBBStaticDataServer
{
    // Methods
    [MethodImpl(MethodImplOptions.InternalCall)]
    public virtual extern void CloseDown();
    /// <summary>
    /// The returned COM interface pointer arrives wrapped as an IBBDataObject, so callers get the
    /// data-object members without a cast.
    /// </summary>
    [MethodImpl(MethodImplOptions.InternalCall)]
    [return: MarshalAs(UnmanagedType.Interface)]
    public virtual extern IBBDataObject get_DataObject();
    /// <summary>
    /// oSQL travels as an IDispatch pointer in both directions because it is ref and In/Out. The
    /// COM side may replace the object, and the caller's variable holds whatever reference comes
    /// back.
    /// </summary>
    [MethodImpl(MethodImplOptions.InternalCall)]
    public virtual extern void AddCriteria([In, Out, MarshalAs(UnmanagedType.IDispatch)] ref object oSQL);
    /// <summary>
    /// Both arguments are ref with In and Out, so the caller must pass assignable variables. After
    /// the call those variables hold whatever interface references the COM side leaves in them.
    /// </summary>
    [MethodImpl(MethodImplOptions.InternalCall)]
    public virtual extern void Init([In, Out, MarshalAs(UnmanagedType.Interface)] ref IBBSessionContext oSC, [In, Out, MarshalAs(UnmanagedType.Interface)] ref IBBSearchScreen oSearch);
    [MethodImpl(MethodImplOptions.InternalCall)]
    public virtual extern void ResetCriteria();
    /// <summary>
    /// When the caller omits bNonModal, the compiler supplies false at the call site.
    /// </summary>
    [MethodImpl(MethodImplOptions.InternalCall)]
    public virtual extern void QuickView([In] bool bNonModal = false);
    [MethodImpl(MethodImplOptions.InternalCall)]
    [return: MarshalAs(UnmanagedType.Interface)]
    public virtual extern IBBDeletionRule get_DeletionRules();
    /// <summary>
    /// Property setters and getters appear in accessor form, such as set_FieldIsDirty and
    /// get_FieldIsDirty. Indexed ones pick their field by the int passed as lFieldConstant.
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
    /// <summary>
    /// The BSTR result is converted to a managed string on return.
    /// </summary>
    [MethodImpl(MethodImplOptions.InternalCall)]
    [return: MarshalAs(UnmanagedType.BStr)]
    public virtual extern string get_OBJECTNAME();
    [MethodImpl(MethodImplOptions.InternalCall)]
    [return: MarshalAs(UnmanagedType.Interface)]
    public virtual extern IBBSpecificRule get_SpecificRules();
    [MethodImpl(MethodImplOptions.InternalCall)]
    public virtual extern void set_Tag([In, MarshalAs(UnmanagedType.BStr)] string __MIDL_0653);
    [MethodImpl(MethodImplOptions.InternalCall)]
    [return: MarshalAs(UnmanagedType.BStr)]
    public virtual extern string get_Tag();
    [MethodImpl(MethodImplOptions.InternalCall)]
    public virtual extern void Validate();
    [MethodImpl(MethodImplOptions.InternalCall)]
    public virtual extern bool get_Dirty();
    /// <summary>
    /// The value goes out as a VARIANT, so its VARIANT type comes from the managed type passed in.
    /// For example, a boxed int is sent as a 4-byte integer VARIANT.
    /// </summary>
    [MethodImpl(MethodImplOptions.InternalCall)]
    public virtual extern void set_Fields([In] int lFieldConstant, [In, MarshalAs(UnmanagedType.Struct)] object __MIDL_0656);
    /// <summary>
    /// The VARIANT result is returned as object, and callers must cast or unbox it to the type it
    /// actually holds.
    /// </summary>
    [MethodImpl(MethodImplOptions.InternalCall)]
    [return: MarshalAs(UnmanagedType.Struct)]
    public virtual extern object get_Fields([In] int lFieldConstant);

    // Methods
    [MethodImpl(MethodImplOptions.InternalCall)]
    extern void IBBDataObject.CloseDown();
    /// <summary>
    /// This group, down to get_MetaObjectID, carries the members that take a per-field int
    /// constant, plus the field-transaction, save and table-name members.
    /// </summary>
    [MethodImpl(MethodImplOptions.InternalCall)]
    public virtual extern void ValidateField([In] int lFieldConstant);
    [MethodImpl(MethodImplOptions.InternalCall)]
    public virtual extern void BeginFieldsTransaction();
    [MethodImpl(MethodImplOptions.InternalCall)]
    public virtual extern void CommitFieldsTransaction();
    [MethodImpl(MethodImplOptions.InternalCall)]
    public virtual extern void RollbackFieldsTransaction();
    [MethodImpl(MethodImplOptions.InternalCall)]
    public virtual extern bool get_FieldsTransactionIsDirty();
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
    /// The enum result is marshalled as its underlying integer, so the COM side can return a value
    /// that no named member covers.
    /// </summary>
    [MethodImpl(MethodImplOptions.InternalCall)]
    public virtual extern EFormatDescriptors get_FormatDescriptor([In] int lFieldConstant);
    [MethodImpl(MethodImplOptions.InternalCall)]
    public virtual extern int get_MaxFieldLength([In] int lFieldConstant);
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
    /// The name is sent as a BSTR. The result is an int of the same kind the lFieldConstant
    /// parameters take.
    /// </summary>
    [MethodImpl(MethodImplOptions.InternalCall)]
    public virtual extern int FieldNumberFromName([In, MarshalAs(UnmanagedType.BStr)] string sName);
    [MethodImpl(MethodImplOptions.InternalCall)]
    public virtual extern int get_StaticTableNumber([In] int lFieldConstant);
    [MethodImpl(MethodImplOptions.InternalCall)]
    public virtual extern bool get_UserRequired([In] int lFieldConstant);
    /// <summary>
    /// The UserRequired, UserHidden and UserLookup setters pass the field constant first and the
    /// new flag second, matching their getters.
    /// </summary>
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
    /// <summary>
    /// The text is sent as a BSTR alongside the field constant and is read back through
    /// get_DisplayText.
    /// </summary>
    [MethodImpl(MethodImplOptions.InternalCall)]
    public virtual extern void set_DisplayText([In] int lFieldConstant, [In, MarshalAs(UnmanagedType.BStr)] string __MIDL_0696);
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
    [MethodImpl(MethodImplOptions.InternalCall)]
    public virtual extern bool get_UserCanEditProperty([In] int lFieldConstant, [In] EBBFieldProperties eFieldProperty);
    [MethodImpl(MethodImplOptions.InternalCall)]
    public virtual extern bool get_ValidForSystem([In] int lFieldConstant);
    [MethodImpl(MethodImplOptions.InternalCall)]
    public virtual extern bool get_ValidForObjectState([In] int lFieldConstant);
    /// <summary>
    /// The result arrives as the bbMetaObjects enum and is marshalled from its underlying integer.
    /// </summary>
    [MethodImpl(MethodImplOptions.InternalCall)]
    public virtual extern bbMetaObjects get_MetaObjectID();
    /// <summary>
    /// Count, Description and Valid take or return rule numbers, kept separate from the int field
    /// constants used by the members above.
    /// </summary>
    [MethodImpl(MethodImplOptions.InternalCall)]
    public virtual extern int Count();
    [MethodImpl(MethodImplOptions.InternalCall)]
    [return: MarshalAs(UnmanagedType.BStr)]
    public virtual extern string Description([In] int lRuleNumber);
    /// <summary>
    /// lInvalidField is In/Out, so the COM side can write an int back into the caller's variable
    /// alongside the bool result.
    /// </summary>
    [MethodImpl(MethodImplOptions.InternalCall)]
    public virtual extern bool Valid([In] int lRuleNumber, [In, Out, Optional] ref int lInvalidField);

    // Methods
    [MethodImpl(MethodImplOptions.InternalCall)]
    public virtual extern void GetInterfaceSafetyOptions([In] int riid, [In] ref int pdwSupportedOptions, [In] ref int pdwEnabledOptions);
    /// <summary>
    /// The three arguments are plain ints passed by value, so nothing is written back to the
    /// caller.
    /// </summary>
    [MethodImpl(MethodImplOptions.InternalCall)]
    public virtual extern void SetInterfaceSafetyOptions([In] int riid, [In] int dwOptionsSetMask, [In] int dwEnabledOptions);
    /// <summary>
    /// The table number is passed as an int. The result comes back as a VARIANT typed object, and
    /// the caller must cast it to the type it actually holds.
    /// </summary>
    [MethodImpl(MethodImplOptions.InternalCall)]
    [return: MarshalAs(UnmanagedType.Struct)]
    public virtual extern object StaticGetTableDataArray([In] int StaticTableNum);
}
