/*
 * Wraps a COM collection of filter fields that can add, append, count, index and clear
 * CFilterField items, and can report on the fields that prompt for input. Each member is an extern
 * InternalCall stub that forwards to the COM object. The class is not marked creatable in its
 * type-library flags.
 */
namespace Eltelix.PIA.RE7.REQUEX
{
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    [ComImport, ClassInterface(ClassInterfaceType.None), Guid("A6FF2F90-33B1-11D2-BCA2-00E0290E1347")]
    public class CFilterFieldsClass : _CFilterFields, CFilterFields, _IBBPropEnumerator
    {
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x60030009)]
        public virtual extern void ResetAskValues();
        [DispId(0x6003000a), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern bool HasAskFields();
        [DispId(0x6003000b), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern int AskFieldCount();
        /// <summary>
        /// The trailing params array is sent as a SAFEARRAY of VARIANT, so add(id, op, cmp, false,
        /// false, 5, 10) passes two values. The new CFilterField comes back as a COM interface
        /// reference.
        /// </summary>
        [return: MarshalAs(UnmanagedType.Interface)][MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x6003000d)]
        public virtual extern CFilterField add([In] int lFieldID, [In] Eltelix.PIA.RE7.BBInterfaces.bbSQLOperators iOperator, [In] ESQLCompare iCompareType, [In] bool bLParen, [In] bool bRParen, [In, Out, MarshalAs(UnmanagedType.SafeArray, SafeArraySubType=VarEnum.VT_VARIANT)] params object[] Values);
        [DispId(0x6003000e), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void Clear();
        /// <summary>
        /// The field is passed by ref as an interface pointer, so the COM side is able to replace
        /// the caller's reference.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x60030010)]
        public virtual extern void Append([In, Out, MarshalAs(UnmanagedType.Interface)] ref CFilterField ff);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x60030011)]
        public virtual extern int Count();
        /// <summary>
        /// Index is marshaled as a VARIANT, so the caller's boxed value of any VARIANT-compatible
        /// type is passed through, and the COM side decides how to read it.
        /// </summary>
        [DispId(0x60030012), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)][return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern CFilterField Item([MarshalAs(UnmanagedType.Struct), In] object Index);
        /// <summary>
        /// These two members have no DispId and belong to the property-enumerator interface that
        /// the class also implements.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void ClearExposedProps();
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void EnumProps();
    }
}
