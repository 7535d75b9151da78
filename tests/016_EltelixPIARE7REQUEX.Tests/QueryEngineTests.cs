/*
 * Exercises QueryObjects and CStaticQ against the RE7 database of the shared RE7Fixture, and
 * builds the expected rows from its four seeded records, Q-1 to Q-4. Each test builds or loads a
 * query, takes its text from GetSql and runs it through the fixture's Rows or Scalar. The results
 * therefore depend on the order in which GetSql emits the select fields and where it appends the
 * record id. Static queries are created either directly or through the session's
 * CreateObjectInSameApartment; each is recorded in QUERIES2 and holds its records in a
 * STATIC_RECS_ table named after its id.
 */
using System;
using System.Linq;
using Eltelix.PIA.RE7.BBInterfaces;
using Eltelix.WebServices.Adapter.RE;
using Xunit;

namespace Eltelix.PIA.RE7.REQUEX.Tests
{
    /// <summary>
    /// The query engine as 001's QueryObjects (and 001 QueryRequest's / 030 Common's static query calls) use it:
    /// a select with filter and sort, a saved query loaded by id, a static query snapshot; plus the two paths those
    /// don't reach that jobs rest on (001 GetYtdGiving's summed gift total, 030's output lists). The SQL runs in the
    /// RE7 database of the SQL Server stand-in.
    /// </summary>
    [Collection("RE7")]
    public class QueryEngineTests
    {
        /// <summary>
        /// One RE7Fixture instance is shared by every class in the RE7 collection and injected
        /// here.
        /// </summary>
        private readonly RE7Fixture _db;
        public QueryEngineTests(RE7Fixture db) { _db = db; }

        [Fact]
        public void SelectWithFilterAndSort_ReturnsTheMatchingConstituentsInOrder()
        {
            using (var q = new QueryObjects(_db.Context, bbQueryTypes.bbQTConstituent))
            {
                q.SqlStmt.SelectFields.add(349);
                q.SqlStmt.SelectFields.add(425);
                // The filter value is the placeholder constant; ReplaceStringPlaceHolder later
                // swaps it for @p0 so that the pattern is passed as a SQL parameter.
                q.SqlStmt.FilterFields.add(422, bbSQLOperators.bbSO_Like, ESQLCompare.bbSC_NA, false, false, QueryObjects.QueryStringPlaceHolder1);
                q.SqlStmt.FilterFields.add(354, bbSQLOperators.OpEquals, ESQLCompare.bbSC_And, false, false, "I");
                // Direction 2 yields descending order here and in the saved query below, as both
                // sets of expected rows show.
                q.SqlStmt.SortFields.add(424, 2, 0);
                string sql = QueryObjects.ReplaceStringPlaceHolder(q.GetSql(), "@p0");

                var rows = _db.Rows(sql, "Qsm%");

                // A constituent query ends with the record's ID (QRECID).
                Assert.Equal(new[] { _db.RecordId("Q-2") + "|Q-2|" + _db.RecordId("Q-2"), _db.RecordId("Q-1") + "|Q-1|" + _db.RecordId("Q-1") }, rows);
            }
        }

