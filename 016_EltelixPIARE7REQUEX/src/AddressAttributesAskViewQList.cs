/*
 * Declares managed wrappers for three COM classes and an enum of address criteria fields, so that
 * .NET code can create and call the native objects. None of the classes has a managed body. Each
 * extern InternalCall member hands the call to the runtime, which forwards it to the COM object
 * that the class's Guid identifies. Parameters and return values are converted by the MarshalAs
 * attributes: interfaces stay interface pointers, strings become BSTRs, and object parameters
 * become VARIANTs.
 */
namespace Eltelix.PIA.RE7.REQUEX
{
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    /// <summary>
    /// Because of ComImport with this Guid, constructing the class makes the runtime create the
    /// matching COM object. ClassInterfaceType.None exposes no class interface of its own, so COM
    /// sees only the listed interfaces.
    /// </summary>
    [ComImport, Guid("72835622-0663-4DD5-A361-CE3D8BB1CFB0"), ClassInterface(ClassInterfaceType.None)]
    public class cAddressAttributesClass : _cAddressAttributes, cAddressAttributes, Eltelix.PIA.RE7.BBInterfaces.IBBAttributes, Eltelix.PIA.RE7.BBInterfaces.IBBUIConfirmed, Eltelix.PIA.RE7.BBInterfaces.IBBAttributesAPI
    {
        /// <summary>
        /// The public surface uses get_ and set_ methods for Dirty, MetaField, InTransaction and
        /// Confirmed. Code that holds an IBBAttributesAPI reference reaches most of these as
        /// properties through the explicit implementations further down.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void set_Dirty([In] bool __MIDL_0915);
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern bool get_Dirty();
        /// <summary>
        /// The returned interface pointer is wrapped in a runtime callable wrapper. The caller sees
        /// it as IBBAttribute.
        /// </summary>
        [return: MarshalAs(UnmanagedType.Interface)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern Eltelix.PIA.RE7.BBInterfaces.IBBAttribute Add();
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern int Count();
        /// <summary>
        /// The session context and parent are passed by reference in both directions, so the COM
        /// side may replace either reference and the caller's variables see the change.
        /// TableNameOverride is optional and is sent as a BSTR when supplied.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void Init([In, Out, MarshalAs(UnmanagedType.Interface)] ref Eltelix.PIA.RE7.BBInterfaces.IBBSessionContext oSessionContext, [In, Out, MarshalAs(UnmanagedType.Interface)] ref Eltelix.PIA.RE7.BBInterfaces.IBBDataObject oParent, [In] Eltelix.PIA.RE7.BBInterfaces.bbAttributeRecordTypes lAttributeRecordType, [In, Optional, MarshalAs(UnmanagedType.BStr)] string TableNameOverride);
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern bool IsMember([In] int lAttributeID);
        /// <summary>
        /// vIndex is marshaled as a VARIANT, so the COM object decides at run time how to read
        /// whatever value is passed. Remove takes its argument the same way.
        /// </summary>
        [return: MarshalAs(UnmanagedType.Interface)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern Eltelix.PIA.RE7.BBInterfaces.IBBAttribute Item([In, MarshalAs(UnmanagedType.Struct)] object vIndex);
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void Refresh([In, Out, MarshalAs(UnmanagedType.Interface)] ref Eltelix.PIA.RE7.BBInterfaces.IBBDataObject oParent);
        /// <summary>
        /// The custom marshaler turns the COM object's IEnumVARIANT into a managed IEnumerator,
        /// which lets foreach walk the collection. FHidden only hides the member in type library
        /// browsers; it does not stop calls.
        /// </summary>
        [TypeLibFunc(TypeLibFuncFlags.FHidden), MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=2.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        public virtual extern System.Collections.IEnumerator GetEnumerator();
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void Validate();
        /// <summary>
        /// vAttributeOrID is sent as a VARIANT, like the index of Item, so the COM side decides how
        /// to read the value.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void Remove([In, MarshalAs(UnmanagedType.Struct)] object vAttributeOrID);
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void Save();
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void CloseDown();
        /// <summary>
        /// The result is a COM interface pointer, wrapped for the caller as IBBMetaField.
        /// </summary>
        [return: MarshalAs(UnmanagedType.Interface)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern Eltelix.PIA.RE7.BBInterfaces.IBBMetaField get_MetaField();
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void BeginCollectionTransaction();
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void CommitCollectionTransaction();
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void RollbackCollectionTransaction();
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern bool get_InTransaction();
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void UpdateKey([In, MarshalAs(UnmanagedType.BStr)] string sOldKey, [In, MarshalAs(UnmanagedType.BStr)] string sNewKey);
        [return: MarshalAs(UnmanagedType.Interface)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern Eltelix.PIA.RE7.BBInterfaces.IBBDataObject get_Parent();
        /// <summary>
        /// The access kind goes to COM as its enum value, and the COM object supplies the boolean
        /// answer.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern bool CheckUserRights([In] Eltelix.PIA.RE7.BBInterfaces.ESecuritySpecificAccess eAccessType);
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern bool get_Confirmed();
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void set_Confirmed([In] bool __MIDL_0905);
        /// <summary>
        /// These explicit implementations run only when the object is called through an
        /// IBBAttributesAPI reference. They forward to the same COM object as the public methods
        /// above, so both paths act on the same native state.
        /// </summary>
        [return: MarshalAs(UnmanagedType.Interface)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        extern Eltelix.PIA.RE7.BBInterfaces.IBBAttribute Eltelix.PIA.RE7.BBInterfaces.IBBAttributesAPI.Add();
        [MethodImpl(MethodImplOptions.InternalCall)]
        extern int Eltelix.PIA.RE7.BBInterfaces.IBBAttributesAPI.Count();
        [MethodImpl(MethodImplOptions.InternalCall)]
        extern bool Eltelix.PIA.RE7.BBInterfaces.IBBAttributesAPI.IsMember([In] int lAttributeID);
        [return: MarshalAs(UnmanagedType.Interface)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        extern Eltelix.PIA.RE7.BBInterfaces.IBBAttribute Eltelix.PIA.RE7.BBInterfaces.IBBAttributesAPI.Item([In, MarshalAs(UnmanagedType.Struct)] object vIndex);
        [TypeLibFunc(TypeLibFuncFlags.FHidden), MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=2.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        extern System.Collections.IEnumerator Eltelix.PIA.RE7.BBInterfaces.IBBAttributesAPI.GetEnumerator();
        [MethodImpl(MethodImplOptions.InternalCall)]
        extern void Eltelix.PIA.RE7.BBInterfaces.IBBAttributesAPI.Remove([In, MarshalAs(UnmanagedType.Struct)] object vAttributeOrID);
        /// <summary>
        /// Through IBBAttributesAPI, MetaField is a read-only property. Its getter returns the same
        /// kind of interface pointer as get_MetaField.
        /// </summary>
        extern Eltelix.PIA.RE7.BBInterfaces.IBBMetaField Eltelix.PIA.RE7.BBInterfaces.IBBAttributesAPI.MetaField { [MethodImpl(MethodImplOptions.InternalCall)] [return: MarshalAs(UnmanagedType.Interface)] get; }
        [MethodImpl(MethodImplOptions.InternalCall)]
        extern void Eltelix.PIA.RE7.BBInterfaces.IBBAttributesAPI.BeginCollectionTransaction();
        [MethodImpl(MethodImplOptions.InternalCall)]
        extern void Eltelix.PIA.RE7.BBInterfaces.IBBAttributesAPI.CommitCollectionTransaction();
        [MethodImpl(MethodImplOptions.InternalCall)]
        extern void Eltelix.PIA.RE7.BBInterfaces.IBBAttributesAPI.RollbackCollectionTransaction();
        extern bool Eltelix.PIA.RE7.BBInterfaces.IBBAttributesAPI.InTransaction { [MethodImpl(MethodImplOptions.InternalCall)] get; }
        /// <summary>
        /// Dirty is readable and writable through IBBAttributesAPI, while the public surface splits
        /// it into get_Dirty and set_Dirty.
        /// </summary>
        extern bool Eltelix.PIA.RE7.BBInterfaces.IBBAttributesAPI.Dirty { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] [param: In] set; }
    }

    /// <summary>
    /// Besides its own interfaces, this class implements IBBObjectListener. An instance can
    /// therefore be handed to code that expects a listener, and the events are delivered to the COM
    /// object.
    /// </summary>
    [ComImport, Guid("5858DC35-4B9B-11D4-80B5-00B0D0119B1C"), ClassInterface(ClassInterfaceType.None)]
    public class cAskViewClass : _cAskView, cAskView, Eltelix.PIA.RE7.BBInterfaces.IBBObjectListener
    {
        /// <summary>
        /// bCancel is In/Out. A value the COM side writes during the call is copied back into the
        /// caller's variable when the call returns, and the caller can read it then.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void ObjectEvent([In] Eltelix.PIA.RE7.BBInterfaces.bbObjectEvents lObjectEvent, [In] Eltelix.PIA.RE7.BBInterfaces.bbDataObjConstants lObjectType, [In, MarshalAs(UnmanagedType.Interface)] Eltelix.PIA.RE7.BBInterfaces.IBBDataObject oDataObject, [In, Out] ref bool bCancel);
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void MetaObjectEvent([In] Eltelix.PIA.RE7.BBInterfaces.bbObjectEvents lObjectEvent, [In] Eltelix.PIA.RE7.BBInterfaces.bbMetaObjects lObjectType, [In, MarshalAs(UnmanagedType.Interface)] Eltelix.PIA.RE7.BBInterfaces.IBBMetaField oMetaObject, [In, Out] ref bool bCancel);
    }

    /// <summary>
    /// FCanCreate marks the COM class as creatable in its type library.
    /// </summary>
    [ComImport, Guid("A6FF2FE9-33B1-11D2-BCA2-00E0290E1347"), TypeLibType(TypeLibTypeFlags.FCanCreate), ClassInterface(ClassInterfaceType.None)]
    public class cQListClass : _cQList, cQList
    {
        /// <summary>
        /// Each DispId fixes the dispatch identifier used for late-bound calls through IDispatch.
        /// Changing one would make such calls reach a different member or fail. frmMain is passed
        /// by reference as an IDispatch pointer, so any object that supports IDispatch can be
        /// given.
        /// </summary>
        [DispId(0x60030004), MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void Init([In, Out, MarshalAs(UnmanagedType.Interface)] ref Eltelix.PIA.RE7.BBInterfaces.IBBSessionContext sc, [In, Out, MarshalAs(UnmanagedType.IDispatch)] ref object frmMain);
        [DispId(0x60030005), MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void CloseDown();
        [DispId(0x60030007), MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void PrintSummarylist();
        [DispId(0x60030009), MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void Show();
    }

    /// <summary>
    /// The Guid gives the enum its identity in the type library.
    /// </summary>
    [Guid("A027908C-6130-454A-8542-04CE9589B7F9")]
    public enum xAddressCriteriaFields
    {
        /// <summary>
        /// The members are not listed in value order, but only the numbers cross to COM, so
        /// reordering the lines is harmless. Renumbering a member would change what the COM side
        /// receives. For example, xAddrcf_IAsOfDate is sent as 3 wherever it is used.
        /// </summary>
        xAddrcf_IAsOfDate = 3,
        xAddrcf_ICheckSeasonal = 5,
        xAddrcf_IDateRange = 4,
        xAddrcf_IIfNoAddrFound = 6,
        xAddrcf_IIfNoAddrFoundUse = 7,
        xAddrcf_OContactOrOrg = 8,
        xAddrcf_OIfNoAddrFound = 9,
        xAddrcf_OIfNoAddrFoundUse = 10,
        xAddrcf_CIfNoAddrFound = 11,
        xAddrcf_CIfNoAddrFoundUse = 12,
        xAddrcf_PrintOnePerContact = 13,
        xAddrcf_OmitNoValidAddress = 14,
        /// <summary>
        /// These two members carry the lowest values, 1 and 2, even though they are declared last.
        /// The values run from 1 to 14 without gaps.
        /// </summary>
        xAddrcfID = 1,
        xAddrcfQUERYID = 2
    }
}
