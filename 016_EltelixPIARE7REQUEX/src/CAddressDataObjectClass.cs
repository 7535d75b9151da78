/*
 * Exposes a COM address data object to .NET as an imported class. Every member is an extern
 * InternalCall stub, so the runtime forwards each call to the underlying COM object and no managed
 * logic runs here. ClassInterfaceType.None means no class interface is generated, so callers reach
 * the members through the six listed interfaces. The per-field members are keyed by an int field
 * constant, and the get_ and set_ pairs marked SpecialName are the accessors of COM properties.
 * Strings cross as BSTRs and object values as VARIANTs, and a failing HRESULT surfaces as a .NET
 * exception rather than a return code.
 */
using Eltelix.PIA.RE7.BBInterfaces;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace Eltelix.PIA.RE7.REQUEX;

[ComImport]
[Guid("BB37B8D6-8ECB-482D-AD32-36C4CC0F4363")]
[ClassInterface(ClassInterfaceType.None)]
public partial class CAddressDataObjectClass : _CAddressDataObject, CAddressDataObject, IBBStaticDataServer, IBBDataObject, IBBMetaField, IBBQueryAddressDataObject
{
	/// <summary>
	/// The DispId fixes this method's dispatch ID for late-bound callers. The explicit
	/// IBBDataObject.Validate further down is a separate slot, reached only through an
	/// IBBDataObject reference.
	/// </summary>
	[MethodImpl(MethodImplOptions.InternalCall)]
	[DispId(1610809394)]
	public virtual extern void Validate();

	/// <summary>
	/// The result is a VARIANT that is unpacked into whatever managed type its variant type maps to
	/// (a SAFEARRAY, for example, becomes a .NET array), so callers must check the runtime type
	/// before using it.
	/// </summary>
	[MethodImpl(MethodImplOptions.InternalCall)]
	[return: MarshalAs(UnmanagedType.Struct)]
	public virtual extern object StaticGetTableDataArray([In] int StaticTableNum);

	/// <summary>
	/// C# bakes optional defaults into the call site, so a caller that omits the argument passes
	/// false.
	/// </summary>
	[MethodImpl(MethodImplOptions.InternalCall)]
	public virtual extern void QuickView([In] bool bNonModal = false);

	/// <summary>
	/// An interface result comes back as a runtime-callable wrapper, and a null COM pointer arrives
	/// as null.
	/// </summary>
	[MethodImpl(MethodImplOptions.InternalCall)]
	[return: MarshalAs(UnmanagedType.Interface)]
	[SpecialName]
	public virtual extern IBBDeletionRule get_DeletionRules();

	/// <summary>
	/// This is the setter half of an indexed property: the field constant selects the field and the
	/// bool is the new value. get_FieldIsDirty reads the same property per field.
	/// </summary>
	[MethodImpl(MethodImplOptions.InternalCall)]
	[SpecialName]
	public virtual extern void set_FieldIsDirty([In] int lFieldConstant, [In] bool __MIDL_0646);

	/// <summary>
	/// This is the setter paired with get_NotYetInDatabase further down.
	/// </summary>
	[MethodImpl(MethodImplOptions.InternalCall)]
	[SpecialName]
	public virtual extern void set_NotYetInDatabase([In] bool __MIDL_0649);

	[MethodImpl(MethodImplOptions.InternalCall)]
	[SpecialName]
	public virtual extern bool get_FieldIsDirty([In] int lFieldConstant);

	[MethodImpl(MethodImplOptions.InternalCall)]
	[SpecialName]
	public virtual extern bool get_Initialized();

	[MethodImpl(MethodImplOptions.InternalCall)]
	[SpecialName]
	[return: MarshalAs(UnmanagedType.Interface)]
	public virtual extern IBBMetaField get_MetaField();

	[MethodImpl(MethodImplOptions.InternalCall)]
	[SpecialName]
	public virtual extern bool get_NotYetInDatabase();

	[MethodImpl(MethodImplOptions.InternalCall)]
	[SpecialName]
	[return: MarshalAs(UnmanagedType.BStr)]
	public virtual extern string get_OBJECTNAME();

	[MethodImpl(MethodImplOptions.InternalCall)]
	[SpecialName]
	[return: MarshalAs(UnmanagedType.Interface)]
	public virtual extern IBBSpecificRule get_SpecificRules();

	[MethodImpl(MethodImplOptions.InternalCall)]
	[SpecialName]
	public virtual extern void set_Tag([In][MarshalAs(UnmanagedType.BStr)] string __MIDL_0653);

	[MethodImpl(MethodImplOptions.InternalCall)]
	[SpecialName]
	[return: MarshalAs(UnmanagedType.BStr)]
	public virtual extern string get_Tag();

