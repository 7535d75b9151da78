/*
 * Declares the managed wrapper for a creatable COM sort-field class. The runtime forwards each
 * extern method to the COM object, and strings come back as BSTRs.
 */
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace Eltelix.PIA.RE7.REQUEX
{
    [ComImport]
    [ClassInterface(ClassInterfaceType.None)]
    [Guid("A6FF2F9A-33B1-11D2-BCA2-00E0290E1347")]
    [TypeLibType(TypeLibTypeFlags.FCanCreate)]
    public class CSortFieldClass : _CSortField, CSortField, _IBBPropEnumerator, _IBBQueryField, Eltelix.PIA.RE7.BBInterfaces.IBBSortField
    {
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809380)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string DisplayString();
        /// <summary>
        /// frmMain is passed as an in/out IDispatch reference, so the callee receives an automation
        /// interface and can hand a different object back.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809381)]
        public virtual extern bool Prompt([In, Out, MarshalAs(UnmanagedType.IDispatch)] ref object frmMain);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809384)]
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
        /// get_SpecificID and set_SpecificID are the accessors of one COM property. The setter's
        /// in/out ref parameter lets changes to the value flow back to the caller.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName]
        public virtual extern int get_SpecificID();
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName]
        public virtual extern void set_SpecificID([In, Out] ref int value);
    }
}
