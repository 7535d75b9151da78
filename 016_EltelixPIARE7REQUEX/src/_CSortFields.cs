/*
 * Declares the COM collection of sort fields. Unlike the select-field collection, it declares no
 * enumerator, so callers iterate with Count() and Item. Entries are created with add or attached
 * with Append, and the runtime forwards each call to the COM object.
 */
using System;
using System.CodeDom.Compiler;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;
using System.Runtime.InteropServices.CustomMarshalers;

namespace Eltelix.PIA.RE7.REQUEX
{
    [Guid("5858DB2F-4B9B-11D4-80B5-00B0D0119B1C"), ComImport, TypeLibType((short)0x10d0)]
    public interface _CSortFields
    {
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x60030006)]
        void Clear();
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x60030007)]
        void ClenseForView();
        /// <summary>
        /// The sort field is passed by reference and may be replaced by the COM side.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x60030008)]
        void Append([In, Out, MarshalAs(UnmanagedType.Interface)] ref CSortField sf);
        /// <summary>
        /// Omitting iHowToSort and iBefore sends 1 and 0 respectively. lFieldID is always required.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x60030009)]
        [return: MarshalAs(UnmanagedType.Interface)]
        CSortField add([In] int lFieldID, [In] int iHowToSort = 1, [In] int iBefore = 0);
        [DispId(0x6003000b), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        int Count();
        /// <summary>
        /// Item has no dispatch ID 0 or DefaultMember here, so it must be called by name. Index
        /// travels as a VARIANT.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x6003000c)]
        [return: MarshalAs(UnmanagedType.Interface)]
        CSortField Item([In, MarshalAs(UnmanagedType.Struct)] object Index);
    }
}
