/*
 * Declares the managed wrapper for a COM collection class of CSelectField items. Calls go to the
 * COM object through extern methods, items are reached through Item, and the IEnumerable
 * implementation lets C# foreach walk the collection. DefaultMember("Item"), together with
 * DispId(0) on Item, makes Item the default member, so late-bound callers can index the object
 * directly.
 */
using System.Collections;
using System.Reflection;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace Eltelix.PIA.RE7.REQUEX
{
    [ComImport]
    [Guid("A6FF2F98-33B1-11D2-BCA2-00E0290E1347")]
    [ClassInterface(ClassInterfaceType.None)]
    [DefaultMember("Item")]
    public partial class CSelectFieldsClass : _CSelectFields, CSelectFields, _IBBPropEnumerator, IEnumerable
    {
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809350)]
        public virtual extern bool HasMemos();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809352)]
        public virtual extern void LoadOTM([In] int lqueryid);
        /// <summary>
        /// DispId -4 is the standard dispatch ID for a COM enumerator. The custom marshaler wraps
        /// the IEnumVARIANT returned by the COM object as a .NET IEnumerator, and FHidden keeps the
        /// member out of type-library browsers.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(-4), TypeLibFunc(TypeLibFuncFlags.FHidden)]
        [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType = "System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=2.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        public virtual extern IEnumerator GetEnumerator();
        /// <summary>
        /// sAlias and sExportName default to empty strings when omitted, and the added item is
        /// returned through its CSelectField interface.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809354)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern CSelectField add([In] int lFieldID, [In, MarshalAs(UnmanagedType.BStr)] string sAlias = "", [In, MarshalAs(UnmanagedType.BStr)] string sExportName = "");
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809355)]
        public virtual extern void Clear();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809356)]
        public virtual extern void Append([In, Out, MarshalAs(UnmanagedType.Interface)] ref CSelectField sf);
        /// <summary>
        /// Index is marshaled as a VARIANT, so it can carry a number or a string key, depending on
        /// what the COM collection accepts.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern CSelectField Item([In, MarshalAs(UnmanagedType.Struct)] object Index);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809357)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string MakeUniqueName([In, Out, MarshalAs(UnmanagedType.Interface)] ref CSelectField sf);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809358)]
        public virtual extern short GetUniqueInstance([In, Out, MarshalAs(UnmanagedType.Interface)] ref CSelectField sf);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809359)]
        public virtual extern int Count();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809360)]
        public virtual extern void Remove1ToManyFields();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809361)]
        public virtual extern void RemoveAllbutxTableFields([In, MarshalAs(UnmanagedType.BStr)] string xtable);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809363)]
        public virtual extern void SaveOTM([In] int qid);
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void ClearExposedProps();
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void EnumProps();
    }
}