        [Fact]
        public void SavedQuery_LoadedById_RunsItsFieldsFilterAndSort()
        {
            // The saved query's header row goes into QUERIES2; scope_identity returns its new id,
            // and the child rows below reference that id.
            int id = Convert.ToInt32(_db.Scalar("insert into dbo.QUERIES2 (NAME, TYPE, QFORMAT, ADDEDBYID, DATEADDED) values ('Organisations', 1, 1, 1, getdate()); select scope_identity()"));
            _db.Exec("insert into dbo.QUERY_SELECTFIELDS (QUERIESID, SEQUENCE, FIELDID) values (@p0, 1, 425)", id);
            _db.Exec("insert into dbo.QUERY_SELECTFIELDS (QUERIESID, SEQUENCE, FIELDID) values (@p0, 2, 597)", id);
            // The operator is stored as the enum's integer value; all four seeded records come
            // back, so this filter keeps each of them.
            _db.Exec("insert into dbo.QUERY_FILTERFIELDS (QUERIESID, SEQUENCE, FIELDID, OPERATOR, VALUE1) values (@p0, 1, 425, @p1, 'Q-')", id, (int)bbSQLOperators.OpLike);
            _db.Exec("insert into dbo.QUERY_SORTFIELDS (QUERIESID, SEQUENCE, FIELDID, DIRECTION) values (@p0, 1, 425, 2)", id);

            using (var q = new QueryObjects(_db.Context, bbQueryTypes.bbQTConstituent))
            {
                q.LoadById(id);

                // After LoadById, GetSql yields the saved fields 425 and 597 followed by the
                // record id, sorted descending on 425: Q-4 first, Q-1 last.
                Assert.Equal(new[] { "Q-4|Qsmith Works|" + _db.RecordId("Q-4"), "Q-3|Cid Qjones|" + _db.RecordId("Q-3"), "Q-2|Bob Qsmythe|" + _db.RecordId("Q-2"), "Q-1|Ann Qsmith|" + _db.RecordId("Q-1") }, _db.Rows(q.GetSql()));
            }
        }

        [Fact]
        public void StaticQuerySnapshot_HoldsTheQueryRecords_AndSelectsFromThem()
        {
            int snapshot;
            using (var q = new QueryObjects(_db.Context, bbQueryTypes.bbQTConstituent))
            {
                // 001 QueryRequest.GetPagedQueryResultsBySystemRecordID: the record id field only, no order, into a new static query.
                q.SqlStmt.FilterFields.add(422, bbSQLOperators.bbSO_Like, 0, false, false, "Qsm");
                // Clearing the select and sort fields and setting RECIDFIELDID leaves the record
                // id as the only selected column, which is what the snapshot table is filled with.
                q.SqlStmt.SelectFields.Clear();
                q.SqlStmt.SortFields.Clear();
                q.SqlStmt.RECIDFIELDID = 349;
                q.SqlStmt.IgnoreQueryOrder = true;
                CStaticQ temp = new CStaticQ();
                IBBSessionContext sc = _db.Context;
                temp.Init(ref sc);
                string description = "";
                // CreateWithoutPrompt must return true; the new query's id, read from qid, names
                // its records table.
                Assert.True(temp.CreateWithoutPrompt(20, "Tests", "Snapshot", ref description, true, false, 0, true, false));
                snapshot = temp.qid;
                object form = null; bool cancel = false;
                temp.EndCreate(ref form, ref cancel, true);
                temp.CloseDown();
                // Substring(7) drops the first seven characters of the generated text, the length
                // of "select " with its trailing space, so that "select distinct" can be put in
                // front and the rows inserted straight into the snapshot table.
                _db.Exec("insert into dbo.STATIC_RECS_" + snapshot + " select distinct " + q.GetSql().Substring(7));
            }

            // IgnoreQueryOrder leaves the rows unordered, so both sides are sorted numerically
            // before they are compared.
            Assert.Equal(new[] { _db.RecordId("Q-1"), _db.RecordId("Q-2") }.OrderBy(i => i).Select(i => i.ToString()),
                         _db.Rows("select top 5 RECORD_ID from dbo.STATIC_RECS_" + snapshot + " where SEQUENCE > 0").OrderBy(s => int.Parse(s)));

            using (var q = new QueryObjects(_db.Context, bbQueryTypes.bbQTConstituent))
            {
                // A set (format 2): the query selects from the static query's records.
                q.LoadById(snapshot);
                // Adding field 425 and sorting on it gives that field plus the appended record id
                // for the stored records only, Q-1 before Q-2.
                q.SqlStmt.SelectFields.add(425);
                q.SqlStmt.SortFields.add(425);
                Assert.Equal(new[] { "Q-1|" + _db.RecordId("Q-1"), "Q-2|" + _db.RecordId("Q-2") }, _db.Rows(q.GetSql()));
            }
        }

