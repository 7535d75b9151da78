/*
 * Declares the COM interface of an output field list UI. It has handlers for change, moving the
 * selected field, adding, appending and removing fields, and button state. It mirrors
 * _CCriteriaFieldsUI but works on CSelectField items and has no Validate method.
 */
namespace Eltelix.PIA.RE7.REQUEX
{
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    using VBA;

    [ComImport, Guid("5858DB5E-4B9B-11D4-80B5-00B0D0119B1C"), TypeLibType((short) 4304)]
    public interface _COutputFieldsUI
    {
        [DispId(0x60030002), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void ChangeClick();
        /// <summary>
        /// Unlike the criteria version, all five arguments are required and passed by reference,
        /// including the sText string and a VBA Collection c. The COM side may change any of them.
        /// </summary>
        [DispId(0x6003000a), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        bool AddField([In, Out] ref int fid, [In, Out] ref int instance, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string sText, [MarshalAs(UnmanagedType.Interface), In, Out] ref Collection c, [In, Out, MarshalAs(UnmanagedType.Interface)] ref CQueryHeader QHdr);
        [DispId(0x6003000d), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void Append([MarshalAs(UnmanagedType.Interface), In, Out] ref CSelectField sf);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x6003000e)]
        void EnableDisableButtons([In, Out, Optional, MarshalAs(UnmanagedType.Struct)] ref object n);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x6003000f)]
        void MoveSelectedFieldUp();
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x60030010)]
        void MoveSelectedFieldDown();
        /// <summary>
        /// instance is in and out, so the caller's variable may hold a new value after the call
        /// returns.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x60030011)]
        int RemoveSelectedItem([In, Out] ref int instance);
    }
}
