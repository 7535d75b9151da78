/*
 * Lets .NET code enumerate a COM collection. Its single member maps the COM enumerator at dispatch
 * ID -4, the standard new-enum slot, onto IEnumerator through the custom marshaler, so foreach can
 * walk the collection.
 */
using System;
using System.Collections;
using System.CodeDom.Compiler;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;
using System.Runtime.InteropServices.CustomMarshalers;

namespace Eltelix.PIA.RE7.REQUEX
{
    [Guid("5858DBA5-4B9B-11D4-80B5-00B0D0119B1C")]
    [ComImport]
    [TypeLibType((short)0x10d0)]
    public interface _CQueryTreeLeaves : IEnumerable
    {
        /// <summary>
        /// The new modifier hides IEnumerable.GetEnumerator, so a call reaches the COM object
        /// through this marshaled signature and not through a managed implementation.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=2.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        [DispId(-4)]
        [TypeLibFunc(TypeLibFuncFlags.FHidden)]
        new IEnumerator GetEnumerator();
    }
}
