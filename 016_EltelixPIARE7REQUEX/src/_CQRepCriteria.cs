/*
 * Declares a COM interface for query criteria. Init takes a session context by reference; other
 * methods generate a query id for a query type, save under a new id, and close down.
 */
namespace Eltelix.PIA.RE7.REQUEX
{
    using Eltelix.PIA.RE7.BBInterfaces;
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    using VBA;

    [ComImport, Guid("5858DB86-4B9B-11D4-80B5-00B0D0119B1C"), TypeLibType((short) 4304)]
    public interface _CQRepCriteria
    {
        /// <summary>
        /// Takes the old query id by value and returns the new id as an int.
        /// </summary>
        [DispId(0x60030004), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        int SaveAsAndGetNewID([In] int lOldQueryID);
        [DispId(0x60030005), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void CloseDown();
        /// <summary>
        /// The query type comes from bbQueryTypes in the interfaces library, and the generated id
        /// is returned as an int.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x60030006)]
        int GenerateQueryID([In] Eltelix.PIA.RE7.BBInterfaces.bbQueryTypes lQtype);
        [DispId(0x60030007), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void Init([In, Out, MarshalAs(UnmanagedType.Interface)] ref IBBSessionContext oSC);
    }
}
