/*
 * Declares the managed wrapper for a creatable COM select-field class; the runtime forwards each
 * extern method to the COM object. Most members carry a DispId so late-bound callers reach them by
 * dispatch number, and a get_ and set_ pair sharing one DispId are the two accessors of a single
 * COM property.
 */
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace Eltelix.PIA.RE7.REQUEX
{
    [ComImport]
    [Guid("A6FF2F96-33B1-11D2-BCA2-00E0290E1347")]
    [ClassInterface(ClassInterfaceType.None)]
    [TypeLibType(TypeLibTypeFlags.FCanCreate)]
    public partial class CSelectFieldClass : _CSelectField, CSelectField, _IBBPropEnumerator, _IBBQueryField, Eltelix.PIA.RE7.BBInterfaces.IBBSelectField
    {
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809404)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string FormatSelectField([In, MarshalAs(UnmanagedType.BStr)] string fldName);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809406)]
        public virtual extern void CloseDown();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809407)]
        public virtual extern void LoadPrefs([In] int sfid);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809408)]
        public virtual extern void SavePrefs([In] int sfid);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809410)]
        public virtual extern void SetQueryFieldIDforLookup([In] int l);
        /// <summary>
        /// The setter takes its value as an in/out ref int, which marshals as a pointer, so any
        /// change made by the callee is copied back to the caller's variable.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(1745027100)]
        public virtual extern void set_SummaryInstance([In, Out] ref int value);
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(1745027100)]
        public virtual extern int get_SummaryInstance();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809411)]
        public virtual extern bool Prompt([In, Out, MarshalAs(UnmanagedType.IDispatch)] ref object frmMain);
        /// <summary>
        /// get_Pref and set_Pref share DispId 1745027077 and take a PreferenceConst key, so
        /// together they form one indexed property whose value travels as a VARIANT.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(1745027077)]
        [return: MarshalAs(UnmanagedType.Struct)]
        public virtual extern object get_Pref([In] PreferenceConst prefconst);
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(1745027077)]
        public virtual extern void set_Pref([In] PreferenceConst prefconst, [In, MarshalAs(UnmanagedType.Struct)] object val);
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(1745027076)]
        public virtual extern bool get_UseShortDesc();
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(1745027076)]
        public virtual extern void set_UseShortDesc([In, Out] ref bool value);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809412)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string DebugDescription();
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void ClearExposedProps();
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void EnumProps();
        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string ProductIs();
        /// <summary>
        /// The SpecificID setter also takes its value as an in/out ref, like SummaryInstance and
        /// UseShortDesc.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName]
        public virtual extern int get_SpecificID();
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName]
        public virtual extern void set_SpecificID([In, Out] ref int value);
    }
}
