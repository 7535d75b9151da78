/*
 * Describes a COM summary field that can prompt about applying criteria, with bApply by reference,
 * and exposes its query field ID as a property.
 */
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;
using System.Security.Permissions;
namespace Eltelix.PIA.RE7.REQUEX
{

    [ComImport, Guid("5858DB2B-4B9B-11D4-80B5-00B0D0119B1C"), TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
    public interface _CSummaryField
    {
        // Methods
        [DispId(1610809358)]
        bool PromptApplyCriteria([In, Out] ref bool bApply);

        // Properties
        [DispId(1745027077)]
        int get_QFieldID();
        /// <summary>
        /// Setter half of QFieldID, sharing DispId 1745027077 with get_QFieldID and taking the
        /// value by reference.
        /// </summary>
        [DispId(1745027077)]
        void set_QFieldID([In, Out] ref int p0);
    }
}