        [Fact]
        public void OutputList_MadeByProgIdThroughTheSession_KeepsItsRecords()
        {
            // As 030 Common.CreateStaticQuery / Request: the host makes "REQuEx7.CStaticQ", Create with the offered name,
            // AddRecord per record, then ReleaseStaticQuery ends it.
            var list = (CStaticQ)((IBBCOMRoomate)_db.Session).CreateObjectInSameApartment("REQuEx7.CStaticQ");
            IBBSessionContext sc = _db.Context;
            list.Init(ref sc);
            object form = null; string description = "Exceptions", name = "DES exceptions"; bool execute = true, modify = true;
            // Create takes the description, name, execute and modify arguments by ref; the test
            // checks only that it returns true.
            Assert.True(list.Create(bbSearchTypes.bbSearchTypeConstituent, "Data Health Center", ref form, ref description, 0, ref name, ref execute, ref modify, false));
            list.AddRecord(_db.RecordId("Q-3"));
            list.AddRecord(_db.RecordId("Q-4"));
            bool cancel = false;
            list.EndCreate(ref form, ref cancel, false);
            int id = list.qid;
            list.CloseDown();

            // The header row must show the offered name, a count of 2 from the two AddRecord
            // calls, and QFORMAT 2.
            Assert.Equal(new[] { "DES exceptions|2|2" }, _db.Rows("select NAME, NUMRECORDS, QFORMAT from dbo.QUERIES2 where QUERIESID = @p0", id));
            Assert.Equal(2, Convert.ToInt32(_db.Scalar("select count(*) from dbo.STATIC_RECS_" + id)));
        }

        [Fact]
        public void GiftTotal_SumsThisYearsGiftsOfTheListedTypes()
        {
            int donor = _db.RecordId("Q-1"), year = DateTime.Today.Year;
            // Four gifts are inserted for Q-1: 10 in cash and 5 by check this year, 100 in cash in
            // the previous year, and 7 of the sale type this year.
            foreach (var g in new object[][] { new object[] { 10m, new DateTime(year, 1, 2), EST_GiftTypes.bbGTCash }, new object[] { 5m, new DateTime(year, 2, 3), EST_GiftTypes.bbGTCheck },
                                               new object[] { 100m, new DateTime(year - 1, 12, 31), EST_GiftTypes.bbGTCash }, new object[] { 7m, new DateTime(year, 3, 4), EST_GiftTypes.bbGTSale } })
                _db.Exec("insert into dbo.GIFT (CONSTIT_ID, AMOUNT, DTE, TYPE) values (@p0, @p1, @p2, @p3)", donor, g[0], g[1], (int)(EST_GiftTypes)g[2]);
            using (var q = new QueryObjects(_db.Context, bbQueryTypes.bbQTPledge))
            {
                // As 001 GiftRequest.GetYtdGiving, for one donor.
                q.SqlStmt.SelectFields.add(649, "", "").Aggregate = bbqAGGREGATES.GRP_SUM;
                q.SqlStmt.FilterFields.add(536, bbSQLOperators.SQL_OP_EQUAL, ESQLCompare.SQL_NONE, false, false, EBBDateTypes.BBDATE_THIS_CLND_YEAR);
                q.SqlStmt.FilterFields.add(639, bbSQLOperators.SQL_OP_IN_LIST, ESQLCompare.SQL_NONE, false, false, EST_GiftTypes.bbGTCash, EST_GiftTypes.bbGTCheck);
                q.SqlStmt.FilterFields.add(69541, bbSQLOperators.bbOpEqual, ESQLCompare.SQL_NONE, false, false, donor);

                // Only 10 + 5 = 15 qualifies: the 100 falls in the previous calendar year, and the
                // 7 is neither cash nor check.
                Assert.Equal(15m, Convert.ToDecimal(_db.Scalar(q.GetSql())));
            }
        }
    }
}
