/*
 * Declares the static query's event interface and a delegate of the same signature, so a handler
 * receives records written and elapsed milliseconds.
 */
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;
using System.Security.Permissions;
namespace Eltelix.PIA.RE7.REQUEX
{

    /// <summary>
    /// PerBarValue and bCancelled are by reference, so a handler can send values back.
    /// </summary>
    [ComVisible(false)]
    public delegate void __CStaticQ_UpdateStatusEventHandler([In] int NumRecsWritten, [In] int ElapsedMS, [In, Out] ref int PerBarValue, [In, Out] ref bool bCancelled);


    /// <summary>
    /// Pure IDispatch, so UpdateStatus binds by DispId 1, not vtable position.
    /// </summary>
    [ComImport, Guid("5858DB60-4B9B-11D4-80B5-00B0D0119B1C"), TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable), InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    public interface __CStaticQ
    {
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), PreserveSig, DispId(1)]
        void UpdateStatus([In] int NumRecsWritten, [In] int ElapsedMS, [In, Out] ref int PerBarValue, [In, Out] ref bool bCancelled);

    }
}
