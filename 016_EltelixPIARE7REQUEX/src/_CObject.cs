/*
 * Declares a COM interface that holds two properties, o and sKey. Each is read and written through
 * a get_ and set_ method pair sharing one dispatch id.
 */
namespace Eltelix.PIA.RE7.REQUEX
{
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    using VBA;

    [ComImport, Guid("5858DB4B-4B9B-11D4-80B5-00B0D0119B1C"), TypeLibType((short) 4304)]
    public interface _CObject
    {
        /// <summary>
        /// o crosses as an IDispatch, so only dispatch-capable objects can be stored. The setter
        /// takes the value by reference.
        /// </summary>
        [DispId(0x68030001), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), SpecialName]
        void set_o([MarshalAs(UnmanagedType.IDispatch), In, Out] ref object RHS);
        /// <summary>
        /// sKey is a VARIANT, so the key can be any value that converts to one, and get_sKey
        /// returns it as a plain object.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), SpecialName, DispId(0x68030000)]
        void set_sKey([MarshalAs(UnmanagedType.Struct), In, Out] ref object RHS);
        [SpecialName, MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x68030001)]
        [return: MarshalAs(UnmanagedType.IDispatch)]
        object get_o();
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x68030000), SpecialName]
        [return: MarshalAs(UnmanagedType.Struct)]
        object get_sKey();
    }
}
