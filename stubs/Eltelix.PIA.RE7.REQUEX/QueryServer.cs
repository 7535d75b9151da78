// Stands in for the RE7 query engine's query server (REQUEX CQueryServer): builds the SQL of a query
// statement for the stand-in RE7 database, reads saved queries' type, format and name, deletes
// queries, and keeps the query preferences.
using System;
using System.Collections.Generic;
using System.Data;
using System.Globalization;
using System.Linq;
using System.Runtime.InteropServices;
using System.Text;
using System.Text.RegularExpressions;
using Eltelix.PIA.RE7.BBInterfaces;

namespace Eltelix.PIA.RE7.REQUEX.Engine
{
    [ProgId("REQuEx7.CQueryServer"), ClassInterface(ClassInterfaceType.None)]
    public partial class QueryServer : CQueryServer, IBBQueryServer
    {
        internal IBBSessionContext Session;
        private QueryHeader _header;
        private readonly Dictionary<int, object> _prefs = new Dictionary<int, object>();

        public bool ComingFromQueue { get; set; }
        public object QueryHeader => _header;

        public void Init(ref IBBSessionContext qsc)
        {
            Session = qsc;
            _header = new QueryHeader { Session = qsc };
        }

        public void CloseDown() { Session = null; _header = null; }

        public bool GetQueryTypeFormatandName(int lqueryid, ref bbQueryTypes lQType, ref int lQFormat, ref string sQName, ref bbSearchTypes lSearchType)
        {
            DataTable t = Db.Table(Session, "select TYPE, QFORMAT, NAME from dbo.QUERIES2 where QUERIESID = @p0", lqueryid);
            if (t.Rows.Count == 0) return false;
            lQType = (bbQueryTypes)Db.Int(t.Rows[0][0]);
            lQFormat = Db.Int(t.Rows[0][1]);
            sQName = t.Rows[0][2] as string;
            return true;
        }

        public bool GetQueryTypeFormatandName(int lqueryid, ref int lQtype, ref int lQFormat, ref string sQName, ref bbSearchTypes lSearchType)
        {
            bbQueryTypes type = 0;
            bool found = GetQueryTypeFormatandName(lqueryid, ref type, ref lQFormat, ref sQName, ref lSearchType);
            lQtype = (int)type;
            return found;
        }

        public int LookupQueryIDByName(string sName) => Db.Int(Db.Scalar(Session, "select QUERIESID from dbo.QUERIES2 where NAME = @p0", sName));

        public bool RecordIsInQuery(int lQID, int lRecordID) =>
            Db.Int(Db.Scalar(Session, "select count(*) from dbo.STATIC_RECS_" + lQID + " where RECORD_ID = @p0", lRecordID)) > 0;

        /// <summary>Deletes the query, its field lists and its record list.</summary>
        public void DeleteQNoUI(int lqueryid)
        {
            foreach (string t in new[] { "QUERY_SELECTFIELDS", "QUERY_FILTERFIELDS", "QUERY_SORTFIELDS", "QUERIES2" })
                Db.Exec(Session, "delete from dbo." + t + " where QUERIESID = @p0", lqueryid);
            StaticQ.DropList(Session, lqueryid);
        }

        public object GetPreference(int pc)
        {
            object v;
            if (_prefs.TryGetValue(pc, out v)) return v;
            v = Db.Scalar(Session, "select VALUE from dbo.USERPREFERENCES where USER_ID = @p0 and FIELDID = @p1", Session.CurrentUserID, pc);
            return v is DBNull ? null : v;
        }

        public void SetPreference(PreferenceConst pc, object prefval) => _prefs[(int)pc] = prefval;

        public bbQueryTypes MapSearchTypeToQType(bbSearchTypes SrchType) => (bbQueryTypes)SrchType;

        public bool BuildUserQuerySQL(ref CSqlStmt oSQL, ref CQueryHeader oQHdr, ref string SQLstmt, bool docount, ref string countingsql)
        {
            SQLstmt = Build((SqlStmt)oSQL, oQHdr);
            if (docount) countingsql = "SELECT COUNT(*) FROM (" + SQLstmt + ") AS QUERYCOUNT";
            return true;
        }

