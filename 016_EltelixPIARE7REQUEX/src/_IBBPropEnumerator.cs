/*
 * Declares a COM dual interface with two calls, ClearExposedProps and EnumProps, that act on the
 * properties the implementing object exposes.
 */
using System;
using System.Runtime;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;
using System.Security.Permissions;

namespace Eltelix.PIA.RE7.REQUEX
{
    [ComImport, Guid("5858DB24-4B9B-11D4-80B5-00B0D0119B1C"), TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
    public interface _IBBPropEnumerator
    {
        // Methods
        [DispId(1610809345)]
        void ClearExposedProps();
        [DispId(1610809346)]
        void EnumProps();
    }

}
