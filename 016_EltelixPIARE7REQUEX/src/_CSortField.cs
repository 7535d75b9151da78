/*
 * Declares the COM interface of a single sort field with a display string, a prompt taking a form,
 * and a debug description. Each call is forwarded by the runtime.
 */
namespace Eltelix.PIA.RE7.REQUEX
{
    using System;
    using System.CodeDom.Compiler;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    using System.Runtime.InteropServices.CustomMarshalers;

    [TypeLibType((short) 0x10d0)]
    [Guid("5858DB2E-4B9B-11D4-80B5-00B0D0119B1C")]
    [ComImport]
    public interface _CSortField
    {
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [return: MarshalAs(UnmanagedType.BStr)]
        [DispId(0x60030024)]
        string DisplayString();
        /// <summary>
        /// frmMain is an IDispatch passed by reference, so the COM side may replace the caller's
        /// form variable. The bool result is returned directly.
        /// </summary>
        [DispId(0x60030025)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        bool Prompt([In, Out, MarshalAs(UnmanagedType.IDispatch)] ref object frmMain);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x60030028)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string DebugDescription();
    }
}
