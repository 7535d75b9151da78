/*
 * Exposes a COM class to managed code. Every member is extern with InternalCall, so each call is
 * forwarded through COM interop to the native object identified by the Guid, and no managed body
 * runs. The class implements its own interfaces plus several BBInterfaces contracts, and explicit
 * implementations keep apart members that two contracts name alike. SpecialName accessors are the
 * get_/set_ halves of COM properties, many of them indexed by an int field constant. No state is
 * kept on the managed side, so any call order the object needs is enforced only in native code.
 */
using System;
using System.Runtime.InteropServices;
using System.Runtime.CompilerServices;

namespace Eltelix.PIA.RE7.REQUEX
{
	[Guid("60A72BA0-B817-40EF-B337-0DFB3B7C66F9")]
	[ComImport]
	[ClassInterface(ClassInterfaceType.None)]
	public partial class CQueryCategoryClass : _CQueryCategory, CQueryCategory, BBInterfaces.IBBPermissionInfo, BBInterfaces.IBBDataObject, BBInterfaces.IBBMetaField, BBInterfaces.IBBSpecificRule, BBInterfaces.IBBUIConfirmed, BBInterfaces.IBBDeletionRule, BBInterfaces.IBBMetaProperty
	{
		// Methods
		[DispId(0x60070030)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern bool CanBeDeleted([In] [Out] [Optional] ref BBInterfaces.bbCantSaveReasons lDeniedReason, [MarshalAs(UnmanagedType.BStr)] [In] [Out] [Optional] ref string sDeniedMsg);
		/// <summary>
		/// CanBeSaved has the same shape as CanBeDeleted. Both return a bool and pass the reason
		/// and message by reference in both directions, so the callee can write back into the
		/// caller's variables.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(0x60070031)]
		public virtual extern bool CanBeSaved([In] [Out] [Optional] ref BBInterfaces.bbCantSaveReasons lDeniedReason, [MarshalAs(UnmanagedType.BStr)] [In] [Out] [Optional] ref string sDeniedMsg);

		/// <summary>
		/// A call through an IBBPermissionInfo reference lands here, while a call through the class
		/// reference binds to the public virtual CanBeSaved above. Both are extern, so interop, not
		/// managed code, decides which native entry each one reaches.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		extern bool BBInterfaces.IBBPermissionInfo.CanBeSaved([In] [Out] [Optional] ref BBInterfaces.bbCantSaveReasons lDeniedReason, [MarshalAs(UnmanagedType.BStr)] [Optional] [Out] [In] ref string sDeniedMsg);
		/// <summary>
		/// This is the same split for CanBeDeleted; unlike the public versions, these explicit
		/// members carry no DispId attribute.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		extern bool BBInterfaces.IBBPermissionInfo.CanBeDeleted([In] [Out] [Optional] ref BBInterfaces.bbCantSaveReasons lDeniedReason, [MarshalAs(UnmanagedType.BStr)] [Optional] [Out] [In] ref string sDeniedMsg);

		/// <summary>
		/// C# inserts the default of false at each call site at compile time, so omitting the
		/// argument passes false to the native method.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern void QuickView([In] bool bNonModal = false);

		/// <summary>
		/// The result is marshaled as an interface pointer and reaches the caller as a managed
		/// wrapper object.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		[SpecialName]
		[return: MarshalAs(UnmanagedType.Interface)]
		public virtual extern BBInterfaces.IBBDeletionRule get_DeletionRules();

		/// <summary>
		/// This is an indexed property setter: lFieldConstant selects the field and the bool is the
		/// new flag. get_FieldIsDirty below reads the same index.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		[SpecialName]
		public virtual extern void set_FieldIsDirty([In] int lFieldConstant, [In] bool __MIDL_0646);

		[SpecialName]
		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern void set_NotYetInDatabase([In] bool __MIDL_0649);

		[SpecialName]
		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern bool get_FieldIsDirty([In] int lFieldConstant);
		[SpecialName]
		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern bool get_Initialized();

		[SpecialName]
		[MethodImpl(MethodImplOptions.InternalCall)]
		[return: MarshalAs(UnmanagedType.Interface)]
		public virtual extern BBInterfaces.IBBMetaField get_MetaField();

		[SpecialName]
		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern bool get_NotYetInDatabase();

		/// <summary>
		/// Strings in this class are marshaled as BSTR in both directions, and the interop layer
		/// converts each returned BSTR into a managed string.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		[return: MarshalAs(UnmanagedType.BStr)]
		[SpecialName]
		public virtual extern string get_OBJECTNAME();

		[MethodImpl(MethodImplOptions.InternalCall)]
		[SpecialName]
		[return: MarshalAs(UnmanagedType.Interface)]
		public virtual extern BBInterfaces.IBBSpecificRule get_SpecificRules();

		[SpecialName]
		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern void set_Tag([MarshalAs(UnmanagedType.BStr)] [In] string __MIDL_0653);

		[MethodImpl(MethodImplOptions.InternalCall)]
		[SpecialName]
		[return: MarshalAs(UnmanagedType.BStr)]
		public virtual extern string get_Tag();

		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern void Validate();
		
		[MethodImpl(MethodImplOptions.InternalCall)]
		[SpecialName]
		public virtual extern bool get_Dirty();
		/// <summary>
		/// UnmanagedType.Struct on an object parameter marshals it as a COM VARIANT, so the value
		/// can be any type a VARIANT carries. Which types are accepted for a given field constant
		/// is decided natively.
		/// </summary>
		[SpecialName]
		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern void set_Fields([In] int lFieldConstant, [MarshalAs(UnmanagedType.Struct)] [In] object __MIDL_0656);

		/// <summary>
		/// The field value comes back as a VARIANT converted to a boxed managed object, so callers
		/// must cast it or test its runtime type. get_DefaultValue uses the same marshaling.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		[SpecialName]
		[return: MarshalAs(UnmanagedType.Struct)]
		public virtual extern object get_Fields([In] int lFieldConstant);
		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern void CloseDown();
		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern void ValidateField([In] int lFieldConstant);

		/// <summary>
		/// The three fields-transaction calls have no managed body and share no managed state.
		/// Nothing here checks that Begin comes before Commit or Rollback.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern void BeginFieldsTransaction();
		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern void CommitFieldsTransaction();
		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern void RollbackFieldsTransaction();
		[SpecialName]
		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern bool get_FieldsTransactionIsDirty();
		/// <summary>
		/// get_Count is a property accessor and is distinct from the plain Count() method further
		/// down; the two reach separate native members.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		[SpecialName]
		public virtual extern int get_Count();

		[MethodImpl(MethodImplOptions.InternalCall)]
		[SpecialName]
		[return: MarshalAs(UnmanagedType.BStr)]
		public virtual extern string get_DBFieldName([In] int lFieldConstant);
		[MethodImpl(MethodImplOptions.InternalCall)]
		[SpecialName]
		[return: MarshalAs(UnmanagedType.Struct)]
		public virtual extern object get_DefaultValue([In] int lFieldConstant);
		[MethodImpl(MethodImplOptions.InternalCall)]
		[SpecialName]
		public virtual extern bool get_FieldIsForeignKey([In] int lFieldConstant);
		[MethodImpl(MethodImplOptions.InternalCall)]
		[SpecialName]
		public virtual extern BBInterfaces.EFormatDescriptors get_FormatDescriptor([In] int lFieldConstant);
		[SpecialName]
		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern int get_MaxFieldLength([In] int lFieldConstant);

		/// <summary>
		/// This takes an EBBSpecialFields value rather than a field constant and returns an int
		/// field number.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		[SpecialName]
		public virtual extern int get_SpecialFieldNumber([In] BBInterfaces.EBBSpecialFields SpecialField);
		[SpecialName]
		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern int get_TableNumber([In] int lFieldConstant);
		[MethodImpl(MethodImplOptions.InternalCall)]
		[SpecialName]
		[return: MarshalAs(UnmanagedType.BStr)]
		public virtual extern string get_Name([In] int lFieldConstant);
		[SpecialName]
		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern bool get_Required([In] int lFieldConstant);

		[SpecialName]
		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern bool get_UpdateIfNotDirty([In] int lFieldConstant);
		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern int FieldNumberFromName([MarshalAs(UnmanagedType.BStr)] [In] string sName);
		[SpecialName]
		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern int get_StaticTableNumber([In] int lFieldConstant);
		[SpecialName]
		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern bool get_UserRequired([In] int lFieldConstant);

		/// <summary>
		/// The User* accessors come in get/set pairs indexed by field constant. Each setter takes
		/// the field constant first and the new value last, which follows the COM property-put
		/// convention.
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
		[SpecialName]
		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern void set_UserLookup([In] int lFieldConstant, [In] bool __MIDL_0694);
		[return: MarshalAs(UnmanagedType.BStr)]
		[SpecialName]
		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern string get_DisplayText([In] int lFieldConstant);
		[SpecialName]
		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern void set_DisplayText([In] int lFieldConstant, [MarshalAs(UnmanagedType.BStr)] [In] string __MIDL_0696);
		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern void Save();
		[MethodImpl(MethodImplOptions.InternalCall)]
		[SpecialName]
		public virtual extern int get_UserTableNumber([In] int lFieldConstant);
		[SpecialName]
		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern bool get_UserCanEdit([In] int lFieldConstant);

		[SpecialName]
		[MethodImpl(MethodImplOptions.InternalCall)]
		[return: MarshalAs(UnmanagedType.BStr)]
		public virtual extern string get_DBTableName();
		[SpecialName]
		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern bool get_ReadOnly([In] int lFieldConstant);

		[SpecialName]
		[MethodImpl(MethodImplOptions.InternalCall)]
		[return: MarshalAs(UnmanagedType.BStr)]
		public virtual extern string get_MetaObjectName();
		[MethodImpl(MethodImplOptions.InternalCall)]
		[SpecialName]
		public virtual extern int get_MinNumericValue([In] int lFieldConstant);

		[MethodImpl(MethodImplOptions.InternalCall)]
		[SpecialName]
		public virtual extern int get_MaxNumericValue([In] int lFieldConstant);
		/// <summary>
		/// This is indexed by two arguments, a field constant and an EBBFieldProperties value, so
		/// the answer is given per field and per property.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		[SpecialName]
		public virtual extern bool get_UserCanEditProperty([In] int lFieldConstant, [In] BBInterfaces.EBBFieldProperties eFieldProperty);
		[MethodImpl(MethodImplOptions.InternalCall)]
		[SpecialName]
		public virtual extern bool get_ValidForSystem([In] int lFieldConstant);
		[SpecialName]
		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern bool get_ValidForObjectState([In] int lFieldConstant);

		[SpecialName]
		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern BBInterfaces.bbMetaObjects get_MetaObjectID();

		/// <summary>
		/// A class-typed reference binds to these public Count and Description members, while
		/// IBBDeletionRule callers are routed to the explicit versions further down.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern int Count();
		[MethodImpl(MethodImplOptions.InternalCall)]
		[return: MarshalAs(UnmanagedType.BStr)]
		public virtual extern string Description([In] int lRuleNumber);

		/// <summary>
		/// Through the by-ref lInvalidField, this can hand an int back to the caller alongside the
		/// bool result. The one-argument Valid below has no such output.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern bool Valid([In] int lRuleNumber, [In] [Out] [Optional] ref int lInvalidField);

		[SpecialName]
		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern bool get_Confirmed();
		[SpecialName]
		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern void set_Confirmed([In] bool __MIDL_0905);

		/// <summary>
		/// A reference typed as IBBDeletionRule reaches these explicit members and not the public
		/// Count and Description above, even though the signatures match.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		extern int BBInterfaces.IBBDeletionRule.Count();
		[MethodImpl(MethodImplOptions.InternalCall)]
		[return: MarshalAs(UnmanagedType.BStr)]
		extern string BBInterfaces.IBBDeletionRule.Description([In] int lRuleNumber);
		/// <summary>
		/// C# picks this overload when only the rule number is passed.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern bool Valid([In] int lRuleNumber);

		/// <summary>
		/// The property-field members take an int index and return BSTR text; PropertyCount at the
		/// end returns an int.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		[return: MarshalAs(UnmanagedType.BStr)]
		public virtual extern string PropertyFieldCaption([In] int lPropertyField);
		[MethodImpl(MethodImplOptions.InternalCall)]
		[return: MarshalAs(UnmanagedType.BStr)]
		public virtual extern string PropertyFieldValue([In] int lPropertyField);
		[return: MarshalAs(UnmanagedType.BStr)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern string PropertyTitlePrefix();
		[return: MarshalAs(UnmanagedType.BStr)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern string MainPropertyCaption();
		[MethodImpl(MethodImplOptions.InternalCall)]
		[return: MarshalAs(UnmanagedType.BStr)]
		public virtual extern string MainPropertyValue();
		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern int PropertyCount();
	}
}
