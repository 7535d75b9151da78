/*
 * Declares the COM collection of selected fields. It supports enumeration, indexed access through
 * Item as the default member, creating, appending and clearing entries, unique naming, and loading
 * or saving for a query ID. The runtime dispatches every call to the COM object. Count is a
 * method, so callers must write Count().
 */
using System;
using System.Collections;
using System.CodeDom.Compiler;
using System.Reflection;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;
using System.Runtime.InteropServices.CustomMarshalers;

namespace Eltelix.PIA.RE7.REQUEX
{
    /// <summary>
    /// DefaultMember Item together with dispatch ID 0 on Item makes it the collection's default
    /// dispatch member.
    /// </summary>
    [DefaultMember("Item"), Guid("5858DB2D-4B9B-11D4-80B5-00B0D0119B1C"), ComImport, TypeLibType((short)0x10d0)]
    public interface _CSelectFields : IEnumerable
    {
        [DispId(0x60030006), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        bool HasMemos();
        [DispId(0x60030008), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void LoadOTM([In] int lqueryid);
        /// <summary>
        /// Dispatch ID -4 plus the custom marshaler turn the COM enumerator into an IEnumerator for
        /// foreach.
        /// </summary>
        [TypeLibFunc(TypeLibFuncFlags.FHidden), DispId(-4), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=2.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        new IEnumerator GetEnumerator();
        /// <summary>
        /// Callers may omit sAlias and sExportName to send their declared defaults. The new field
        /// is returned as a CSelectField.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x6003000a)]
        [return: MarshalAs(UnmanagedType.Interface)]
        CSelectField add([In] int lFieldID, [In, MarshalAs(UnmanagedType.BStr)] string sAlias = "", [In, MarshalAs(UnmanagedType.BStr)] string sExportName = "");
        [DispId(0x6003000b), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void Clear();
        /// <summary>
        /// The field is passed by reference, so the caller's variable may point to a different
        /// object afterwards.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x6003000c)]
        void Append([In, Out, MarshalAs(UnmanagedType.Interface)] ref CSelectField sf);
        /// <summary>
        /// Index is a VARIANT, so a boxed number or a string can be passed. The COM side decides
        /// which kinds it accepts.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0)]
        [return: MarshalAs(UnmanagedType.Interface)]
        CSelectField Item([In, MarshalAs(UnmanagedType.Struct)] object Index);
        /// <summary>
        /// MakeUniqueName and GetUniqueInstance both take the field by reference and return a
        /// result for it, a BSTR name and a 16-bit instance number.
        /// </summary>
        [DispId(0x6003000d), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string MakeUniqueName([In, Out, MarshalAs(UnmanagedType.Interface)] ref CSelectField sf);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x6003000e)]
        short GetUniqueInstance([In, Out, MarshalAs(UnmanagedType.Interface)] ref CSelectField sf);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x6003000f)]
        int Count();
        [DispId(0x60030010), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void Remove1ToManyFields();
        /// <summary>
        /// The table name is passed as a BSTR and is in only.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x60030011)]
        void RemoveAllbutxTableFields([In, MarshalAs(UnmanagedType.BStr)] string xtable);
        [DispId(0x60030013), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void SaveOTM([In] int qid);
    }
}
