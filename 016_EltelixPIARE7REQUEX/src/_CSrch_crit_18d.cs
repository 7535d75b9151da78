/*
 * Declares a one-method COM dual interface whose GetEventName call passes an integer ID to the COM
 * implementation and returns its string result.
 */
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;
using System.Security.Permissions;

namespace Eltelix.PIA.RE7.REQUEX
{

    [ComImport, Guid("5858DB95-4B9B-11D4-80B5-00B0D0119B1C")]
    [TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
    public interface _CSrch_crit_18d
    {
        [DispId(1610809402)]
        string GetEventName([In] int lID);
    }
}
