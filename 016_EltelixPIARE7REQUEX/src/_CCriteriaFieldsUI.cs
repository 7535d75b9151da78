/*
 * Describes, for COM interop, the interface of a criteria field list UI. It covers change and
 * operator click handlers, moving the selected field, adding, appending and removing fields,
 * button state and validation. No member has a managed body: the runtime forwards each call to the
 * COM object by its dispatch id.
 */
namespace Eltelix.PIA.RE7.REQUEX
{
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    using VBA;

    [ComImport, Guid("5858DB59-4B9B-11D4-80B5-00B0D0119B1C"), TypeLibType((short) 4304)]
    public interface _CCriteriaFieldsUI
    {
        [DispId(0x60030002), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void ChangeClick();
        [DispId(0x60030004), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void MoveSelectedFieldDown();
        [DispId(0x60030005), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void MoveSelectedFieldUp();
        /// <summary>
        /// fid and instance are passed by reference, so the COM side may overwrite the caller's
        /// variables. sText is an optional VARIANT and QHdr an optional interface. bCannotAsk is
        /// false when omitted.
        /// </summary>
        [DispId(0x60030006), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        bool AddField([In, Out] ref int fid, [In, Out] ref int instance, [Optional, MarshalAs(UnmanagedType.Struct), In, Out] ref object sText, [Optional, MarshalAs(UnmanagedType.Interface), IDispatchConstant, In, Out] ref CQueryHeader QHdr, [In] bool bCannotAsk = false);
        [DispId(0x60030007), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void Append([MarshalAs(UnmanagedType.Interface), In, Out] ref CFilterField ff);
        /// <summary>
        /// n is an optional VARIANT, so the call may pass nothing and leave the COM side to use its
        /// own default.
        /// </summary>
        [DispId(0x60030008), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void EnableDisableButtons([Optional, MarshalAs(UnmanagedType.Struct), In, Out] ref object n);
        [DispId(0x6003000a), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void OpClick([In, Out] ref short Index);
        /// <summary>
        /// instance is in and out, so after the call it may hold a different value than the one
        /// passed.
        /// </summary>
        [DispId(0x6003000b), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        int RemoveSelectedItem([In, Out] ref int instance);
        /// <summary>
        /// The result comes back as a BSTR and reaches the caller as a managed string.
        /// </summary>
        [DispId(0x6003000d), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string Validate();
    }
}
