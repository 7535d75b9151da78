// Stands in for the RE7 query engine's query statement (REQUEX CSqlStmt): the select, filter and
// sort field lists of a query, loaded from and kept as rows of the RE7 database.
using System;
using System.Data;
using System.Runtime.InteropServices;
using Eltelix.PIA.RE7.BBInterfaces;

namespace Eltelix.PIA.RE7.REQUEX.Engine
{
    [ProgId("REQuEx7.CSqlStmt"), ClassInterface(ClassInterfaceType.None)]
    public partial class SqlStmt : CSqlStmt
    {
        internal IBBSessionContext Session;
        private readonly SelectFields _select = new SelectFields();
        private readonly FilterFields _filter = new FilterFields();
        private readonly SortFields _sort = new SortFields();

        public CFilterFields FilterFields => _filter;
        public CSelectFields SelectFields => _select;
        public CSortFields SortFields => _sort;
        public int SelectFromQID { get; set; }
        public bool IgnoreQueryOrder { get; set; }
        public int RECIDFIELDID { get; set; }

        internal FilterFields Filters => _filter;
        internal SelectFields Selects => _select;
        internal SortFields Sorts => _sort;

        public void Init(ref IBBSessionContext qsc, ref bool UseGLDB) => Session = qsc;

        public void CloseDown() => Session = null;

        /// <summary>Loads the saved query's field lists (QUERY_SELECTFIELDS, QUERY_FILTERFIELDS, QUERY_SORTFIELDS).</summary>
        public void LoadFromDB(int lqueryid)
        {
            _select.Clear(); _filter.Clear(); _sort.Clear();
            foreach (DataRow r in Db.Table(Session, "select FIELDID from dbo.QUERY_SELECTFIELDS where QUERIESID = @p0 order by SEQUENCE", lqueryid).Rows)
                _select.add(Db.Int(r[0]));
            foreach (DataRow r in Db.Table(Session, "select FIELDID, OPERATOR, COMPARE, LPAREN, RPAREN, VALUE1, VALUE2 from dbo.QUERY_FILTERFIELDS where QUERIESID = @p0 order by SEQUENCE", lqueryid).Rows)
            {
                object[] values = r[6] is DBNull ? (r[5] is DBNull ? new object[0] : new[] { r[5] }) : new[] { r[5], r[6] };
                _filter.add(Db.Int(r[0]), (bbSQLOperators)Db.Int(r[1]), (ESQLCompare)Db.Int(r[2]), Db.Int(r[3]) != 0, Db.Int(r[4]) != 0, values);
            }
            foreach (DataRow r in Db.Table(Session, "select FIELDID, DIRECTION from dbo.QUERY_SORTFIELDS where QUERIESID = @p0 order by SEQUENCE", lqueryid).Rows)
                _sort.add(Db.Int(r[0]), Db.Int(r[1]));
        }
    }
}