	/// <summary>
	/// This explicit implementation can be called only through an IBBDataObject reference and
	/// dispatches through that interface's vtable, separately from the public Validate.
	/// </summary>
	[MethodImpl(MethodImplOptions.InternalCall)]
	extern void IBBDataObject.Validate();

	[MethodImpl(MethodImplOptions.InternalCall)]
	[SpecialName]
	public virtual extern bool get_Dirty();

	/// <summary>
	/// The value is marshalled as a VARIANT whose type follows the managed value passed in: an int
	/// becomes VT_I4, a string VT_BSTR and null VT_EMPTY. get_Fields returns values the same way.
	/// </summary>
	[MethodImpl(MethodImplOptions.InternalCall)]
	[SpecialName]
	public virtual extern void set_Fields([In] int lFieldConstant, [In][MarshalAs(UnmanagedType.Struct)] object __MIDL_0656);

	[MethodImpl(MethodImplOptions.InternalCall)]
	[SpecialName]
	[return: MarshalAs(UnmanagedType.Struct)]
	public virtual extern object get_Fields([In] int lFieldConstant);

	[MethodImpl(MethodImplOptions.InternalCall)]
	public virtual extern void CloseDown();

	[MethodImpl(MethodImplOptions.InternalCall)]
	public virtual extern void ValidateField([In] int lFieldConstant);

	/// <summary>
	/// Begin, Commit and Rollback take no arguments and return nothing. The only transaction state
	/// visible from this class is get_FieldsTransactionIsDirty.
	/// </summary>
	[MethodImpl(MethodImplOptions.InternalCall)]
	public virtual extern void BeginFieldsTransaction();

	[MethodImpl(MethodImplOptions.InternalCall)]
	public virtual extern void CommitFieldsTransaction();

	[MethodImpl(MethodImplOptions.InternalCall)]
	public virtual extern void RollbackFieldsTransaction();

	[MethodImpl(MethodImplOptions.InternalCall)]
	[SpecialName]
	public virtual extern bool get_FieldsTransactionIsDirty();

	/// <summary>
	/// get_Count takes no parameter, unlike most of the getters below, which are keyed by a field
	/// constant.
	/// </summary>
	[MethodImpl(MethodImplOptions.InternalCall)]
	[SpecialName]
	public virtual extern int get_Count();

	[MethodImpl(MethodImplOptions.InternalCall)]
	[SpecialName]
	[return: MarshalAs(UnmanagedType.BStr)]
	public virtual extern string get_DBFieldName([In] int lFieldConstant);

	/// <summary>
	/// The default comes back as a VARIANT, so its managed type can differ from one field to
	/// another.
	/// </summary>
	[MethodImpl(MethodImplOptions.InternalCall)]
	[SpecialName]
	[return: MarshalAs(UnmanagedType.Struct)]
	public virtual extern object get_DefaultValue([In] int lFieldConstant);

	[MethodImpl(MethodImplOptions.InternalCall)]
	[SpecialName]
	public virtual extern bool get_FieldIsForeignKey([In] int lFieldConstant);

	[MethodImpl(MethodImplOptions.InternalCall)]
	[SpecialName]
	public virtual extern EFormatDescriptors get_FormatDescriptor([In] int lFieldConstant);

	[MethodImpl(MethodImplOptions.InternalCall)]
	[SpecialName]
	public virtual extern int get_MaxFieldLength([In] int lFieldConstant);

	[MethodImpl(MethodImplOptions.InternalCall)]
	[SpecialName]
	public virtual extern int get_SpecialFieldNumber([In] EBBSpecialFields SpecialField);

	[MethodImpl(MethodImplOptions.InternalCall)]
	[SpecialName]
	public virtual extern int get_TableNumber([In] int lFieldConstant);

	[MethodImpl(MethodImplOptions.InternalCall)]
	[SpecialName]
	[return: MarshalAs(UnmanagedType.BStr)]
	public virtual extern string get_Name([In] int lFieldConstant);

	[MethodImpl(MethodImplOptions.InternalCall)]
	[SpecialName]
	public virtual extern bool get_Required([In] int lFieldConstant);

	[MethodImpl(MethodImplOptions.InternalCall)]
	[SpecialName]
	public virtual extern bool get_UpdateIfNotDirty([In] int lFieldConstant);

	/// <summary>
	/// This is the only member here that takes a field name rather than a number. It passes the
	/// name as a BSTR and gets an int back from the COM side.
	/// </summary>
	[MethodImpl(MethodImplOptions.InternalCall)]
	public virtual extern int FieldNumberFromName([In][MarshalAs(UnmanagedType.BStr)] string sName);

