/*
 * Wraps two COM coclasses so managed code can create them with `new` and call them through the
 * runtime's COM interop. Neither class has managed state or bodies. Every member is `extern` with
 * `InternalCall`, so the runtime forwards each call to the matching slot of one of the listed
 * interfaces on the underlying COM object. Strings cross as BSTR, `object` values as VARIANT,
 * `bool` as VARIANT_BOOL, and enums as their underlying integers.
 */
using System.Diagnostics.CodeAnalysis;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;
using Eltelix.PIA.RE7.BBInterfaces;

namespace Eltelix.PIA.RE7.REQUEX
{
    // CoClass: CQueryMetaProviderClass
    // Guid: 5858DBAC-4B9B-11D4-80B5-00B0D0119B1C
    // Interfaces: _CQueryMetaProvider CQueryMetaProvider IObjectSafety IBBMetaProvider
    [ComImport]
    [Guid("5858DBAC-4B9B-11D4-80B5-00B0D0119B1C")]
    [TypeLibType(TypeLibTypeFlags.FCanCreate)]
    [ClassInterface(ClassInterfaceType.None)]
    public class CQueryMetaProviderClass : _CQueryMetaProvider, CQueryMetaProvider, IObjectSafety.IObjectSafety, IBBMetaProvider
    {
        /// <summary>
        /// `[ComImport]` with the class Guid makes `new CQueryMetaProviderClass()` create the COM
        /// object by that class ID. `ClassInterfaceType.None` means no class interface is produced,
        /// so callers reach the object only through the listed interfaces. `pdwSupportedOptions`
        /// and `pdwEnabledOptions` are passed by reference rather than by value.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void GetInterfaceSafetyOptions([In] int riid, [In] ref int pdwSupportedOptions, [In] ref int pdwEnabledOptions);

        /// <summary>
        /// Under the IObjectSafety convention, only bits set in `dwOptionsSetMask` are changed,
        /// each taking its value from `dwEnabledOptions`. For example, mask 3 with enabled 1 turns
        /// bit 0 on and bit 1 off, leaving the other bits as they were.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void SetInterfaceSafetyOptions([In] int riid, [In] int dwOptionsSetMask, [In] int dwEnabledOptions);

        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void CloseDown();

        /// <summary>
        /// `oSC` is marshalled `[In, Out]` by reference, so the COM side can replace the reference
        /// held in the caller's variable; read the variable again after the call. `lMetaConst`
        /// crosses as the integer value of the `bbMetaObjects` member.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void Init([In, Out, MarshalAs(UnmanagedType.Interface)] ref IBBSessionContext oSC, [In] bbMetaObjects lMetaConst);

        /// <summary>
        /// Each read is a call into the COM object, whose returned interface pointer is wrapped for
        /// managed use; cache the result if it is read in a loop.
        /// </summary>
        public virtual extern IBBMetaField MetaObject
        {
            [MethodImpl(MethodImplOptions.InternalCall)]
            [return: MarshalAs(UnmanagedType.Interface)]
            get;
        }

        public virtual extern IBBTopObject TopParent
        {
            [MethodImpl(MethodImplOptions.InternalCall)]
            [return: MarshalAs(UnmanagedType.Interface)]
            get;
        }
    }

    // CoClass: CQueryObjectClass
    // Guid: F085B627-68EF-11D2-BCDB-00E0290E1347
    // Interfaces: _CQueryObject CQueryObject IBBDataObject IBBMetaField IBBSpecificRule IBBMetaLegend IBBMRUItem IBBTopObject IObjectSafety
    [ComImport]
    [Guid("F085B627-68EF-11D2-BCDB-00E0290E1347")]
    [TypeLibType(TypeLibTypeFlags.FCanCreate)]
    [ClassInterface(ClassInterfaceType.None)]
    public partial class CQueryObjectClass : _CQueryObject, CQueryObject, IBBDataObject, IBBMetaField, IBBSpecificRule, IBBMetaLegend, IBBMRUItem, IBBTopObject, IObjectSafety.IObjectSafety
    {
        /// <summary>
        /// This public `CloseDown` serves the interfaces that have no explicit `CloseDown` here. A
        /// call through an `IBBDataObject` or `IBBTopObject` reference instead reaches the explicit
        /// implementation bound to that interface's own slot. The `DispId` attributes fix the
        /// dispatch identifiers these members carry.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809396)]
        public virtual extern void CloseDown();

