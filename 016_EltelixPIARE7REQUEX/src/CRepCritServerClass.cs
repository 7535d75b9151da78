/*
 * Declares a creatable COM server that fills VBA Collection objects, passed by reference, with
 * favourite nodes, leaves and nodes under a parent. It answers questions about string tags through
 * NodeID, NodeInstance and NodeIsField, and builds tags from numbers through two NodeTag
 * overloads. It resolves outline IDs from a name or a query type, adds and removes favourites by
 * ID and query type, and returns UI and header objects. Every member is an extern forwarded to the
 * COM object.
 */
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;
using Eltelix.PIA.RE7.BBInterfaces;
using VBA;

namespace Eltelix.PIA.RE7.REQUEX;

[ComImport]
[TypeLibType(TypeLibTypeFlags.FCanCreate)]
[ClassInterface(ClassInterfaceType.None)]
[Guid("F085B6A1-68EF-11D2-BCDB-00E0290E1347")]
public class CRepCritServerClass : _CRepCritServer, CRepCritServer, IBBQueryRepCritServer {
    [DispId(1610809345)]
    [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
    public virtual extern void CloseDown();

    [DispId(1610809346)]
    [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
    public virtual extern void GetFavoriteNodes([In, Out, MarshalAs(UnmanagedType.Interface)] ref Collection c, [In] bbQueryTypes Qtype);

    [DispId(1610809347)]
    [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
    public virtual extern void GetLeaves(
        [In, Out, MarshalAs(UnmanagedType.Interface)] ref Collection c,
        [In, Out] ref int lParentNodeID,
        [In, Out] ref int lOutlineLayoutsID);

    [DispId(1610809348)]
    [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
    public virtual extern void GetNodes(
        [In, Out, MarshalAs(UnmanagedType.Interface)] ref Collection c,
        [In, Out] ref int lParentNodeID,
        [In, Out] ref int lOutlineLayoutsID,
        [In] bool bNoOTM = false);

    [DispId(1610809349)]
    [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
    public virtual extern void Init([In, Out, MarshalAs(UnmanagedType.Interface)] ref global::Eltelix.PIA.RE7.BBInterfaces.IBBSessionContext oSC);

    [DispId(1610809350)]
    [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
    [return: MarshalAs(UnmanagedType.Interface)]
    public virtual extern CCriteriaFieldsUI NewCFUI();

    [DispId(1610809351)]
    [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
    [return: MarshalAs(UnmanagedType.Interface)]
    public virtual extern COutputFieldsUI NewOFUI();

    [DispId(1610809352)]
    [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
    [return: MarshalAs(UnmanagedType.Interface)]
    public virtual extern CQueryHeader NewQueryHeader();

    [DispId(1610809353)]
    [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
    public virtual extern int NodeID([In, MarshalAs(UnmanagedType.BStr)] string Tag);

    [DispId(1610809354)]
    [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
    public virtual extern int NodeInstance([In, MarshalAs(UnmanagedType.BStr)] string Tag);

    [DispId(1610809355)]
    [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
    public virtual extern bool NodeIsField([In, MarshalAs(UnmanagedType.BStr)] string Tag);

    [DispId(1610809356)]
    [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
    [return: MarshalAs(UnmanagedType.BStr)]
    public virtual extern string NodeTag(
        [In] bool isnode,
        [In] int lID,
        [In] int instance);

    [DispId(1610809357)]
    [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
    public virtual extern int OutlineIDFromName([In, MarshalAs(UnmanagedType.BStr)] string sOutlineName);

    [DispId(1610809359)]
    [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
    public virtual extern void AddToFavs([In] int qfid, [In] bbQueryTypes lQueryType);

    [DispId(1610809360)]
    [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
    public virtual extern void REmoveFromFavs([In] int qfid, [In] bbQueryTypes lQueryType);

    [DispId(1610809361)]
    [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
    public virtual extern int GetOutlineIDFromQuerytype([In] bbQueryTypes Qtype);

    /// <summary>
    /// Read-write, with both accessors going to the COM object.
    /// </summary>
    public virtual extern bool FromSummary {
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        get;
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        set;
    }

    [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
    [return: MarshalAs(UnmanagedType.BStr)]
    public virtual extern string NodeTag(
        [In] bool isnode,
        [In] int lID,
        [In] int lUniqueID,
        [In] int lSpecificID);
}
