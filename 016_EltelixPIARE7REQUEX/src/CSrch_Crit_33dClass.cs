/*
 * Declares a managed proxy for a COM class identified by the GUID in its attributes. None of its
 * members has a managed body: each extern member is marked InternalCall, so the runtime forwards
 * every call to the matching member of the underlying COM object. The class implements several
 * interfaces at once, so one COM instance answers as search criteria data, data object, field
 * metadata, rule set, static data server and safety-options object. Values cross the boundary
 * through marshalling: strings as BSTR, object values as VARIANT, and interface references as COM
 * pointers. Most field members take an integer field constant that selects the field they act on.
 */
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;
using Eltelix.PIA.RE7.BBInterfaces;

namespace Eltelix.PIA.RE7.REQUEX
{
    [ComImport]
    [Guid("FDC5D018-29C3-40C1-BD14-E67330A5A809")]
    [TypeLibType(TypeLibTypeFlags.FCanCreate)]
    [ClassInterface(ClassInterfaceType.None)]
    public partial class CSrch_Crit_33dClass : _CSrch_Crit_33d, CSrch_Crit_33d, IBBSearchCriteriaData, IBBDataObject, IBBMetaField, IBBSpecificRule, IBBStaticDataServer, Eltelix.PIA.RE7.IObjectSafety.IObjectSafety
    {
        /// <summary>
        /// Calls made through an IBBDataObject reference bind to the explicit
        /// IBBDataObject.CloseDown further down, not to this public method.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void CloseDown();

        /// <summary>
        /// The COM side returns an interface pointer, which is wrapped as IBBDataObject. Nothing
        /// here shows whether it refers to this same instance.
        /// </summary>
        public virtual extern IBBDataObject DataObject
        {
            [MethodImpl(MethodImplOptions.InternalCall)]
            [return: MarshalAs(UnmanagedType.Interface)]
            get;
        }

        /// <summary>
        /// oSQL must expose IDispatch, because it is marshalled as a dispatch pointer. Being In/Out
        /// by reference, the COM side may hand back a different object, and the caller's variable
        /// then holds that new reference.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void AddCriteria([In, Out, MarshalAs(UnmanagedType.IDispatch)] ref object oSQL);

        /// <summary>
        /// Both arguments are passed by reference in both directions, so the caller's session
        /// context and search screen variables may be replaced when the call returns.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void Init([In, Out, MarshalAs(UnmanagedType.Interface)] ref IBBSessionContext oSC, [In, Out, MarshalAs(UnmanagedType.Interface)] ref IBBSearchScreen oSearch);

        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void ResetCriteria();

        /// <summary>
        /// Omitting the argument passes false, because the default is fixed on the managed side.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void QuickView([In] bool bNonModal = false);

        public virtual extern IBBDeletionRule DeletionRules
        {
            [MethodImpl(MethodImplOptions.InternalCall)]
            [return: MarshalAs(UnmanagedType.Interface)]
            get;
        }

        /// <summary>
        /// Together with get_FieldIsDirty, this setter forms an indexed COM property keyed by the
        /// field constant, shown here as two separate methods.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void set_FieldIsDirty([In] int lFieldConstant, [In] bool bDirty);

        /// <summary>
        /// Read-write, unlike most flag properties here, which only have getters.
        /// </summary>
        public virtual extern bool NotYetInDatabase
        {
            [MethodImpl(MethodImplOptions.InternalCall)]
            set;

            [MethodImpl(MethodImplOptions.InternalCall)]
            get;
        }

        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern bool get_FieldIsDirty([In] int lFieldConstant);

        public virtual extern bool Initialized
        {
            [MethodImpl(MethodImplOptions.InternalCall)]
            get;
        }

        public virtual extern IBBMetaField MetaField
        {
            [MethodImpl(MethodImplOptions.InternalCall)]
            [return: MarshalAs(UnmanagedType.Interface)]
            get;
        }

        public virtual extern string OBJECTNAME
        {
            [MethodImpl(MethodImplOptions.InternalCall)]
            [return: MarshalAs(UnmanagedType.BStr)]
            get;
        }

        public virtual extern IBBSpecificRule SpecificRules
        {
            [MethodImpl(MethodImplOptions.InternalCall)]
            [return: MarshalAs(UnmanagedType.Interface)]
            get;
        }

        public virtual extern string Tag
        {
            [MethodImpl(MethodImplOptions.InternalCall)]
            [param: MarshalAs(UnmanagedType.BStr)]
            set;

            [MethodImpl(MethodImplOptions.InternalCall)]
            [return: MarshalAs(UnmanagedType.BStr)]
            get;
        }

        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void Validate();

        public virtual extern bool Dirty
        {
            [MethodImpl(MethodImplOptions.InternalCall)]
            get;
        }

        /// <summary>
        /// vValue is marshalled as a VARIANT, so only types that can become a VARIANT are accepted.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void set_Fields([In] int lFieldConstant, [In, MarshalAs(UnmanagedType.Struct)] object vValue);

        /// <summary>
        /// The VARIANT result comes back as a boxed object. Callers must cast it to the type they
        /// expect for the given field constant.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.Struct)]
        public virtual extern object get_Fields([In] int lFieldConstant);

        /// <summary>
        /// This explicit implementation is hidden from callers holding a CSrch_Crit_33dClass
        /// reference; they reach the public CloseDown instead.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        extern void IBBDataObject.CloseDown();

        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void ValidateField([In] int lFieldConstant);