        private string Build(SqlStmt stmt, CQueryHeader header)
        {
            var select = stmt.Selects.Items.Select(f => f.FieldId).ToList();
            if (select.Count == 0 && stmt.RECIDFIELDID != 0) select.Add(stmt.RECIDFIELDID);
            var used = select.Concat(stmt.Filters.Items.Select(f => f.FieldId)).Concat(stmt.Sorts.Items.Select(f => f.FieldId)).ToList();
            Catalog.Notepads = used.Any(Catalog.IsNotepadField);
            string baseTable = Catalog.BaseOf(header.QueryType) ?? used.Select(id => Catalog.Field(id).Table).FirstOrDefault(t => !Catalog.IsLookup(t)) ?? "RECORDS";

            // "FROM DBO.<base> AS <base>", the base table keeping its name; each joined table is "DBO.<table> AS T_n"
            // in join order (callers add their own columns on these aliases and rewrite this text).
            var aliases = new Dictionary<string, string> { { baseTable, baseTable } };
            var joins = new StringBuilder();
            foreach (string table in used.Select(id => Catalog.Field(id).Table).Distinct())
                foreach (var join in Catalog.JoinPath(baseTable, table))
                    if (!aliases.ContainsKey(join.Key))
                    {
                        // 001 Events patches an event's campaign join by the name "special_event_CAMPAIGN".
                        aliases[join.Key] = baseTable == "SPECIAL_EVENT" && join.Key == "CAMPAIGN" ? "special_event_CAMPAIGN" : "T_" + aliases.Count;
                        joins.Append(" LEFT OUTER JOIN DBO.").Append(Catalog.RealTable(join.Key)).Append(" AS ").Append(aliases[join.Key]).Append(" ON ").Append(Aliased(join.Value.Replace("{USER}", Session == null ? "0" : Session.CurrentUserID.ToString(CultureInfo.InvariantCulture)), aliases));
                    }

            // 001 Events reads a participant's search name (KEY_NAME) by the alias "Participants_SearchName".
            if (baseTable == "PARTICIPANTS")
                joins.Append(" LEFT OUTER JOIN DBO.SEARCHNAME AS Participants_SearchName ON Participants_SearchName.RECORDS_ID = PARTICIPANTS.RECORDSID");
            // and sorts constituents (its potential participants) on KEY_NAME too (lower case: it puts columns after every "SELECT ").
            if (baseTable == "RECORDS" && header.QueryType == bbQueryTypes.bbQT_Constituent)
                joins.Append(" LEFT OUTER JOIN (select RECORDS_ID, KEY_NAME from DBO.SEARCHNAME) AS Records_SearchName ON Records_SearchName.RECORDS_ID = RECORDS.ID");

            var sql = new StringBuilder("SELECT ");
            if (header.SuppressDups) sql.Append("DISTINCT ");
            var exprs = stmt.Selects.Items.Count > 0
                ? stmt.Selects.Items.Select(f => (f.Aggregate == bbqAGGREGATES.GRP_SUM ? "SUM(" + Catalog.Field(f.FieldId).Expr + ")" : Catalog.Field(f.FieldId).Expr) + (string.IsNullOrEmpty(f.Alias) ? "" : " AS [" + f.Alias + "]"))
                : select.Select(id => Catalog.Field(id).Expr);
            // With a summed field the other select fields group the rows.
            var groupBy = stmt.Selects.Items.Any(f => f.Aggregate != bbqAGGREGATES.GRP_NONE)
                ? stmt.Selects.Items.Where(f => f.Aggregate == bbqAGGREGATES.GRP_NONE).Select(f => Catalog.Field(f.FieldId).Expr).ToList() : new List<string>();
            sql.Append(select.Count == 0 ? Catalog.IdExpr(baseTable) : Aliased(string.Join(", ", exprs), aliases));
            // Constituent, constituent attribute and participant queries end with the record's ID (QRECID), which 001 reads
            // after its fields (Events' participant ID; the relationship lists count it in FieldCount).
            if (stmt.Selects.Items.Count > 0 && groupBy.Count == 0 && (header.QueryType == bbQueryTypes.bbQT_Participant || header.QueryType == bbQueryTypes.bbQT_Constituent || header.QueryType == bbQueryTypes.bbQueryConstitAttr))
                sql.Append(", ").Append(Catalog.IdExpr(baseTable)).Append(" AS QRECID");
            sql.Append(" FROM DBO.").Append(Catalog.RealTable(baseTable)).Append(" AS ").Append(baseTable).Append(joins);

            var where = new List<string>();
            if (stmt.Filters.Items.Count > 0) where.Add("(" + Aliased(Filters(stmt.Filters.Items), aliases) + ")");
            int fromQuery = stmt.SelectFromQID != 0 ? stmt.SelectFromQID : header.SelectFromQueryID;
            if (fromQuery != 0) where.Add(Catalog.IdExpr(baseTable) + " IN (SELECT RECORD_ID FROM dbo.STATIC_RECS_" + fromQuery + ")");
            object hideMerged;
            if (baseTable == "QUERIES2" && !(_prefs.TryGetValue((int)PreferenceConst.REOM_PREF_HIDEMERGEQUERIES, out hideMerged) && !Convert.ToBoolean(hideMerged)))
                where.Add("NOT (QUERIES2.MERGEID1 > 0 AND QUERIES2.MERGEID2 > 0)");
            if (where.Count > 0) sql.Append(" WHERE ").Append(string.Join(" AND ", where));

            if (groupBy.Count > 0) sql.Append(" GROUP BY ").Append(Aliased(string.Join(", ", groupBy), aliases));
            if (!stmt.IgnoreQueryOrder && stmt.Sorts.Items.Count > 0)
                sql.Append(" ORDER BY ").Append(Aliased(string.Join(", ", stmt.Sorts.Items.Select(s => Catalog.Field(s.FieldId).Expr + (s.HowToSort == (int)ESQLSort.bbSQL_SORT_DESC ? " DESC" : ""))), aliases));
            return sql.ToString();
        }