	[MethodImpl(MethodImplOptions.InternalCall)]
	[SpecialName]
	public virtual extern int get_StaticTableNumber([In] int lFieldConstant);

	[MethodImpl(MethodImplOptions.InternalCall)]
	[SpecialName]
	public virtual extern bool get_UserRequired([In] int lFieldConstant);

	/// <summary>
	/// UserRequired, UserHidden, UserLookup and DisplayText are each read/write indexed properties
	/// keyed by field constant, and the __MIDL parameter carries the value being set.
	/// </summary>
	[MethodImpl(MethodImplOptions.InternalCall)]
	[SpecialName]
	public virtual extern void set_UserRequired([In] int lFieldConstant, [In] bool __MIDL_0690);

	[MethodImpl(MethodImplOptions.InternalCall)]
	[SpecialName]
	public virtual extern bool get_UserHidden([In] int lFieldConstant);

	[MethodImpl(MethodImplOptions.InternalCall)]
	[SpecialName]
	public virtual extern void set_UserHidden([In] int lFieldConstant, [In] bool __MIDL_0692);

	[MethodImpl(MethodImplOptions.InternalCall)]
	[SpecialName]
	public virtual extern bool get_UserLookup([In] int lFieldConstant);

	[MethodImpl(MethodImplOptions.InternalCall)]
	[SpecialName]
	public virtual extern void set_UserLookup([In] int lFieldConstant, [In] bool __MIDL_0694);

	[MethodImpl(MethodImplOptions.InternalCall)]
	[SpecialName]
	[return: MarshalAs(UnmanagedType.BStr)]
	public virtual extern string get_DisplayText([In] int lFieldConstant);

	[MethodImpl(MethodImplOptions.InternalCall)]
	[SpecialName]
	public virtual extern void set_DisplayText([In] int lFieldConstant, [In][MarshalAs(UnmanagedType.BStr)] string __MIDL_0696);

	/// <summary>
	/// Save returns nothing, so a failure on the COM side reaches the caller only as an exception.
	/// </summary>
	[MethodImpl(MethodImplOptions.InternalCall)]
	public virtual extern void Save();

	[MethodImpl(MethodImplOptions.InternalCall)]
	[SpecialName]
	public virtual extern int get_UserTableNumber([In] int lFieldConstant);

	[MethodImpl(MethodImplOptions.InternalCall)]
	[SpecialName]
	public virtual extern bool get_UserCanEdit([In] int lFieldConstant);

	[MethodImpl(MethodImplOptions.InternalCall)]
	[SpecialName]
	[return: MarshalAs(UnmanagedType.BStr)]
	public virtual extern string get_DBTableName();

	[MethodImpl(MethodImplOptions.InternalCall)]
	[SpecialName]
	public virtual extern bool get_ReadOnly([In] int lFieldConstant);

	[MethodImpl(MethodImplOptions.InternalCall)]
	[SpecialName]
	[return: MarshalAs(UnmanagedType.BStr)]
	public virtual extern string get_MetaObjectName();

	[MethodImpl(MethodImplOptions.InternalCall)]
	[SpecialName]
	public virtual extern int get_MinNumericValue([In] int lFieldConstant);

	[MethodImpl(MethodImplOptions.InternalCall)]
	[SpecialName]
	public virtual extern int get_MaxNumericValue([In] int lFieldConstant);

	/// <summary>
	/// Unlike the other per-field getters, this one is keyed by both a field constant and an
	/// EBBFieldProperties value.
	/// </summary>
	[MethodImpl(MethodImplOptions.InternalCall)]
	[SpecialName]
	public virtual extern bool get_UserCanEditProperty([In] int lFieldConstant, [In] EBBFieldProperties eFieldProperty);

	[MethodImpl(MethodImplOptions.InternalCall)]
	[SpecialName]
	public virtual extern bool get_ValidForSystem([In] int lFieldConstant);

	[MethodImpl(MethodImplOptions.InternalCall)]
	[SpecialName]
	public virtual extern bool get_ValidForObjectState([In] int lFieldConstant);

	[MethodImpl(MethodImplOptions.InternalCall)]
	[SpecialName]
	public virtual extern bbMetaObjects get_MetaObjectID();

	/// <summary>
	/// The returned wrapper's COM reference is released when .NET garbage collection finalizes it,
	/// unless a caller releases it explicitly.
	/// </summary>
	[MethodImpl(MethodImplOptions.InternalCall)]
	[SpecialName]
	[return: MarshalAs(UnmanagedType.Interface)]
	public virtual extern IBBStandardCollection get_IndAddressTypes();
}
