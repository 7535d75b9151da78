// Stands in for the RE7 query engine's query header (REQUEX CQueryHeader): a query's type, format,
// name and options, loaded from its QUERIES2 row.
using System.Data;
using System.Runtime.InteropServices;
using Eltelix.PIA.RE7.BBInterfaces;

namespace Eltelix.PIA.RE7.REQUEX.Engine
{
    [ClassInterface(ClassInterfaceType.None)]
    public partial class QueryHeader : CQueryHeader
    {
        internal IBBSessionContext Session;
        internal string Name, Description;

        public int QueryID { get; set; }
        public bbQueryTypes QueryType { get; set; }
        public EQFormats QueryFormat { get; set; }
        public int SelectFromQueryID { get; set; }
        public bool SuppressDups { get; set; }
        public SoftCreditOptions SoftCreditTo { get; set; }
        public SoftCreditDistributions SoftCreditRecipientDistribution { get; set; }
        public SoftCreditDistributions SoftCreditBothDistribution { get; set; }
        public bool FromQueue { get; set; }
        public bool DeceasedConstituents { get; set; }
        public bool InactiveConstituents { get; set; }
        public bool NovalidAddr { get; set; }

        public void SetSelectFromQueryID(int lNewID) => SelectFromQueryID = lNewID;

        /// <summary>Loads the header of the query QueryID; False when there is no such query.</summary>
        public bool LoadFromDB(ref bool bDontLoadUserInfo, ref bool bDontLoadPrefs)
        {
            DataTable t = Db.Table(Session, "select TYPE, QFORMAT, NAME, DESCRIPTION from dbo.QUERIES2 where QUERIESID = @p0", QueryID);
            if (t.Rows.Count == 0) return false;
            QueryType = (bbQueryTypes)Db.Int(t.Rows[0][0]);
            QueryFormat = (EQFormats)Db.Int(t.Rows[0][1]);
            Name = t.Rows[0][2] as string;
            Description = t.Rows[0][3] as string;
            return true;
        }
    }
}
