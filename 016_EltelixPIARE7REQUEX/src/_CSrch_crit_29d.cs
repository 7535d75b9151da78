/*
 * Declares a one-method COM dual interface whose GetAppealID call passes an integer ID to the COM
 * implementation and returns its string result.
 */
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;
using System.Security.Permissions;

namespace Eltelix.PIA.RE7.REQUEX
{
    [ComImport, Guid("22059367-659B-11D5-8044-00E0290ECC04"), TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
    public interface _CSrch_crit_29d
    {
        [DispId(1610809404)]
        string GetAppealID([In] int lID);
    }
}