        /// <summary>
        /// As with the meta provider, the session context is passed `[In, Out]` by reference, so
        /// the caller's variable may hold a different reference afterwards. `IBBTopObject.Init` is
        /// a separate explicit slot with the same signature.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809407)]
        public virtual extern void Init([In, Out, MarshalAs(UnmanagedType.Interface)] ref IBBSessionContext oSessionContext);

        /// <summary>
        /// A variable typed as the class calls this public `Load`; only an `IBBTopObject`-typed
        /// reference reaches the explicit `IBBTopObject.Load`.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809408)]
        public virtual extern void Load([In] int lID);

        /// <summary>
        /// `vFieldValue` is marshalled as a VARIANT from the boxed value. For example, an `int` 42
        /// crosses as VT_I4 and a `string` as VT_BSTR, so the value's runtime type decides what the
        /// COM side receives.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809425)]
        public virtual extern void LoadByField([In] bbQueryUniqueFields lUniqueField, [In, MarshalAs(UnmanagedType.Struct)] object vFieldValue);

        /// <summary>
        /// The default parameter lets C# callers write `QuickView()`, which passes `false`.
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
        /// C# has no named indexed properties, so a COM property keyed by a field constant surfaces
        /// as a `get_`/`set_` method pair. `set_FieldIsDirty` and `get_FieldIsDirty` take the same
        /// `lFieldConstant` key.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void set_FieldIsDirty([In] int lFieldConstant, [In] bool bIsDirty);

        public virtual extern bool NotYetInDatabase
        {
            [MethodImpl(MethodImplOptions.InternalCall)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall)]
            set;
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

        /// <summary>
        /// A `null` string marshals as a null BSTR in either direction.
        /// </summary>
        public virtual extern string Tag
        {
            [MethodImpl(MethodImplOptions.InternalCall)]
            [return: MarshalAs(UnmanagedType.BStr)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall)]
            [param: MarshalAs(UnmanagedType.BStr)]
            set;
        }

        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void Validate();

        public virtual extern bool Dirty
        {
            [MethodImpl(MethodImplOptions.InternalCall)]
            get;
        }

        /// <summary>
        /// `get_Fields` converts the returned VARIANT by its type tag: VT_I4 comes back as a boxed
        /// `int`, VT_EMPTY as `null`, and VT_NULL as `DBNull.Value`. Callers reading a field
        /// therefore need to handle both `null` and `DBNull`.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void set_Fields([In] int lFieldConstant, [In, MarshalAs(UnmanagedType.Struct)] object vValue);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.Struct)]
        public virtual extern object get_Fields([In] int lFieldConstant);

        /// <summary>
        /// Reachable only through an `IBBDataObject`-typed reference, for example
        /// `((IBBDataObject)obj).CloseDown()`; calling `CloseDown` on the class goes to the public
        /// member instead.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        extern void IBBDataObject.CloseDown();

        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void ValidateField([In] int lFieldConstant);

        /// <summary>
        /// The field-transaction methods and `FieldsTransactionIsDirty` are independent COM calls.
        /// The wrapper keeps no record of whether a transaction was begun, so any pairing of begin
        /// with commit or rollback is left to the COM object.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void BeginFieldsTransaction();

        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void CommitFieldsTransaction();

        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void RollbackFieldsTransaction();

        public virtual extern bool FieldsTransactionIsDirty
        {
            [MethodImpl(MethodImplOptions.InternalCall)]
            get;
        }

        /// <summary>
        /// `get_Count` and the parameterless `Count` are separate members bound to different
        /// interface slots, not aliases of one another.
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

        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern EFormatDescriptors get_FormatDescriptor([In] int lFieldConstant);

        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern int get_MaxFieldLength([In] int lFieldConstant);

        /// <summary>
        /// Takes an `EBBSpecialFields` member, which crosses as its integer value, and returns an
        /// `int` field number rather than a field value.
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
        /// The name crosses as a BSTR, and the result is the `int` the COM object returns for it.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern int FieldNumberFromName([In, MarshalAs(UnmanagedType.BStr)] string sName);

        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern int get_StaticTableNumber([In] int lFieldConstant);

        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern bool get_UserRequired([In] int lFieldConstant);