        /// <summary>
        /// Begin, Commit and Rollback take no arguments, and the proxy has no fields. Any state
        /// these calls share therefore lives in the COM object, not in this class.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void BeginFieldsTransaction();

        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void CommitFieldsTransaction();

        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void RollbackFieldsTransaction();

        /// <summary>
        /// Read-only flag exposed by the COM object for the fields transaction.
        /// </summary>
        public virtual extern bool FieldsTransactionIsDirty
        {
            [MethodImpl(MethodImplOptions.InternalCall)]
            get;
        }

        /// <summary>
        /// Implemented explicitly because the class also has a public Count() method further down,
        /// and C# cannot declare a property and a method with the same name on one class.
        /// </summary>
        extern int IBBDataObject.Count
        {
            [MethodImpl(MethodImplOptions.InternalCall)]
            get;
        }

        /// <summary>
        /// Like the other get_ members taking lFieldConstant, this is one COM indexed property
        /// exposed as a method, with the BSTR result converted to a managed string.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string get_DBFieldName([In] int lFieldConstant);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.Struct)]
        public virtual extern object get_DefaultValue([In] int lFieldConstant);

        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern bool get_FieldIsForeignKey([In] int lFieldConstant);

        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern EFormatDescriptors get_FormatDescriptor([In] int lFieldConstant);

        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern int get_MaxFieldLength([In] int lFieldConstant);

        /// <summary>
        /// Keyed by an EBBSpecialFields value rather than a field constant. It returns an int, the
        /// same kind of value the field constant parameters take.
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
        /// Maps a name, passed as a BSTR, to the integer the field-keyed members take.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern int FieldNumberFromName([In, MarshalAs(UnmanagedType.BStr)] string sName);

        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern int get_StaticTableNumber([In] int lFieldConstant);

        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern bool get_UserRequired([In] int lFieldConstant);

        /// <summary>
        /// Setter half of the UserRequired indexed pair. The same get/set pattern repeats for
        /// UserHidden, UserLookup and DisplayText below.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void set_UserRequired([In] int lFieldConstant, [In] bool bRequired);

        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern bool get_UserHidden([In] int lFieldConstant);

        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void set_UserHidden([In] int lFieldConstant, [In] bool bHidden);

        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern bool get_UserLookup([In] int lFieldConstant);

        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void set_UserLookup([In] int lFieldConstant, [In] bool bLookup);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string get_DisplayText([In] int lFieldConstant);

        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void set_DisplayText([In] int lFieldConstant, [In, MarshalAs(UnmanagedType.BStr)] string sText);

        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void Save();

        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern int get_UserTableNumber([In] int lFieldConstant);

        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern bool get_UserCanEdit([In] int lFieldConstant);

        /// <summary>
        /// Read-only string property marshalled as a BSTR.
        /// </summary>
        public virtual extern string DBTableName
        {
            [MethodImpl(MethodImplOptions.InternalCall)]
            [return: MarshalAs(UnmanagedType.BStr)]
            get;
        }

        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern bool get_ReadOnly([In] int lFieldConstant);

        public virtual extern string MetaObjectName
        {
            [MethodImpl(MethodImplOptions.InternalCall)]
            [return: MarshalAs(UnmanagedType.BStr)]
            get;
        }

        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern int get_MinNumericValue([In] int lFieldConstant);

        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern int get_MaxNumericValue([In] int lFieldConstant);

        /// <summary>
        /// Keyed by both a field constant and an EBBFieldProperties value, so the answer can differ
        /// per property of the same field.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern bool get_UserCanEditProperty([In] int lFieldConstant, [In] EBBFieldProperties eFieldProperty);

        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern bool get_ValidForSystem([In] int lFieldConstant);

        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern bool get_ValidForObjectState([In] int lFieldConstant);

        /// <summary>
        /// Read-only property of the enum type bbMetaObjects.
        /// </summary>
        public virtual extern bbMetaObjects MetaObjectID
        {
            [MethodImpl(MethodImplOptions.InternalCall)]
            get;
        }

        /// <summary>
        /// Public method form of Count. The IBBDataObject property of the same name is only
        /// reachable through an interface reference.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern int Count();

        /// <summary>
        /// Rule members are keyed by lRuleNumber rather than a field constant.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string Description([In] int lRuleNumber);

        /// <summary>
        /// lInvalidField is passed by reference in both directions and marked optional for COM, so
        /// the callee can write a field constant back into it.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern bool Valid([In] int lRuleNumber, [In, Out, Optional] ref int lInvalidField);

        /// <summary>
        /// The result arrives as a VARIANT converted to object, and callers must cast it
        /// themselves.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.Struct)]
        public virtual extern object StaticGetTableDataArray([In] int StaticTableNum);

        /// <summary>
        /// riid is declared as int here. Both option arguments are passed by reference.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void GetInterfaceSafetyOptions([In] int riid, [In] ref int pdwSupportedOptions, [In] ref int pdwEnabledOptions);

        /// <summary>
        /// Takes a mask and the enabled options as plain integers, passed by value to the COM
        /// object.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void SetInterfaceSafetyOptions([In] int riid, [In] int dwOptionsSetMask, [In] int dwEnabledOptions);
    }
}