        private static string Aliased(string sql, Dictionary<string, string> aliases)
        {
            foreach (var a in aliases.Where(a => a.Key != a.Value))
                sql = Regex.Replace(sql, @"\b" + a.Key + @"\.", a.Value + ".");
            return sql;
        }

        private static string Filters(List<FilterField> filters)
        {
            var sb = new StringBuilder();
            int open = 0;   // a closing parenthesis with none open is left out; open ones are closed at the end
            for (int i = 0; i < filters.Count; i++)
            {
                FilterField f = filters[i];
                if (i > 0) sb.Append(f.Compare == ESQLCompare.bbSQL_CMP_OR ? " OR " : " AND ");
                for (int p = (f.LParen ? 1 : 0) + (f.AddExtraParenL2 ? 1 : 0); p > 0; p--) { sb.Append("("); open++; }
                sb.Append(Condition(Catalog.Field(f.FieldId), f.Operator, f.Values));
                for (int p = (f.RParen ? 1 : 0) + (f.AddExtraParenR2 ? 1 : 0); p > 0 && open > 0; p--) { sb.Append(")"); open--; }
            }
            return sb.Append(new string(')', open)).ToString();
        }

        private static string Condition(FieldDef field, bbSQLOperators op, object[] values)
        {
            string col = field.FilterExpr ?? field.Expr, v = values.Length > 0 ? Literal(values[0], field.Kind) : "NULL";
            if (values.Length == 1 && values[0] is EBBDateTypes && op == bbSQLOperators.bbOpEqual)
            {
                // A date period: this calendar year.
                int year = DateTime.Today.Year;
                return "(" + col + " >= '" + year + "-01-01' AND " + col + " < '" + (year + 1) + "-01-01')";
            }
            // An in-list may come as one comma-separated text (001 RP passes its record IDs so).
            if ((op == bbSQLOperators.SQL_OP_IN_LIST || op == bbSQLOperators.eOpNotIn) && values.Length == 1 && values[0] is string)
                values = ((string)values[0]).Split(',').Select(x => (object)x.Trim()).ToArray();
            if (op == bbSQLOperators.OpLike && (values.Length > 1 || field.Kind == 'N'))
                op = bbSQLOperators.bbOpEqual;
            string list = "(" + string.Join(", ", values.Select(x => Literal(x, field.Kind))) + ")";
            switch (op)
            {
                case bbSQLOperators.bbOpEqual: return values.Length > 1 ? col + " IN " + list : col + " = " + v;
                case bbSQLOperators.bbOpNotEqual: return values.Length > 1 ? col + " NOT IN " + list : col + " <> " + v;
                case bbSQLOperators.SQL_OP_LESS_THAN: return col + " < " + v;
                case bbSQLOperators.bbOpLessThanorEqual: return col + " <= " + v;
                case bbSQLOperators.bbSQLGreaterThan: return col + " > " + v;
                case bbSQLOperators.bbOpGreaterThanorEqual: return col + " >= " + v;
                case bbSQLOperators.OpLike: return col + " LIKE " + Literal(Convert.ToString(values[0], CultureInfo.InvariantCulture) + "%", 'S');
                case bbSQLOperators.bbOpIsNull: return col + " IS NULL";
                case bbSQLOperators.bbOpIsNotNull: return col + " IS NOT NULL";
                case bbSQLOperators.SQL_OP_IN_LIST: return col + " IN " + list;
                case bbSQLOperators.eOpNotIn: return col + " NOT IN " + list;
                default: throw new NotSupportedException("The RE7 query engine stand-in has no SQL operator " + op + ".");
            }
        }

        /// <summary>A value as SQL text: numbers as they are, text and dates quoted, yes/no as -1/0.</summary>
        private static string Literal(object value, char kind)
        {
            if (value == null || value is DBNull) return "NULL";
            if (value is bool) return (bool)value ? "-1" : "0";
            if (value is DateTime) return "'" + ((DateTime)value).ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture) + "'";
            decimal number;
            if (value is string && Regex.IsMatch((string)value, @"^@\w+$")) return (string)value;   // the caller's SQL parameter
            if (value is string && kind == 'N' && decimal.TryParse((string)value, NumberStyles.Number, CultureInfo.InvariantCulture, out number)) return (string)value;
            if (value is string) return "'" + ((string)value).Replace("'", "''") + "'";
            if (value is Enum) value = Convert.ToInt64(value);
            return Convert.ToString(value, CultureInfo.InvariantCulture);
        }
    }
}
