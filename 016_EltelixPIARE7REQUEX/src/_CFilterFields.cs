/*
 * Declares the COM interface of a collection of filter fields. It creates, appends, clears, counts
 * and indexes CFilterField items, resets ask values, and reports whether any fields, and how many,
 * are asked. Each call goes by dispatch id to the COM object.
 */
namespace Eltelix.PIA.RE7.REQUEX
{
    using Eltelix.PIA.RE7.BBInterfaces;
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    using VBA;

    [ComImport, Guid("5858DB2A-4B9B-11D4-80B5-00B0D0119B1C"), TypeLibType((short) 4304)]
    public interface _CFilterFields
    {
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x60030009)]
        void ResetAskValues();
        [DispId(0x6003000a), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        bool HasAskFields();
        [DispId(0x6003000b), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        int AskFieldCount();
        /// <summary>
        /// Only lFieldID is required. The operator, compare type and two parenthesis flags are
        /// optional, and any trailing arguments are gathered into Values and passed as one array.
        /// The new CFilterField is returned.
        /// </summary>
        [DispId(0x6003000d), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [return: MarshalAs(UnmanagedType.Interface)]
        CFilterField add([In] int lFieldID, [In, Optional] Eltelix.PIA.RE7.BBInterfaces.bbSQLOperators iOperator, [In, Optional] ESQLCompare iCompareType, [In, Optional] bool bLParen, [In, Optional] bool bRParen, [In, Out] params object[] Values);
        [DispId(0x6003000e), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void Clear();
        /// <summary>
        /// ff is an interface pointer passed by reference, so the COM side may change which object
        /// the caller's variable refers to.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x60030010)]
        void Append([MarshalAs(UnmanagedType.Interface), In, Out] ref CFilterField ff);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x60030011)]
        int Count();
        /// <summary>
        /// Index is marshalled as a VARIANT, so either a number or a key object can be passed.
        /// </summary>
        [DispId(0x60030012), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [return: MarshalAs(UnmanagedType.Interface)]
        CFilterField Item([In, MarshalAs(UnmanagedType.Struct)] object Index);
    }
}
