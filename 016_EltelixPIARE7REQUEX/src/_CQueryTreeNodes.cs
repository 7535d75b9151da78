/*
 * Exposes a COM node collection to .NET enumeration. Dispatch ID -4 marks the COM enumerator, and
 * the custom marshaler turns it into an IEnumerator that foreach can consume.
 */
using System;
using System.Collections;
using System.CodeDom.Compiler;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;
using System.Runtime.InteropServices.CustomMarshalers;

namespace Eltelix.PIA.RE7.REQUEX
{
    [ComImport, TypeLibType((short)0x10d0), Guid("5858DBA1-4B9B-11D4-80B5-00B0D0119B1C")]
    public interface _CQueryTreeNodes : IEnumerable
    {
        /// <summary>
        /// The method is hidden in the type library and redeclared with new, so enumeration goes
        /// through the EnumeratorToEnumVariantMarshaler conversion.
        /// </summary>
        [TypeLibFunc(TypeLibFuncFlags.FHidden), DispId(-4), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=2.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        new IEnumerator GetEnumerator();
    }
}
