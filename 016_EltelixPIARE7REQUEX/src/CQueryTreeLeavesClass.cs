/*
 * Exposes a COM collection of query tree leaves that C# can walk with foreach through its single
 * hidden enumerator member. Unlike the query-set and finder classes, the type library does not
 * mark this coclass as creatable.
 */
using System.Collections;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace Eltelix.PIA.RE7.REQUEX;

[ComImport]
[ClassInterface(ClassInterfaceType.None)]
[Guid("5858DBA6-4B9B-11D4-80B5-00B0D0119B1C")]
public class CQueryTreeLeavesClass : _CQueryTreeLeaves, CQueryTreeLeaves, IEnumerable {
    /// <summary>
    /// DispId -4 is the standard new-enum dispatch ID. The custom marshaler wraps the IEnumVARIANT
    /// that COM returns in an IEnumerator, and each item arrives as object.
    /// </summary>
    [DispId(-4)]
    [TypeLibFunc(TypeLibFuncFlags.FHidden)]
    [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
    [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType = "System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=2.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
    public virtual extern IEnumerator GetEnumerator();
}
