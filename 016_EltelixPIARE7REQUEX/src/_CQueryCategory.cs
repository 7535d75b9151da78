/*
 * Declares the COM interface of a single query category, limited to checking whether it can be
 * deleted or saved.
 */
namespace Eltelix.PIA.RE7.REQUEX
{
    using Eltelix.PIA.RE7.BBInterfaces;
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    using VBA;

    [ComImport, Guid("69049F26-2052-4644-9B5E-0EC90CC962D3"), TypeLibType((short) 4304)]
    public interface _CQueryCategory
    {
        /// <summary>
        /// As on the collection, the reason and message are optional in-out references that the
        /// caller may omit or read after the call.
        /// </summary>
        [DispId(0x60030030), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        bool CanBeDeleted([In, Out, Optional] ref bbCantSaveReasons lDeniedReason, [In, Optional, Out, MarshalAs(UnmanagedType.BStr)] ref string sDeniedMsg);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x60030031)]
        bool CanBeSaved([Optional, Out, In] ref bbCantSaveReasons lDeniedReason, [Optional, Out, MarshalAs(UnmanagedType.BStr), In] ref string sDeniedMsg);
    }
}
