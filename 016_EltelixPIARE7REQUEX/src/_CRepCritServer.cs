/*
 * Declares a COM interface that lists nodes and leaves, converts between tag strings and numeric
 * node data, edits favorites per query type, and creates criteria UI, output UI and query-header
 * objects. The runtime forwards every call to the COM object. The listing methods return nothing.
 * Any results come back through the VBA Collection and integer arguments, which are passed by
 * reference.
 */
namespace Eltelix.PIA.RE7.REQUEX
{
    using System;
    using System.CodeDom.Compiler;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    using System.Runtime.InteropServices.CustomMarshalers;
    using Eltelix.PIA.RE7.BBInterfaces;
    using VBA;

    [ComImport]
    [TypeLibType((short) 0x10d0)]
    [Guid("5858DB81-4B9B-11D4-80B5-00B0D0119B1C")]
    public interface _CRepCritServer
    {
        [DispId(0x60030001)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void CloseDown();
        /// <summary>
        /// The Collection is passed by reference, so the COM side may fill it or replace it
        /// entirely. Qtype is passed in only.
        /// </summary>
        [DispId(0x60030002)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void GetFavoriteNodes([In, Out, MarshalAs(UnmanagedType.Interface)] ref Collection c, [In] bbQueryTypes Qtype);
        /// <summary>
        /// All three arguments are In and Out references. Pass variables whose values you can
        /// re-read, because the parent and outline IDs may differ after the call.
        /// </summary>
        [DispId(0x60030003)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void GetLeaves([In, Out, MarshalAs(UnmanagedType.Interface)] ref Collection c, [In, Out] ref int lParentNodeID, [In, Out] ref int lOutlineLayoutsID);
        /// <summary>
        /// This has the same shape as GetLeaves plus bNoOTM. That argument defaults to false when
        /// omitted and is passed in only.
        /// </summary>
        [DispId(0x60030004)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void GetNodes([In, Out, MarshalAs(UnmanagedType.Interface)] ref Collection c, [In, Out] ref int lParentNodeID, [In, Out] ref int lOutlineLayoutsID, [In] bool bNoOTM = false);
        [DispId(0x60030005)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void Init([In, Out, MarshalAs(UnmanagedType.Interface)] ref IBBSessionContext oSC);
        /// <summary>
        /// This, NewOFUI and NewQueryHeader take no arguments and each return a new COM interface
        /// reference created by the server.
        /// </summary>
        [DispId(0x60030006)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [return: MarshalAs(UnmanagedType.Interface)]
        CCriteriaFieldsUI NewCFUI();
        [DispId(0x60030007)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [return: MarshalAs(UnmanagedType.Interface)]
        COutputFieldsUI NewOFUI();
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x60030008)]
        [return: MarshalAs(UnmanagedType.Interface)]
        CQueryHeader NewQueryHeader();
        /// <summary>
        /// NodeID, NodeInstance and NodeIsField each read one property from a Tag string. NodeTag
        /// returns a tag from a node flag, an ID and an instance. The tag format is defined only by
        /// the COM implementation.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x60030009)]
        int NodeID([In, MarshalAs(UnmanagedType.BStr)] string Tag);
        [DispId(0x6003000a), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        int NodeInstance([In, MarshalAs(UnmanagedType.BStr)] string Tag);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x6003000b)]
        bool NodeIsField([In, MarshalAs(UnmanagedType.BStr)] string Tag);
        /// <summary>
        /// isnode, lID and instance are passed in by value, so the caller's values are left
        /// unchanged.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(0x6003000c)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string NodeTag([In] bool isnode, [In] int lID, [In] int instance);
        [DispId(0x6003000d), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        int OutlineIDFromName([In, MarshalAs(UnmanagedType.BStr)] string sOutlineName);
        /// <summary>
        /// AddToFavs and REmoveFromFavs take the same pair of arguments: an integer ID and the
        /// query type the favorite belongs to.
        /// </summary>
        [DispId(0x6003000f), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void AddToFavs([In] int qfid, [In] bbQueryTypes lQueryType);
        [DispId(0x60030010)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void REmoveFromFavs([In] int qfid, [In] bbQueryTypes lQueryType);
        /// <summary>
        /// This returns an outline ID as an int for a query type. OutlineIDFromName gives the same
        /// kind of ID for an outline name.
        /// </summary>
        [DispId(0x60030011), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        int GetOutlineIDFromQuerytype([In] bbQueryTypes Qtype);
    }
}
