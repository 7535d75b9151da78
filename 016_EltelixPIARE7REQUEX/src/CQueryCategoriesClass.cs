using System;
using System.Runtime.InteropServices;
using System.Runtime.CompilerServices;
using System.Collections;
using Eltelix.PIA.RE7.BBInterfaces;
using Eltelix.PIA.RE7.REQUEX;

namespace Eltelix.PIA.RE7.REQUEX
{
    /// <summary>
    /// CoClass for CQueryCategory
    /// </summary>
    [ClassInterface(ClassInterfaceType.None)]
    [Guid("80DD8A05-EACB-43CD-83E8-E7723C098956")]
    [ComImport]
    public class CQueryCategoriesClass : _CQueryCategories, Eltelix.PIA.RE7.REQUEX.CQueryCategories, IBBUICollection, IBBPermissionInfo, IBBUIConfirmed, IBBDataCollection, IEnumerable
    {
        /// <summary>
        /// Adds a Category to the collection
        /// </summary>
        [DispId(0x6003000b)]
        [return: MarshalAs(UnmanagedType.Interface)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern CQueryCategory add();
        /// <summary>
        /// Returns the number of members in the collection
        /// </summary>
        [DispId(0x6003000c)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern int Count();
        /// <summary>
        /// Searches the member CQueryCategorys for a member with the specified Record ID.
        /// </summary>
        [DispId(0x6003000f)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern bool IsMember([In] int lID);
        /// <summary>
        /// Returns a pointer to the nth member of the collection
        /// </summary>
        [DispId(0)]
        [return: MarshalAs(UnmanagedType.Interface)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern CQueryCategory Item([In, MarshalAs(UnmanagedType.Struct)] object vIndex);
        /// <summary>
        /// Returns Keys for collection of this type
        /// </summary>
        [DispId(0x60030011)]
        [return: MarshalAs(UnmanagedType.Struct)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern object Keys();
        /// <summary>
        /// Returns an object that can be used to enumerate over the elements of this collection
        /// </summary>
        [DispId(-4)]
        [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=2.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        [TypeLibFunc(TypeLibFuncFlags.FHidden)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern System.Collections.IEnumerator GetEnumerator();
        /// <summary>
        /// Removes an item from the collection
        /// </summary>
        [DispId(0x60030016)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void Remove(
            [In, MarshalAs(UnmanagedType.Struct)] object vObjectOrKey);
        /// <summary>
        /// begin collection transaction
        /// </summary>
        [DispId(0x6003001a)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void BeginCollectionTransaction();
        /// <summary>
        /// commit collection transaction
        /// </summary>
        [DispId(0x6003001b)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void CommitCollectionTransaction();
        /// <summary>
        /// rollback collection transaction
        /// </summary>
        [DispId(0x6003001c)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void RollbackCollectionTransaction();
        /// <summary>
        /// returns whether or not the UI object can be deleted
        /// </summary>
        [DispId(0x60030024)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern bool CanBeDeleted([In, Out, Optional] ref bbCantSaveReasons lDeniedReason, [In, Out, Optional, MarshalAs(UnmanagedType.BStr)] ref string sDeniedMsg);
        /// <summary>
        /// returns whether or not the UI object can be saved
        /// </summary>
        [DispId(0x60030025)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern bool CanBeSaved([In, Out, Optional] ref bbCantSaveReasons lDeniedReason, [In, Out, Optional, MarshalAs(UnmanagedType.BStr)] ref string sDeniedMsg);
        /// <summary>
        /// Returns the number of members in the collection
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern int get_Count();
        /// <summary>
        /// Returns a pointer to the nth member of the collection
        /// </summary>
        [return: MarshalAs(UnmanagedType.Interface)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern IBBDataObject get_Item([In, MarshalAs(UnmanagedType.Struct)] object Index);
        #region IBBUICollection implementation
        /// <summary>
        /// The custom marshaler turns the COM IEnumVARIANT returned by the server into a managed
        /// IEnumerator, so foreach works on this interface without a hand-written adapter; this
        /// explicit implementation must keep the same marshaling as the public GetEnumerator or the
        /// runtime will hand back a raw COM pointer.
        /// </summary>
        [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=2.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [TypeLibFunc(TypeLibFuncFlags.FHidden)]
        extern IEnumerator IBBUICollection.GetEnumerator();

        /// <summary>
        /// Return MetaField info for collectionace member 
        /// </summary>
        extern IBBMetaField IBBUICollection.MetaField
        {
            // The getter returns a COM interface pointer, which the runtime wraps in a runtime
            // callable wrapper; the wrapper keeps the native object alive until it is collected or
            // released, so it is not owned by this collection.
            [return: MarshalAs(UnmanagedType.Interface)]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            get;
        }
        #endregion

        #region IBBPermissionInfo implementation
        /// <summary>
        /// returns whether or not the UI object can be saved
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        extern bool IBBPermissionInfo.CanBeSaved([In, Out, Optional] ref bbCantSaveReasons lDeniedReason, [In, Out, Optional, MarshalAs(UnmanagedType.BStr)] ref string sDeniedMsg);

        /// <summary>
        /// returns whether or not the UI object can be deleted
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        extern bool IBBPermissionInfo.CanBeDeleted([In, Out, Optional] ref bbCantSaveReasons lDeniedReason, [In, Out, Optional, MarshalAs(UnmanagedType.BStr)] ref string sDeniedMsg);
        #endregion

        #region IBBUIConfirmed implementation
        /// <summary>
        /// Confirmed is declared public and virtual rather than as an explicit implementation, so
        /// it satisfies IBBUIConfirmed and is also reachable through the class itself; InternalCall
        /// with MethodCodeType.Runtime means the runtime forwards both accessors to the COM object
        /// and no managed body exists.
        /// </summary>
        virtual public extern bool Confirmed
        {
            // Each accessor needs its own MethodImpl attribute; an attribute on the property alone
            // does not reach the get and set methods, and an extern accessor without it fails to
            // load.
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            get;
            // The value is passed in only, so a change the COM side makes to it while setting is
            // never copied back to the caller.
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [param: In]
            set;
        }
        #endregion

        #region IBBDataCollection implementation
        /// <summary>
        /// Adds a Category to the collection
        /// </summary>
        [return: MarshalAs(UnmanagedType.Interface)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        virtual public extern IBBDataObject Add();

        /// <summary>
        /// Returns the number of members in the collection
        /// </summary>
        extern int IBBDataCollection.Count
        {
            // Count is exposed three ways, as Count(), get_Count() and this property, and all
            // dispatch to the same COM object; they differ only in the interface slot the call
            // goes through, so changing the order or signature of members here breaks the vtable
            // layout the runtime expects for that interface.
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            get;
        }

        /// <summary>
        /// Searches the member CQueryCategorys for a member with the specified Record ID.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        extern bool IBBDataCollection.IsMember([In] int lRecordID);

        /// <summary>
        /// Returns a pointer to the nth member of the collection
        /// </summary>
        extern IBBDataObject IBBDataCollection.this[
            [In, MarshalAs(UnmanagedType.Struct)] object Index]
        {
            // Index is marshaled as a VARIANT, so the COM side decides whether a number or a key
            // string selects the member; the result comes back as IBBDataObject and must be cast
            // to CQueryCategory by the caller when category members are needed.
            [return: MarshalAs(UnmanagedType.Interface)]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            get;
        }

        /// <summary>
        /// Returns an object that can be used to enumerate over the elements of this collection
        /// </summary>
        [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=2.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        [TypeLibFunc(TypeLibFuncFlags.FHidden)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        extern IEnumerator IBBDataCollection.GetEnumerator();

        /// <summary>
        /// Removes an item from the collection
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        extern void IBBDataCollection.Remove([In, MarshalAs(UnmanagedType.Struct)] object Index);

        /// <summary>
        /// Return MetaField info for collectionace member 
        /// </summary>
        extern IBBMetaField IBBDataCollection.MetaField
        {
            // As with the IBBUICollection version, this getter returns an interface pointer
            // wrapped by the runtime; both explicit MetaField properties route to the same COM
            // object through their own interface slots.
            [return: MarshalAs(UnmanagedType.Interface)]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            get;
        }
        #endregion
    }
}
