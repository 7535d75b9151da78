/*
 * Declares COM interop types for an address data object: an enum of numbered static table
 * identifiers, and a dispatch interface whose only method, Validate, runs in the COM object.
 */
namespace Eltelix.PIA.RE7.REQUEX
{
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    using VBA;

    [Guid("E499B4B8-FBA5-4ABC-8BDB-2D833228FEA6")]
    public enum XAddrLocalStaticTables
    {
        lst_ADatesRange = 1,
        lst_AIAddressToUse = 3,
        /// <summary>
        /// Values do not follow declaration order. COM callers see only the numbers, so members can
        /// be reordered but not renumbered.
        /// </summary>
        lst_AIfNOAddressFound = 2,
        lst_ACAddressToUse = 5,
        lst_AOAddressToUse = 4,
        lst_AOContact_Or_Org = 6,
        lst_AIfNOContactFound = 7
    }

    [ComImport, Guid("2144547C-95A8-472D-8CAC-CB5B5A423F9B"), TypeLibType((short) 4304)]
    public interface _CAddressDataObject
    {
        [DispId(0x60030032), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void Validate();
    }
}
