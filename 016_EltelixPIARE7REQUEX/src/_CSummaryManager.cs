/*
 * Declares a COM dual interface for a summary manager that tracks objects through AddReference and
 * RemoveReference and loads or saves summary fields by query ID.
 */
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;
using System.Security.Permissions;

namespace Eltelix.PIA.RE7.REQUEX
{
    [ComImport, Guid("5858DB30-4B9B-11D4-80B5-00B0D0119B1C"), TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
    public interface _CSummaryManager
    {
        /// <summary>
        /// AddReference takes an instance number alongside the object, while RemoveReference names
        /// what to drop by the object alone.
        /// </summary>
        [DispId(1610809344)]
        void AddReference([In, Out, MarshalAs(UnmanagedType.IDispatch)] ref object o, [In, Out] ref int instance);
        [DispId(1610809345)]
        void CloseDown();
        [DispId(1610809346)]
        void LoadSummaryField([In] int lqid, [In, Out, MarshalAs(UnmanagedType.IDispatch)] ref object o);
        [DispId(1610809347)]
        void RemoveReference([In, Out, MarshalAs(UnmanagedType.IDispatch)] ref object o);
        [DispId(1610809349)]
        void SaveToDB([In] int lqid);
    }
}
