/*
 * Declares a one-method COM dual interface whose ProductIs call returns a string from the
 * implementing object.
 */
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;
using System.Security.Permissions;

namespace Eltelix.PIA.RE7.REQUEX
{
    [ComImport, Guid("8C4D4C5F-330C-4D81-AAAE-52E1E25021FC"), TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
    public interface _IBBQueryField
    {
        [DispId(1610809344)]
        string ProductIs();
    }

}
