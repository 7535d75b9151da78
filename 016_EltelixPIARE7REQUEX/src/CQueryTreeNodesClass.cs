/*
 * Exposes a COM collection of query tree nodes, enumerable from C# with foreach, in the same way
 * as CQueryTreeLeavesClass. Its coclass is not flagged as creatable in the type library.
 */
using System.Collections;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace Eltelix.PIA.RE7.REQUEX;

[ComImport]
[ClassInterface(ClassInterfaceType.None)]
[Guid("5858DBA2-4B9B-11D4-80B5-00B0D0119B1C")]
public class CQueryTreeNodesClass : _CQueryTreeNodes, CQueryTreeNodes, IEnumerable {
    /// <summary>
    /// The enumerator is hidden from type browsers but is what foreach calls. The marshaler adapts
    /// the COM IEnumVARIANT so that items come back as object.
    /// </summary>
    [DispId(-4)]
    [TypeLibFunc(TypeLibFuncFlags.FHidden)]
    [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
    [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType = "System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=2.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
    public virtual extern IEnumerator GetEnumerator();
}
