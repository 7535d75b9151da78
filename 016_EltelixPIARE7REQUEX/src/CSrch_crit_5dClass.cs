/*
 * Exposes a COM class to .NET as a runtime callable wrapper: the class declares no fields and no
 * managed bodies, and each member is an extern InternalCall stub that the runtime forwards to the
 * COM object registered under the Guid. Creating an instance with new activates that COM class,
 * and ClassInterfaceType.None means callers reach it through this class or by casting to one of
 * the listed interfaces. COM properties appear as get_ and set_ method pairs, many indexed by an
 * int field constant, while strings cross as BSTR and object values as VARIANT. Any state behind
 * these members lives in the COM object, so call order and handling of bad input are decided
 * there.
 */
namespace Eltelix.PIA.RE7.REQUEX
{
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    using Eltelix.PIA.RE7.BBInterfaces;
    
    
    [TypeLibType(TypeLibTypeFlags.FCanCreate)]
    [Guid("12F65055-D7EF-11D2-BD27-00E0290E1347")]
    [ClassInterface(ClassInterfaceType.None)]
    [ComImport()]
    public partial class CSrch_crit_5dClass : _CSrch_crit_5d, CSrch_crit_5d, IObjectSafety.IObjectSafety, BBInterfaces.IBBDataObject, BBInterfaces.IBBMetaField, BBInterfaces.IBBSpecificRule, BBInterfaces.IBBSearchCriteriaData
    {
        
        /// <summary>
        /// The two ref ints let the COM side hand back the supported and enabled option bitmasks
        /// for the interface named by riid.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void GetInterfaceSafetyOptions([In()] int riid, [In()] ref int pdwSupportedOptions, [In()] ref int pdwEnabledOptions);
        
        /// <summary>
        /// Follows the IObjectSafety pattern: dwOptionsSetMask selects which option bits to change
        /// and dwEnabledOptions gives their new values, so bits outside the mask are left as they
        /// were.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void SetInterfaceSafetyOptions([In()] int riid, [In()] int dwOptionsSetMask, [In()] int dwEnabledOptions);

        /// <summary>
        /// bNonModal defaults to false, and that default is compiled into each caller, so
        /// QuickView() with no argument sends false to COM.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void QuickView([In()] bool bNonModal = false);

