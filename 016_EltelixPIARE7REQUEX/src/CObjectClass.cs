/*
 * Holds two COM properties, o and sKey, each exposed as a get_ and set_ pair sharing a DispId. o
 * is marshaled as an IDispatch object and sKey as a VARIANT. The runtime forwards every call to
 * the COM object.
 */
namespace Eltelix.PIA.RE7.REQUEX
{
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    [ComImport, ClassInterface(ClassInterfaceType.None), Guid("F085B67F-68EF-11D2-BCDB-00E0290E1347")]
    public class CObjectClass : _CObject, CObject
    {
        /// <summary>
        /// The setter passes the object by ref as IDispatch, so the argument must be dispatchable.
        /// The reference may also be replaced on return.
        /// </summary>
        [SpecialName, MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x68030001)]
        public virtual extern void set_o([Out, In, MarshalAs(UnmanagedType.IDispatch)] ref object p0);
        /// <summary>
        /// sKey is a VARIANT, so any boxed VARIANT-compatible value can be stored and is read back
        /// as object through get_sKey.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), SpecialName, DispId(0x68030000)]
        public virtual extern void set_sKey([Out, MarshalAs(UnmanagedType.Struct), In] ref object p0);
        [SpecialName, DispId(0x68030001), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)][return: MarshalAs(UnmanagedType.IDispatch)]
        public virtual extern object get_o();
        [return: MarshalAs(UnmanagedType.Struct)][DispId(0x68030000), SpecialName, MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern object get_sKey();
    }
}
