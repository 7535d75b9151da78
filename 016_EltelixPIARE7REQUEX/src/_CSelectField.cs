/*
 * Declares the COM interface of a single selected output field. It covers formatting, preference
 * load and save, a keyed preference property, a summary instance and a short-description flag. The
 * runtime forwards all calls to the COM object. Properties appear as paired get_ and set_ methods
 * that share one dispatch ID.
 */
namespace Eltelix.PIA.RE7.REQUEX
{
    using System;
    using System.CodeDom.Compiler;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    using System.Runtime.InteropServices.CustomMarshalers;

    [Guid("5858DB2C-4B9B-11D4-80B5-00B0D0119B1C")]
    [ComImport]
    [TypeLibType((short) 0x10d0)]
    public interface _CSelectField
    {
        /// <summary>
        /// The field name goes in as a BSTR, and the formatted text is returned as a new string.
        /// </summary>
        [DispId(0x6003003c)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string FormatSelectField([In, MarshalAs(UnmanagedType.BStr)] string fldName);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x6003003e)]
        void CloseDown();
        /// <summary>
        /// FullFieldname and QueryFieldID are plain getters without dispatch IDs. Like every member
        /// of an imported COM interface, they take vtable slots in declaration order, so reordering
        /// members would send calls to the wrong native slot.
        /// </summary>
        string FullFieldname { get; }
        int QueryFieldID { get; }
        [DispId(0x6003003f)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void LoadPrefs([In] int sfid);
        [DispId(0x60030040), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void SavePrefs([In] int sfid);
        [DispId(0x60030042), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void SetQueryFieldIDforLookup([In] int l);
        /// <summary>
        /// The setter takes its value by reference, unlike get_SummaryInstance, which returns a
        /// plain int. Pass a variable.
        /// </summary>
        [DispId(0x6803001c)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void set_SummaryInstance([In, Out] ref int p0);
        [DispId(0x6803001c), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        int get_SummaryInstance();
        /// <summary>
        /// The form is passed as an IDispatch reference that the COM side may replace. The bool
        /// result is returned directly.
        /// </summary>
        [DispId(0x60030043), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        bool Prompt([In, Out, MarshalAs(UnmanagedType.IDispatch)] ref object frmMain);
        /// <summary>
        /// Pref is an indexed property keyed by PreferenceConst. Both the getter and set_Pref carry
        /// the value as a VARIANT, so any boxed type crosses the boundary.
        /// </summary>
        [DispId(0x68030005)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [return: MarshalAs(UnmanagedType.Struct)]
        object get_Pref([In] PreferenceConst prefconst);
        [DispId(0x68030005), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void set_Pref([In] PreferenceConst prefconst, [In, MarshalAs(UnmanagedType.Struct)] object p1);
        [DispId(0x68030004), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        bool get_UseShortDesc();
        /// <summary>
        /// As with set_SummaryInstance, the new value is passed by reference.
        /// </summary>
        [DispId(0x68030004)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void set_UseShortDesc([In, Out] ref bool p0);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x60030044)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string DebugDescription();
    }
}
