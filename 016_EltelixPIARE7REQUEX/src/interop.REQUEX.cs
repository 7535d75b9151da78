/*
 * Declares a creatable COM class, identified by its fixed GUID, so .NET code can make one with new
 * and call it through this type or any of the interfaces it lists. None of the methods has a
 * managed body: each is extern with InternalCall and Runtime code, so the runtime forwards the
 * call to the matching member of the COM object and converts arguments as the MarshalAs attributes
 * direct. Property-style members appear as get_ and set_ methods, many keyed by a 32-bit int
 * argument. A failing HRESULT from any call surfaces as an exception, because none of these
 * members uses PreserveSig. With ClassInterface set to None, no class interface is generated for
 * COM clients, who reach the object only through the listed interfaces.
 */
namespace Eltelix.PIA.RE7.REQUEX {
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    [Guid("12F65044-D7EF-11D2-BD27-00E0290E1347")]
    [ClassInterface(ClassInterfaceType.None)]
    [TypeLibType(TypeLibTypeFlags.FCanCreate)]
    [ComImport()]
    public partial class CSrch_Crit_11dClass : _CSrch_Crit_11d, CSrch_Crit_11d, Eltelix.PIA.RE7.IObjectSafety.IObjectSafety, Eltelix.PIA.RE7.BBInterfaces.IBBDataObject, Eltelix.PIA.RE7.BBInterfaces.IBBMetaField, Eltelix.PIA.RE7.BBInterfaces.IBBSpecificRule, Eltelix.PIA.RE7.BBInterfaces.IBBSearchCriteriaData, Eltelix.PIA.RE7.BBInterfaces.IBBSearchCriteriaDataEx {
        /// <summary>
        /// riid is marshaled as a plain 32-bit int, not as a GUID, so the value passes unchanged;
        /// the two ref ints reach the COM object as pointers to the caller's variables.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void GetInterfaceSafetyOptions([In, MarshalAs(UnmanagedType.I4)] int riid, [In] ref int pdwSupportedOptions, [In] ref int pdwEnabledOptions);
        /// <summary>
        /// All three arguments go by value as 32-bit ints, so nothing returns to the caller except
        /// a possible exception.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void SetInterfaceSafetyOptions([In, MarshalAs(UnmanagedType.I4)] int riid, [In, MarshalAs(UnmanagedType.I4)] int dwOptionsSetMask, [In, MarshalAs(UnmanagedType.I4)] int dwEnabledOptions);
        /// <summary>
        /// Optional with DefaultParameterValue(false) lets a C# caller omit the argument, and false
        /// is then sent; VariantBool sends true as -1 and false as 0.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void QuickView([In, Optional, DefaultParameterValue(false), MarshalAs(UnmanagedType.VariantBool)] bool bNonModal);
        /// <summary>
        /// The returned interface pointer is wrapped as IBBDeletionRule; a null pointer from the
        /// COM object becomes null here.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)][return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern Eltelix.PIA.RE7.BBInterfaces.IBBDeletionRule get_DeletionRules();
        /// <summary>
        /// The int argument comes before the new value, the usual order for an indexed put
        /// accessor; get_FieldIsDirty below reads the same flag back for a given int.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void set_FieldIsDirty([In, MarshalAs(UnmanagedType.I4)] int lFieldConstant, [In, MarshalAs(UnmanagedType.VariantBool)] bool __MIDL_0646);
        /// <summary>
        /// Setter half of NotYetInDatabase; the getter is get_NotYetInDatabase further down, and
        /// the value crosses as VARIANT_BOOL.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void set_NotYetInDatabase([In, MarshalAs(UnmanagedType.VariantBool)] bool __MIDL_0649);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern bool get_FieldIsDirty([In, MarshalAs(UnmanagedType.I4)] int lFieldConstant);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern bool get_Initialized();
        /// <summary>
        /// This class also implements IBBMetaField, but the returned reference is whatever the COM
        /// object hands back; nothing here makes it the same object.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)][return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern Eltelix.PIA.RE7.BBInterfaces.IBBMetaField get_MetaField();
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern bool get_NotYetInDatabase();
        /// <summary>
        /// The returned BSTR is copied into a managed string, and the native string is freed by the
        /// marshaler.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)][return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string get_OBJECTNAME();
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)][return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern Eltelix.PIA.RE7.BBInterfaces.IBBSpecificRule get_SpecificRules();
        /// <summary>
        /// Setter half of Tag, paired with get_Tag; the managed string becomes a BSTR only for the
        /// duration of the call.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void set_Tag([In, MarshalAs(UnmanagedType.BStr)] string __MIDL_0653);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)][return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string get_Tag();
        /// <summary>
        /// Returns nothing, so a validation failure can reach the caller only as an exception
        /// raised from the HRESULT.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void Validate();
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern bool get_Dirty();
        /// <summary>
        /// object marshaled as Struct travels as a VARIANT whose type follows the managed value:
        /// for example 5 becomes VT_I4, a string becomes VT_BSTR and null becomes VT_EMPTY.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void set_Fields([In, MarshalAs(UnmanagedType.I4)] int lFieldConstant, [In, MarshalAs(UnmanagedType.Struct)] object __MIDL_0656);
        /// <summary>
        /// The returned VARIANT is converted back to a managed object, so VT_I4 comes back as a
        /// boxed int and VT_EMPTY as null; callers must cast the result.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)][return: MarshalAs(UnmanagedType.Struct)]
        public virtual extern object get_Fields([In, MarshalAs(UnmanagedType.I4)] int lFieldConstant);
        /// <summary>
        /// Public CloseDown; the explicit IBBSearchCriteriaData.CloseDown further down is a
        /// separate member, reached only through a reference of that interface type.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void CloseDown();
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void ValidateField([In, MarshalAs(UnmanagedType.I4)] int lFieldConstant);
        /// <summary>
        /// The three fields-transaction calls and get_FieldsTransactionIsDirty only forward to the
        /// COM object; any rule on their call order lives in the object, not in these declarations.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void BeginFieldsTransaction();
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void CommitFieldsTransaction();
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void RollbackFieldsTransaction();
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern bool get_FieldsTransactionIsDirty();
        /// <summary>
        /// get_Count and the parameterless Count further down are distinct members, each bound to
        /// its own interface slot, so their results need not be treated as interchangeable.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern int get_Count();
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)][return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string get_DBFieldName([In, MarshalAs(UnmanagedType.I4)] int lFieldConstant);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)][return: MarshalAs(UnmanagedType.Struct)]
        public virtual extern object get_DefaultValue([In, MarshalAs(UnmanagedType.I4)] int lFieldConstant);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern bool get_FieldIsForeignKey([In, MarshalAs(UnmanagedType.I4)] int lFieldConstant);
        /// <summary>
        /// The enum return has no MarshalAs, so it crosses as its underlying integer value and is
        /// cast to EFormatDescriptors.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern Eltelix.PIA.RE7.BBInterfaces.EFormatDescriptors get_FormatDescriptor([In, MarshalAs(UnmanagedType.I4)] int lFieldConstant);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern int get_MaxFieldLength([In, MarshalAs(UnmanagedType.I4)] int lFieldConstant);
        /// <summary>
        /// The EBBSpecialFields argument is marshaled as I4, passing its integer value as a 32-bit
        /// int.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern int get_SpecialFieldNumber([In, MarshalAs(UnmanagedType.I4)] Eltelix.PIA.RE7.BBInterfaces.EBBSpecialFields SpecialField);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern int get_TableNumber([In, MarshalAs(UnmanagedType.I4)] int lFieldConstant);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)][return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string get_Name([In, MarshalAs(UnmanagedType.I4)] int lFieldConstant);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern bool get_Required([In, MarshalAs(UnmanagedType.I4)] int lFieldConstant);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern bool get_UpdateIfNotDirty([In, MarshalAs(UnmanagedType.I4)] int lFieldConstant);
        /// <summary>
        /// The name crosses as a BSTR, and the int result comes back by value.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern int FieldNumberFromName([In, MarshalAs(UnmanagedType.BStr)] string sName);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern int get_StaticTableNumber([In, MarshalAs(UnmanagedType.I4)] int lFieldConstant);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern bool get_UserRequired([In, MarshalAs(UnmanagedType.I4)] int lFieldConstant);
        /// <summary>
        /// UserRequired, UserHidden and UserLookup each come as a getter and a setter keyed by the
        /// same int, with the new flag sent as VARIANT_BOOL.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void set_UserRequired([In, MarshalAs(UnmanagedType.I4)] int lFieldConstant, [In, MarshalAs(UnmanagedType.VariantBool)] bool __MIDL_0690);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern bool get_UserHidden([In, MarshalAs(UnmanagedType.I4)] int lFieldConstant);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void set_UserHidden([In, MarshalAs(UnmanagedType.I4)] int lFieldConstant, [In, MarshalAs(UnmanagedType.VariantBool)] bool __MIDL_0692);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern bool get_UserLookup([In, MarshalAs(UnmanagedType.I4)] int lFieldConstant);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void set_UserLookup([In, MarshalAs(UnmanagedType.I4)] int lFieldConstant, [In, MarshalAs(UnmanagedType.VariantBool)] bool __MIDL_0694);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)][return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string get_DisplayText([In, MarshalAs(UnmanagedType.I4)] int lFieldConstant);
        /// <summary>
        /// Setter half of DisplayText, keyed by the int; the string goes in as a BSTR.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void set_DisplayText([In, MarshalAs(UnmanagedType.I4)] int lFieldConstant, [In, MarshalAs(UnmanagedType.BStr)] string __MIDL_0696);
        /// <summary>
        /// Takes no arguments and returns nothing, so the only outcome the caller sees is success
        /// or an exception.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void Save();
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern int get_UserTableNumber([In, MarshalAs(UnmanagedType.I4)] int lFieldConstant);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern bool get_UserCanEdit([In, MarshalAs(UnmanagedType.I4)] int lFieldConstant);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)][return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string get_DBTableName();
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern bool get_ReadOnly([In, MarshalAs(UnmanagedType.I4)] int lFieldConstant);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)][return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string get_MetaObjectName();
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern int get_MinNumericValue([In, MarshalAs(UnmanagedType.I4)] int lFieldConstant);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern int get_MaxNumericValue([In, MarshalAs(UnmanagedType.I4)] int lFieldConstant);
        /// <summary>
        /// Both arguments cross as 32-bit ints; the EBBFieldProperties value is sent as its integer
        /// value.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern bool get_UserCanEditProperty([In, MarshalAs(UnmanagedType.I4)] int lFieldConstant, [In, MarshalAs(UnmanagedType.I4)] Eltelix.PIA.RE7.BBInterfaces.EBBFieldProperties eFieldProperty);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern bool get_ValidForSystem([In, MarshalAs(UnmanagedType.I4)] int lFieldConstant);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern bool get_ValidForObjectState([In, MarshalAs(UnmanagedType.I4)] int lFieldConstant);
        /// <summary>
        /// The bbMetaObjects return crosses as its underlying integer value, like the other enum
        /// returns here.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern Eltelix.PIA.RE7.BBInterfaces.bbMetaObjects get_MetaObjectID();
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern int Count();
        /// <summary>
        /// The rule number goes in as a 32-bit int, and the description comes back as a BSTR copied
        /// into a managed string.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)][return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string Description([In, MarshalAs(UnmanagedType.I4)] int lRuleNumber);
        /// <summary>
        /// lInvalidField is In and Out by reference: the caller's value is sent in, and whatever
        /// the COM object writes is copied back into the same variable after the call.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern bool Valid([In, MarshalAs(UnmanagedType.I4)] int lRuleNumber, [In, Out, Optional, MarshalAs(UnmanagedType.I4)] ref int lInvalidField);
        /// <summary>
        /// Explicit interface implementation: a call made through an IBBSearchCriteriaData
        /// reference lands here, while a call through this class type lands on the public
        /// CloseDown.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        extern void Eltelix.PIA.RE7.BBInterfaces.IBBSearchCriteriaData.CloseDown();
        /// <summary>
        /// The returned pointer is wrapped as IBBDataObject; this class implements that interface
        /// too, but the result need not be this instance.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)][return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern Eltelix.PIA.RE7.BBInterfaces.IBBDataObject get_DataObject();
        /// <summary>
        /// oSQL must be marshalable as IDispatch; because it is passed In and Out by reference, the
        /// COM object may replace it, and the caller's variable then holds the new reference.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void AddCriteria([In, Out, MarshalAs(UnmanagedType.IDispatch)] ref object oSQL);
        /// <summary>
        /// Both interface references are passed In and Out by reference, so after the call either
        /// caller variable may point to a different object than the one passed in.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void Init([In, Out, MarshalAs(UnmanagedType.Interface)] ref Eltelix.PIA.RE7.BBInterfaces.IBBSessionContext oSC, [In, Out, MarshalAs(UnmanagedType.Interface)] ref Eltelix.PIA.RE7.BBInterfaces.IBBSearchScreen oSearch);
        /// <summary>
        /// Takes and returns nothing, so any effect it has is visible only through later calls on
        /// the same COM object.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void ResetCriteria();
        /// <summary>
        /// The bool return has no MarshalAs and comes back under the default COM conversion from
        /// VARIANT_BOOL.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern bool get_ForceJoinOrder();
    }
}
