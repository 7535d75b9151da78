/*
 * Wraps a COM object behind an output-fields user interface. Its members add fields, append select
 * fields, move or remove the selected entry and refresh button state. AddField and
 * RemoveSelectedItem each appear twice: one set has DispIds for the class's own interfaces, and
 * the other set, without DispIds, implements the second UI interface. C# overload resolution picks
 * between them by parameter list.
 */
namespace Eltelix.PIA.RE7.REQUEX
{
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    using VBA;

    [ComImport, Guid("353ABB24-B206-11D2-BD09-00E0290E1347"), ClassInterface(ClassInterfaceType.None)]
    public class COutputFieldsUIClass : _COutputFieldsUI, COutputFieldsUI, Eltelix.PIA.RE7.BBInterfaces.IBBOutputFieldsUI
    {
        [DispId(0x60030002), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void ChangeClick();
        /// <summary>
        /// Every argument is by ref, including the field id and text, so the caller must pass
        /// variables, and the COM side may write back into any of them. The collection travels as
        /// an interface pointer.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x6003000a)]
        public virtual extern bool AddField([In, Out] ref int fid, [In, Out] ref int instance, [MarshalAs(UnmanagedType.BStr), In, Out] ref string sText, [In, Out, MarshalAs(UnmanagedType.Interface)] ref VBA.Collection c, [MarshalAs(UnmanagedType.Interface), In, Out] ref CQueryHeader QHdr);
        [DispId(0x6003000d), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void Append([MarshalAs(UnmanagedType.Interface), In, Out] ref CSelectField sf);
        /// <summary>
        /// n is a VARIANT passed by ref.
        /// </summary>
        [DispId(0x6003000e), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void EnableDisableButtons([MarshalAs(UnmanagedType.Struct), In, Out, Optional] ref object n);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x6003000f)]
        public virtual extern void MoveSelectedFieldUp();
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x60030010)]
        public virtual extern void MoveSelectedFieldDown();
        /// <summary>
        /// This overload takes one by-ref instance number and returns an int from the COM side.
        /// </summary>
        [DispId(0x60030011), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern int RemoveSelectedItem([In, Out] ref int instance);
        /// <summary>
        /// Unlike the first AddField, fid and sText go in by value while the two ids are by ref.
        /// The collection and header are passed as IDispatch rather than as typed interfaces.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern bool AddField([In] int fid, [In, Out] ref int lUniqueID, [In, Out] ref int lSpecificID, [MarshalAs(UnmanagedType.BStr), In] string sText, [MarshalAs(UnmanagedType.IDispatch), In] ref object c, [MarshalAs(UnmanagedType.IDispatch), Optional, In] ref object QHdr);
        /// <summary>
        /// This overload takes two by-ref ids in place of the single instance number.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern int RemoveSelectedItem([In, Out] ref int lUniqueID, [In, Out] ref int lSpecificID);
    }
}