        /// <summary>
        /// The returned interface pointer is wrapped in a runtime callable wrapper; the COM object
        /// decides whether repeated calls hand back the same object.
        /// </summary>
        [return: MarshalAs(UnmanagedType.Interface)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern BBInterfaces.IBBDeletionRule get_DeletionRules();
        
        /// <summary>
        /// Indexed property setter: lFieldConstant picks the field and arg1 is the new flag, which
        /// get_FieldIsDirty reads back for the same constant.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void set_FieldIsDirty([In()] int lFieldConstant, [In()] bool arg1);
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void set_NotYetInDatabase([In()] bool arg1);
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern bool get_FieldIsDirty([In()] int lFieldConstant);
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern bool get_Initialized();

        [return: MarshalAs(UnmanagedType.Interface)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern BBInterfaces.IBBMetaField get_MetaField();
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern bool get_NotYetInDatabase();

        /// <summary>
        /// The returned BSTR is copied into a managed string and then freed by the marshaller, so
        /// the caller owns only the .NET copy.
        /// </summary>
        [return: MarshalAs(UnmanagedType.BStr)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern string get_OBJECTNAME();

        [return: MarshalAs(UnmanagedType.Interface)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern BBInterfaces.IBBSpecificRule get_SpecificRules();
        
        /// <summary>
        /// arg1 crosses as a BSTR, and a null string is passed as a null BSTR; get_Tag reads the
        /// value back.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void set_Tag([In()] [MarshalAs(UnmanagedType.BStr)] string arg1);

        [return: MarshalAs(UnmanagedType.BStr)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern string get_Tag();
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void Validate();
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern bool get_Dirty();

        /// <summary>
        /// arg1 is marshalled as a VARIANT, so a boxed int, bool or string maps to the matching
        /// variant type and null becomes an empty variant.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void set_Fields([In()] int lFieldConstant, [In()] [MarshalAs(UnmanagedType.Struct)] object arg1);
        
        /// <summary>
        /// The VARIANT result comes back as a boxed object, so callers must cast it to the type the
        /// field holds.
        /// </summary>
        [return: MarshalAs(UnmanagedType.Struct)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern object get_Fields([In()] int lFieldConstant);
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void CloseDown();
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void ValidateField([In()] int lFieldConstant);

        /// <summary>
        /// Begin, Commit and Rollback are three independent COM calls; this wrapper does no
        /// pairing, so any rule that Commit or Rollback must follow Begin is enforced only by the
        /// COM object.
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
        /// This property accessor and Count() further down are separate COM methods that come from
        /// different interfaces.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern int get_Count();

        [return: MarshalAs(UnmanagedType.BStr)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern string get_DBFieldName([In()] int lFieldConstant);

        [return: MarshalAs(UnmanagedType.Struct)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern object get_DefaultValue([In()] int lFieldConstant);
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern bool get_FieldIsForeignKey([In()] int lFieldConstant);
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern BBInterfaces.EFormatDescriptors get_FormatDescriptor([In()] int lFieldConstant);
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern int get_MaxFieldLength([In()] int lFieldConstant);
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern int get_SpecialFieldNumber([In()] BBInterfaces.EBBSpecialFields SpecialField);
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern int get_TableNumber([In()] int lFieldConstant);

        [return: MarshalAs(UnmanagedType.BStr)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern string get_Name([In()] int lFieldConstant);
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern bool get_Required([In()] int lFieldConstant);
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern bool get_UpdateIfNotDirty([In()] int lFieldConstant);

        /// <summary>
        /// Maps a field name to the int constant used by the indexed members; what comes back for
        /// an unknown name is decided by the COM object.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern int FieldNumberFromName([In()] [MarshalAs(UnmanagedType.BStr)] string sName);
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern int get_StaticTableNumber([In()] int lFieldConstant);
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern bool get_UserRequired([In()] int lFieldConstant);
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void set_UserRequired([In()] int lFieldConstant, [In()] bool arg1);
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern bool get_UserHidden([In()] int lFieldConstant);
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void set_UserHidden([In()] int lFieldConstant, [In()] bool arg1);
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern bool get_UserLookup([In()] int lFieldConstant);
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void set_UserLookup([In()] int lFieldConstant, [In()] bool arg1);

        [return: MarshalAs(UnmanagedType.BStr)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern string get_DisplayText([In()] int lFieldConstant);

        /// <summary>
        /// Indexed setter paired with get_DisplayText; the text crosses as a BSTR for the field
        /// chosen by lFieldConstant.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void set_DisplayText([In()] int lFieldConstant, [In()] [MarshalAs(UnmanagedType.BStr)] string arg1);
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void Save();
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern int get_UserTableNumber([In()] int lFieldConstant);
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern bool get_UserCanEdit([In()] int lFieldConstant);

        [return: MarshalAs(UnmanagedType.BStr)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern string get_DBTableName();
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern bool get_ReadOnly([In()] int lFieldConstant);

        [return: MarshalAs(UnmanagedType.BStr)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern string get_MetaObjectName();
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern int get_MinNumericValue([In()] int lFieldConstant);
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern int get_MaxNumericValue([In()] int lFieldConstant);
        
        /// <summary>
        /// Takes both a field constant and an EBBFieldProperties value, so the answer is per field
        /// and per property rather than per field alone.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern bool get_UserCanEditProperty([In()] int lFieldConstant, [In()] BBInterfaces.EBBFieldProperties eFieldProperty);
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern bool get_ValidForSystem([In()] int lFieldConstant);
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern bool get_ValidForObjectState([In()] int lFieldConstant);
        
        /// <summary>
        /// The enum value arrives as the raw number the COM object returns; values outside the
        /// declared members are not rejected here.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern BBInterfaces.bbMetaObjects get_MetaObjectID();
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern int Count();

        [return: MarshalAs(UnmanagedType.BStr)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern string Description([In()] int lRuleNumber);
        
        /// <summary>
        /// lInvalidField is optional for COM clients, but C# still requires a ref int variable, and
        /// the COM side may write into it.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern bool Valid([In()] int lRuleNumber, [Out()] [Optional()] [In()] ref int lInvalidField);
        
        /// <summary>
        /// Explicit interface implementation: a call through an IBBSearchCriteriaData reference
        /// lands here, while the public CloseDown above serves calls on the class itself and its
        /// other interfaces; each is forwarded to COM on its own.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        extern void Eltelix.PIA.RE7.BBInterfaces.IBBSearchCriteriaData.CloseDown();

        [return: MarshalAs(UnmanagedType.Interface)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern BBInterfaces.IBBDataObject get_DataObject();

        /// <summary>
        /// oSQL travels as an IDispatch pointer in both directions, so the COM object may change it
        /// or place a different object in the same variable; read oSQL again after the call.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void AddCriteria([In()] [Out()] [MarshalAs(UnmanagedType.IDispatch)] ref object oSQL);

        /// <summary>
        /// Both arguments are in/out interface references, so the variables passed in may hold
        /// different objects when the call returns.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void Init([In()] [Out()] [MarshalAs(UnmanagedType.Interface)] ref BBInterfaces.IBBSessionContext oSC, [In()] [Out()] [MarshalAs(UnmanagedType.Interface)] ref BBInterfaces.IBBSearchScreen oSearch);
        
        /// <summary>
        /// Takes no arguments; what the reset clears is decided entirely inside the COM object.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void ResetCriteria();
    }
}