        /// <summary>
        /// Like the other keyed setters here, each call crosses into the COM object separately; the
        /// wrapper does not batch or cache updates to user-level flags.
        /// </summary>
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
        public virtual extern void set_DisplayText([In] int lFieldConstant, [In, MarshalAs(UnmanagedType.BStr)] string sDisplayText);

        /// <summary>
        /// The public `Save` serves the class and its default interfaces; `IBBTopObject.Save` is
        /// bound separately below.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void Save();

        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern int get_UserTableNumber([In] int lFieldConstant);

        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern bool get_UserCanEdit([In] int lFieldConstant);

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
        /// Keyed by two values: the field constant and an `EBBFieldProperties` member, which
        /// crosses as its integer value.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern bool get_UserCanEditProperty([In] int lFieldConstant, [In] EBBFieldProperties eFieldProperty);

        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern bool get_ValidForSystem([In] int lFieldConstant);

        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern bool get_ValidForObjectState([In] int lFieldConstant);

        public virtual extern bbMetaObjects MetaObjectID
        {
            [MethodImpl(MethodImplOptions.InternalCall)]
            get;
        }

        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern int Count();

        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string Description([In] int lRuleNumber);

        /// <summary>
        /// `[Optional]` marks `lInvalidField` as omissible in the type information. When supplied,
        /// it is passed by reference in both directions, so the COM side can write back into the
        /// caller's variable.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern bool Valid([In] int lRuleNumber, [In, Out, Optional] ref int lInvalidField);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern IBBSortedCollection EnumerateLegendOptions();

        /// <summary>
        /// The data object is passed `[In, Out]` by reference, so the caller's variable may refer
        /// to a different object after the call. `sKey` crosses as a BSTR.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern bool EvaluateLegendOption([In, Out, MarshalAs(UnmanagedType.Interface)] ref IBBDataObject oDataObject, [In, MarshalAs(UnmanagedType.BStr)] string sKey);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string LegendName([In] bool bPlural);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string SuffixFieldName();

        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern int SuffixFieldOffset();

        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string LegendKey();

        /// <summary>
        /// Distinct from `Description(int)`: this parameterless form is a separate interface
        /// member, not an overload resolved on the COM side.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string get_Description();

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

        /// <summary>
        /// `DefaultParameterValue(false)` makes an omitted `bByFKID` arrive as `false`. `sFKValue`
        /// is marked optional without a default value, and both strings cross as BSTRs.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string get_SQLToLoad([In] bool bOneRecord, [In, MarshalAs(UnmanagedType.BStr)] string sOneIDValue, [In, Optional, DefaultParameterValue(false)] bool bByFKID, [In, Optional, MarshalAs(UnmanagedType.BStr)] string sFKValue);

        /// <summary>
        /// The explicit `IBBTopObject` members (`Init`, `Load`, `Save`, `CloseDown`) repeat public
        /// signatures but bind to the `IBBTopObject` slots. Which one runs depends on the static
        /// type of the reference used.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        extern void IBBTopObject.Init([In, Out, MarshalAs(UnmanagedType.Interface)] ref IBBSessionContext oSessionContext);

        [MethodImpl(MethodImplOptions.InternalCall)]
        extern void IBBTopObject.Load([In] int lID);

        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void Delete();

        [MethodImpl(MethodImplOptions.InternalCall)]
        extern void IBBTopObject.Save();

        [MethodImpl(MethodImplOptions.InternalCall)]
        extern void IBBTopObject.CloseDown();

        /// <summary>
        /// Crosses as the integer value of the `bbDataObjConstants` member.
        /// </summary>
        public virtual extern bbDataObjConstants ObjectTypeID
        {
            [MethodImpl(MethodImplOptions.InternalCall)]
            get;
        }

        /// <summary>
        /// Same IObjectSafety pair as on the meta provider, with the option words again passed by
        /// reference.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void GetInterfaceSafetyOptions([In] int riid, [In] ref int pdwSupportedOptions, [In] ref int pdwEnabledOptions);

        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void SetInterfaceSafetyOptions([In] int riid, [In] int dwOptionsSetMask, [In] int dwEnabledOptions);
    }
}
