/*
 * Bundles the inputs each revision step receives: a SQL command to run, the IsBBHosted flag, and a
 * session context.
 */
using System.Data.SqlClient;
using Eltelix.PIA.FE7.AFNInterfaces;

namespace Eltelix.WebServices.Revisions.EE
{
    internal class CodeRevisionParams
    {
        internal SqlCommand SqlCmd { get; set; }
        internal bool IsBBHosted { get; set; }
        internal IBBSessionContext SessionContext { get; set; }
    }
}
