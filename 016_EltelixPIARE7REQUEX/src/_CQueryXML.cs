/*
 * Declares a COM interface that produces a CQueryObject from either a DOM object or an XML string.
 * It follows the same Init and CloseDown pattern as the neighbouring interfaces. The runtime
 * forwards each call to the COM object.
 */
namespace Eltelix.PIA.RE7.REQUEX
{
    using System;
    using System.CodeDom.Compiler;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    using System.Runtime.InteropServices.CustomMarshalers;
    using Eltelix.PIA.RE7.BBInterfaces;

    [ComImport]
    [TypeLibType((short) 0x10d0)]
    [Guid("4E3EC69D-9A28-4385-86B7-8A70088887C7")]
    public interface _CQueryXML
    {
        /// <summary>
        /// Both arguments are optional and passed by reference. An omitted oDom becomes a null
        /// dispatch pointer, and an omitted sXML takes its declared default. The COM side may
        /// rewrite either of the caller's variables.
        /// </summary>
        [DispId(0x68030000)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [return: MarshalAs(UnmanagedType.Interface)]
        CQueryObject get_QueryObject([In, Out, MarshalAs(UnmanagedType.IDispatch), Optional, IDispatchConstant] ref object oDom, [In, Out, MarshalAs(UnmanagedType.BStr), Optional, DefaultParameterValue("")] ref string sXML);
        /// <summary>
        /// bPreview defaults to false when omitted. Because it is passed by reference, the call may
        /// change it.
        /// </summary>
        [DispId(0x60030004)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void Init([In, Out, MarshalAs(UnmanagedType.Interface)] ref IBBSessionContext oSC, [In, Out, Optional, DefaultParameterValue(false)] ref bool bPreview);
        [DispId(0x60030005)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void CloseDown();
    }
}
