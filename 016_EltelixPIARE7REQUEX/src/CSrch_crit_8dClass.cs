/*
 * Wraps a COM object as a .NET class in which every method is an extern InternalCall member with
 * no managed body, so the runtime forwards each call to the matching method of one of the listed
 * COM interfaces on the wrapped object. Creating the class with new asks COM to create the object
 * registered under the class GUID, and the runtime-callable wrapper holds that reference until it
 * is released. Strings cross as BSTRs, object values as VARIANTs and interface results as COM
 * interface pointers, so callers see only .NET types. The wrapper itself enforces no call order,
 * such as Init before other calls or CloseDown last.
 */
using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;
using Eltelix.PIA.RE7.BBInterfaces;

namespace Eltelix.PIA.RE7.REQUEX
{
    [ComImport]
    [TypeLibType(TypeLibTypeFlags.FCanCreate)]
    [Guid("12F6505B-D7EF-11D2-BD27-00E0290E1347")]
    [ClassInterface(ClassInterfaceType.None)]
    public partial class CSrch_crit_8dClass : _CSrch_crit_8d, CSrch_crit_8d, Eltelix.PIA.RE7.IObjectSafety.IObjectSafety, IBBDataObject, IBBMetaField, IBBSpecificRule, IBBSearchCriteriaData
    {
        /// <summary>
        /// The two option arguments are passed by reference, so the COM object receives pointers to
        /// the caller's variables for the supported and enabled option masks.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void GetInterfaceSafetyOptions([In] int riid, [In] ref int pdwSupportedOptions, [In] ref int pdwEnabledOptions);
        /// <summary>
        /// In the IObjectSafety convention, dwOptionsSetMask picks which option bits to change and
        /// dwEnabledOptions gives their new values, so bits outside the mask are left as they were.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void SetInterfaceSafetyOptions([In] int riid, [In] int dwOptionsSetMask, [In] int dwEnabledOptions);
        /// <summary>
        /// Calling QuickView with no argument passes false for bNonModal.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void QuickView([In] bool bNonModal = false);
        /// <summary>
        /// The returned interface pointer is wrapped in its own runtime-callable wrapper, which the
        /// caller holds independently of this object.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern IBBDeletionRule get_DeletionRules();
        /// <summary>
        /// Field members take an int field constant that the wrapper passes on unchecked, so an
        /// out-of-range constant reaches the COM object as is, and any failure HRESULT it returns
        /// is raised as an exception.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void set_FieldIsDirty([In] int lFieldConstant, [In] bool bFieldIsDirty);
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void set_NotYetInDatabase([In] bool bNotYetInDatabase);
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
        /// The BSTR result is converted to a .NET string and freed by the marshaller, so the caller
        /// has nothing to release; the same holds for every other BSTR return here.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string get_OBJECTNAME();
        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern IBBSpecificRule get_SpecificRules();
        /// <summary>
        /// sTag is sent as a BSTR, and a null reference arrives as a null BSTR.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void set_Tag([In][MarshalAs(UnmanagedType.BStr)] string sTag);
        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string get_Tag();
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void Validate();
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern bool get_Dirty();
        /// <summary>
        /// vValue is marshalled as a VARIANT: a boxed int becomes VT_I4, a string becomes VT_BSTR
        /// and null becomes VT_EMPTY, and the COM object decides which types it accepts for each
        /// field.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void set_Fields([In] int lFieldConstant, [In][MarshalAs(UnmanagedType.Struct)] object vValue);
        /// <summary>
        /// The VARIANT result is unpacked into a boxed .NET value, for example VT_I4 into a boxed
        /// int, VT_EMPTY into null and VT_NULL into DBNull.Value, so callers must test and cast it
        /// to the type they expect.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.Struct)]
        public virtual extern object get_Fields([In] int lFieldConstant);
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void CloseDown();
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
        /// <summary>
        /// This member is separate from Count() further down, and each is dispatched to its own
        /// interface method, so their results need not match.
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
        /// An enum crosses as its underlying integer, so a value the COM object returns that has no
        /// named member in EFormatDescriptors still comes back as an unnamed enum value without any
        /// error.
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
        /// The name is passed as a BSTR, and the resulting field number comes from the COM object
        /// alone, not from any lookup in this class.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern int FieldNumberFromName([In][MarshalAs(UnmanagedType.BStr)] string sName);
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern int get_StaticTableNumber([In] int lFieldConstant);
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern bool get_UserRequired([In] int lFieldConstant);
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void set_UserRequired([In] int lFieldConstant, [In] bool bUserRequired);
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern bool get_UserHidden([In] int lFieldConstant);
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void set_UserHidden([In] int lFieldConstant, [In] bool bUserHidden);
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern bool get_UserLookup([In] int lFieldConstant);
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void set_UserLookup([In] int lFieldConstant, [In] bool bUserLookup);
        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string get_DisplayText([In] int lFieldConstant);
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void set_DisplayText([In] int lFieldConstant, [In][MarshalAs(UnmanagedType.BStr)] string sDisplayText);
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
        /// eFieldProperty is sent as the integer value of the EBBFieldProperties member, together
        /// with the field constant that selects the field.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern bool get_UserCanEditProperty([In] int lFieldConstant, [In] EBBFieldProperties eFieldProperty);
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern bool get_ValidForSystem([In] int lFieldConstant);
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern bool get_ValidForObjectState([In] int lFieldConstant);
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern bbMetaObjects get_MetaObjectID();
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern int Count();
        /// <summary>
        /// lRuleNumber is passed through unchecked, so the valid range is whatever the COM object
        /// accepts.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string Description([In] int lRuleNumber);
        /// <summary>
        /// lInvalidField is an optional in-out int: a caller may leave it out, and when one is
        /// supplied, the value the COM object leaves in it is copied back to the caller's variable
        /// after the call.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern bool Valid([In] int lRuleNumber, [In][Out][Optional] ref int lInvalidField);
        /// <summary>
        /// This explicit implementation runs only for calls made through an IBBSearchCriteriaData
        /// reference, while CloseDown called on a class reference goes to the public CloseDown
        /// above; the two reach different interface methods of the same object.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        extern void IBBSearchCriteriaData.CloseDown();
        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern IBBDataObject get_DataObject();
        /// <summary>
        /// oSQL travels as an IDispatch pointer in both directions, and because it is ref, the COM
        /// object may hand back a different object, which the caller's variable then refers to.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void AddCriteria([In][Out][MarshalAs(UnmanagedType.IDispatch)] ref object oSQL);
        /// <summary>
        /// Both interface pointers are in-out references, so the caller's variables may refer to
        /// different objects after the call if the COM object replaces them.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void Init([In][Out][MarshalAs(UnmanagedType.Interface)] ref IBBSessionContext oSC, [In][Out][MarshalAs(UnmanagedType.Interface)] ref IBBSearchScreen oSearch);
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void ResetCriteria();
    }
}
