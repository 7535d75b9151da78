// Stands in for the RE7 query engine's static query (REQUEX CStaticQ): a record list saved as a
// query — a QUERIES2 row with format 2 and the table STATIC_RECS_<query id> of its record ids.
using System;
using System.Runtime.InteropServices;
using Eltelix.PIA.RE7.BBInterfaces;

namespace Eltelix.PIA.RE7.REQUEX.Engine
{
    [ProgId("REQuEx7.CStaticQ"), ClassInterface(ClassInterfaceType.None)]
    public partial class StaticQ : CStaticQ
    {
        private IBBSessionContext _session;
        private int _qid;
        private bool _ended;

        public int qid => _qid;

        public void Init(ref IBBSessionContext qsc) => _session = qsc;

        /// <summary>Creates the list under the name the caller offers (the host's name prompt is not shown).</summary>
        public bool Create(bbSearchTypes SearchType, string sFromProcessName, ref object FormToCenterOn, ref string sDescription, int lSystemID, ref string sDefaultQName, ref bool bOthersMayExecute, ref bool bOthersMayModify, bool bHidden = false)
        {
            string description = sDescription;
            return CreateWithoutPrompt((int)SearchType, sFromProcessName, sDefaultQName, ref description, bOthersMayExecute, bOthersMayModify, 0, bHidden, false);
        }

        public bool CreateWithoutPrompt(int SearchType, string sFromProcessName, string sQName, ref string sDescription, bool bOthersExecute = true, bool bOthersModify = true, int lIncludeIn = 0, bool bHidden = false, bool bForceOverWrite = false)
        {
            if (bForceOverWrite)
                foreach (System.Data.DataRow r in Db.Table(_session, "select QUERIESID from dbo.QUERIES2 where NAME = @p0", sQName).Rows)
                    new QueryServer { Session = _session }.DeleteQNoUI(Db.Int(r[0]));
            _qid = Db.Int(Db.Scalar(_session,
                "insert into dbo.QUERIES2 (NAME, DESCRIPTION, TYPE, QFORMAT, ADDEDBYID, DATEADDED, OTHERSEXECUTE, OTHERSMODIFY, HIDDEN, NUMRECORDS, CREATEDFROM) " +
                "values (@p0, @p1, @p2, 2, @p3, @p4, @p5, @p6, @p7, 0, @p8); select scope_identity()",
                sQName, sDescription ?? "", SearchType, _session.CurrentUserID, DateTime.Now, bOthersExecute ? -1 : 0, bOthersModify ? -1 : 0, bHidden ? -1 : 0, sFromProcessName ?? ""));
            Db.Exec(_session, "create table dbo.STATIC_RECS_" + _qid + " (SEQUENCE int identity(1,1) primary key, RECORD_ID int not null)");
            _ended = false;
            return _qid > 0;
        }

        public void AddRecord(int lQECID) => Db.Exec(_session, "insert into dbo.STATIC_RECS_" + _qid + " (RECORD_ID) values (@p0)", lQECID);

        /// <summary>Finishes the list: its record count goes into the query row.</summary>
        public void EndCreate(ref object FormToCenterOn, ref bool bcancel, bool bNoUI)
        {
            Db.Exec(_session, "update dbo.QUERIES2 set NUMRECORDS = (select count(*) from dbo.STATIC_RECS_" + _qid + ") where QUERIESID = @p0", _qid);
            _ended = true;
        }

        /// <summary>A list that was created and never ended is dropped again.</summary>
        public void CloseDown()
        {
            if (_qid != 0 && !_ended) new QueryServer { Session = _session }.DeleteQNoUI(_qid);
            _session = null;
        }

        internal static void DropList(IBBSessionContext session, int qid) =>
            Db.Exec(session, "if object_id('dbo.STATIC_RECS_" + qid + "') is not null drop table dbo.STATIC_RECS_" + qid);
    }
}
