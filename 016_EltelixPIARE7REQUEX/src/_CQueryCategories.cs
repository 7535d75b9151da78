/*
 * Declares the COM interface of a collection of query categories. It can be enumerated from .NET,
 * indexed through a default member, checked for membership by id, and edited inside a collection
 * transaction. Add, Item and Remove work with CQueryCategory objects or keys. CanBeDeleted and
 * CanBeSaved return a bool and fill optional reference arguments with a reason and a message.
 */
namespace Eltelix.PIA.RE7.REQUEX
{
    using Eltelix.PIA.RE7.BBInterfaces;
    using System;
    using System.Collections;
    using System.Reflection;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    using VBA;

    /// <summary>
    /// DefaultMember Item, together with dispatch id 0 on Item, makes Item the default member, so
    /// dispatch callers can index the collection directly.
    /// </summary>
    [ComImport, Guid("94E27DCC-1A72-4AEE-B9A2-B0E0E1191EDD"), TypeLibType((short) 4304), DefaultMember("Item")]
    public interface _CQueryCategories : IEnumerable
    {
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x6003000b)]
        [return: MarshalAs(UnmanagedType.Interface)]
        CQueryCategory add();
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x6003000c)]
        int Count();
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x6003000f)]
        bool IsMember([In] int lID);
        /// <summary>
        /// vIndex is a VARIANT, so a position or a key object can be passed.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0)]
        [return: MarshalAs(UnmanagedType.Interface)]
        CQueryCategory Item([In, MarshalAs(UnmanagedType.Struct)] object vIndex);
        /// <summary>
        /// Keys returns a VARIANT, so the managed result is an object whose actual type the caller
        /// must check.
        /// </summary>
        [DispId(0x60030011), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [return: MarshalAs(UnmanagedType.Struct)]
        object Keys();
        /// <summary>
        /// Dispatch id -4 is the standard COM id for a new enumerator. The custom marshaler wraps
        /// the returned IEnumVARIANT as an IEnumerator, so foreach works over the collection.
        /// </summary>
        [TypeLibFunc(TypeLibFuncFlags.FHidden), DispId(-4), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=2.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        new IEnumerator GetEnumerator();
        /// <summary>
        /// vObjectOrKey is a VARIANT, so a category object or a key can be passed.
        /// </summary>
        [DispId(0x60030016), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void Remove([In, MarshalAs(UnmanagedType.Struct)] object vObjectOrKey);
        /// <summary>
        /// The three transaction methods take no arguments and return nothing, so a failure
        /// reported by the COM side reaches the caller as a COM exception.
        /// </summary>
        [DispId(0x6003001a), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void BeginCollectionTransaction();
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x6003001b)]
        void CommitCollectionTransaction();
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x6003001c)]
        void RollbackCollectionTransaction();
        /// <summary>
        /// Both arguments are optional and passed by reference. The caller can omit them, or read
        /// back a bbCantSaveReasons value and a message string after a false result.
        /// </summary>
        [DispId(0x60030024), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        bool CanBeDeleted([In, Optional, Out] ref bbCantSaveReasons lDeniedReason, [Optional, MarshalAs(UnmanagedType.BStr), In, Out] ref string sDeniedMsg);
        [DispId(0x60030025), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        bool CanBeSaved([In, Optional, Out] ref bbCantSaveReasons lDeniedReason, [In, Optional, Out, MarshalAs(UnmanagedType.BStr)] ref string sDeniedMsg);
    }
}
