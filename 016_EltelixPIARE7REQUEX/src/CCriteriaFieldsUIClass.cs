/*
 * Imports a COM criteria-fields UI class whose members are extern stubs, so every call runs in the
 * COM object. AddField and RemoveSelectedItem each appear twice. The DispId-tagged forms identify
 * an entry by ref fid and instance, while the untagged forms split that identity into lUniqueID
 * and lSpecificID.
 */
using Eltelix.PIA.RE7.BBInterfaces;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace Eltelix.PIA.RE7.REQUEX;

/// <summary>
/// ComImport together with this GUID lets new CCriteriaFieldsUIClass() create the COM class through
/// its CLSID.
/// </summary>
[ComImport]
[Guid("F085B61D-68EF-11D2-BCDB-00E0290E1347")]
[ClassInterface(ClassInterfaceType.None)]
public class CCriteriaFieldsUIClass : _CCriteriaFieldsUI, CCriteriaFieldsUI, IBBCriteriaFieldsUI
{
	[MethodImpl(MethodImplOptions.InternalCall)]
	[DispId(1610809346)]
	public virtual extern void ChangeClick();

	[MethodImpl(MethodImplOptions.InternalCall)]
	[DispId(1610809348)]
	public virtual extern void MoveSelectedFieldDown();

	[MethodImpl(MethodImplOptions.InternalCall)]
	[DispId(1610809349)]
	public virtual extern void MoveSelectedFieldUp();

	/// <summary>
	/// Every argument is [In][Out] ref, so the COM side may overwrite fid, instance, sText and
	/// QHdr. bCannotAsk defaults to false when omitted.
	/// </summary>
	[MethodImpl(MethodImplOptions.InternalCall)]
	[DispId(1610809350)]
	public virtual extern bool AddField([In][Out] ref int fid, [In][Out] ref int instance, [In][Out][MarshalAs(UnmanagedType.Struct)][Optional] ref object sText, [In][Out][MarshalAs(UnmanagedType.Interface)][IDispatchConstant][Optional] ref CQueryHeader QHdr, [In] bool bCannotAsk = false);

	[MethodImpl(MethodImplOptions.InternalCall)]
	[DispId(1610809351)]
	public virtual extern void Append([In][Out][MarshalAs(UnmanagedType.Interface)] ref CFilterField ff);

	[MethodImpl(MethodImplOptions.InternalCall)]
	[DispId(1610809352)]
	public virtual extern void EnableDisableButtons([In][Out][MarshalAs(UnmanagedType.Struct)][Optional] ref object n);

	[MethodImpl(MethodImplOptions.InternalCall)]
	[DispId(1610809354)]
	public virtual extern void OpClick([In][Out] ref short Index);

	[MethodImpl(MethodImplOptions.InternalCall)]
	[DispId(1610809355)]
	public virtual extern int RemoveSelectedItem([In][Out] ref int instance);

	[MethodImpl(MethodImplOptions.InternalCall)]
	[DispId(1610809357)]
	[return: MarshalAs(UnmanagedType.BStr)]
	public virtual extern string Validate();

	/// <summary>
	/// Here fid is passed by value and sText as a BSTR, while both ids can come back changed by
	/// reference.
	/// </summary>
	[MethodImpl(MethodImplOptions.InternalCall)]
	public virtual extern bool AddField([In] int fid, [In][Out] ref int lUniqueID, [In][Out] ref int lSpecificID, [In][Optional][MarshalAs(UnmanagedType.BStr)] string sText, [In][Optional][MarshalAs(UnmanagedType.IDispatch)] ref object QHdr, [In] bool bCannotAsk = false);

	[MethodImpl(MethodImplOptions.InternalCall)]
	public virtual extern int RemoveSelectedItem([In][Out] ref int lUniqueID, [In][Out] ref int lSpecificID);
}
