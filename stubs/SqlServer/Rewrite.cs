// Stand-in for SQL Server's dialect: turns the T-SQL the callers send into SQLite statements,
// maps SQLite values to TDS types, and adds the T-SQL functions SQLite lacks.
using System;
using System.Collections.Generic;
using System.Globalization;
using System.Linq;
using System.Text;
using Mono.Data.Sqlite;

namespace SqlServerStandIn
{
    public partial class Engine
    {
        /// <summary>
        /// These hints are removed from the statement and change nothing, unlike in SQL Server,
        /// where hints such as NOLOCK, UPDLOCK or HOLDLOCK change the locks taken.
        /// </summary>
        static readonly HashSet<string> Hints = new HashSet<string>(StringComparer.OrdinalIgnoreCase) { "NOLOCK", "ROWLOCK", "UPDLOCK", "READPAST", "HOLDLOCK", "READUNCOMMITTED", "TABLOCK", "TABLOCKX", "PAGLOCK", "XLOCK", "READCOMMITTED", "SERIALIZABLE", "REPEATABLEREAD", "NOWAIT" };
        static readonly HashSet<string> StringFuncs = new HashSet<string>(StringComparer.OrdinalIgnoreCase) { "tsql_left", "tsql_right", "substr", "SUBSTRING", "UPPER", "LOWER", "LTRIM", "RTRIM", "REPLACE", "tsql_convert", "tsql_str", "STR", "REPLICATE", "SPACE", "NCHAR", "CHAR", "DB_NAME" };
        const string Now = "strftime('%Y-%m-%d %H:%M:%f','now','localtime')";

        /// <summary>T-SQL tokens -> SQLite text; collects the variables it refers to.</summary>
        string Rewrite(List<Tok> t, Scope scope, out HashSet<string> used)
        {
            used = new HashSet<string>(StringComparer.OrdinalIgnoreCase);
            t = new List<Tok>(t); // the rewrites below insert tokens
            var sb = new StringBuilder();
            var limits = new List<(int depth, string expr)>();
            var parenFunc = new Stack<string>();   // function name (or "") per open paren
            string lastClosed = null;             // function name of the paren group just closed
            int depth = 0;
            Tok prev = null;
            for (int i = 0; i < t.Count; i++)
            {
                var x = t[i]; var next = i + 1 < t.Count ? t[i + 1] : null;
                string closedNow = null;
                // schema prefixes: dbo.X, [dbo].X, db.dbo.X, db..X
                if ((x.Kind == K.Word || x.Kind == K.Ident) && next != null && next.IsOp(".") && i + 2 < t.Count
                    && (x.Text.Equals("dbo", StringComparison.OrdinalIgnoreCase) || x.Text.Equals("REWIN", StringComparison.OrdinalIgnoreCase) || t[i + 2].IsOp(".")
                        || (i + 3 < t.Count && t[i + 3].IsOp(".") && (t[i + 2].Kind == K.Word || t[i + 2].Kind == K.Ident))))
                { i++; continue; }
                if (x.IsOp(".") && prev != null && prev.IsOp(".")) continue;
                if (x.Is("sys") && next != null && next.IsOp(".") && i + 2 < t.Count) { sb.Append("sys_").Append(t[i + 2].Text).Append(' '); i += 2; prev = t[i]; continue; }
                // table hints: WITH (NOLOCK), (NOLOCK)
                if (x.Is("WITH") && next != null && next.IsOp("(") && i + 2 < t.Count && Hints.Contains(t[i + 2].Text)) { i = SkipParen(t, i + 1); continue; }
                if (x.IsOp("(") && next != null && Hints.Contains(next.Text) && (next.Kind == K.Word)) { i = SkipParen(t, i); continue; }
                // TOP n -> LIMIT n at the end of this SELECT
                if (x.Is("TOP") && prev != null && (prev.Is("SELECT") || prev.Is("DISTINCT")))
                {
                    var n = new List<Tok>(); i++;
                    if (t[i].IsOp("(")) { int e = SkipParen(t, i); n = t.GetRange(i + 1, e - i - 1); i = e; } else n.Add(t[i]);
                    // PERCENT is skipped, so TOP 10 PERCENT returns 10 rows here, while SQL Server
                    // returns ten percent of the rows.
                    if (i + 1 < t.Count && t[i + 1].Is("PERCENT")) i++;
                    // WITH TIES is skipped, so rows that tie with the last one are not added, as
                    // SQL Server would add them.
                    if (i + 2 < t.Count && t[i + 1].Is("WITH") && t[i + 2].Is("TIES")) i += 2;
                    limits.Add((depth, Rewrite(n, scope, out var u2)));
                    used.UnionWith(u2);
                    prev = x; continue;
                }
                if (x.IsOp("("))
                {
                    parenFunc.Push(prev != null && prev.Kind == K.Word ? prev.Text : "");
                    depth++;
                }
                else if (x.IsOp(")"))
                {
                    FlushLimits(sb, limits, depth);
                    depth--;
                    closedNow = parenFunc.Count > 0 ? parenFunc.Pop() : "";
                }
                else if ((x.Is("UNION") || x.Is("EXCEPT") || x.Is("INTERSECT")))
                    FlushLimits(sb, limits, depth);

                string text = Render(x, next, prev, scope, used, t, ref i);
                if (x.Is("OBJECT_ID") && next != null && next.IsOp("(")) { int e = SkipParen(t, i + 1); t.Insert(e + 1, Op(")")); }
                // "+" becomes "||" only when one side is seen to be text (a literal, a text
                // variable or a listed string function); two text columns are added as numbers by
                // SQLite, where SQL Server joins them.
                if (x.IsOp("+") && IsStringy(prev, lastClosed, scope) || x.IsOp("+") && next != null && IsStringyNext(t, i + 1, scope)) text = "||";
                sb.Append(text).Append(' ');
                lastClosed = closedNow;
                prev = x;
            }
            FlushLimits(sb, limits, 0);
            return sb.ToString().TrimEnd();
        }

        static void FlushLimits(StringBuilder sb, List<(int depth, string expr)> limits, int depth)
        {
            for (int k = limits.Count - 1; k >= 0; k--)
                if (limits[k].depth >= depth) { sb.Append("LIMIT ").Append(limits[k].expr).Append(' '); limits.RemoveAt(k); }
        }

        static int SkipParen(List<Tok> t, int open)
        {
            int d = 0;
            for (int i = open; i < t.Count; i++) { if (t[i].IsOp("(")) d++; else if (t[i].IsOp(")") && --d == 0) return i; }
            return t.Count - 1;
        }

        bool IsStringy(Tok prev, string closedFunc, Scope scope)
        {
            if (prev == null) return false;
            if (prev.Kind == K.Str) return true;
            if (prev.Kind == K.Var && scope.Vars.TryGetValue(prev.Text, out var v) && (v.Value is string || Values.IsText(v.Type))) return true;
            return prev.IsOp(")") && closedFunc != null && StringFuncs.Contains(Rename(closedFunc));
        }

        bool IsStringyNext(List<Tok> t, int i, Scope scope)
        {
            var x = t[i];
            if (x.Kind == K.Str) return true;
            if (x.Kind == K.Var && scope.Vars.TryGetValue(x.Text, out var v) && (v.Value is string || Values.IsText(v.Type))) return true;
            return x.Kind == K.Word && i + 1 < t.Count && t[i + 1].IsOp("(") && StringFuncs.Contains(Rename(x.Text)) ;
        }

        static string Rename(string f)
        {
            switch (f.ToUpperInvariant())
            {
                case "LEFT": return "tsql_left";
                case "RIGHT": return "tsql_right";
                case "CONVERT": return "tsql_convert";
                case "SUBSTRING": return "substr";
                default: return f;
            }
        }

        string Render(Tok x, Tok next, Tok prev, Scope scope, HashSet<string> used, List<Tok> t, ref int i)
        {
            switch (x.Kind)
            {
                case K.Str: return "'" + x.Text.Replace("'", "''") + "'";
                case K.Ident: return "\"" + x.Text.Replace("\"", "\"\"") + "\"";
                case K.Blob: return "X'" + (x.Text.Length % 2 == 1 ? "0" : "") + x.Text + "'";
                case K.Num: return x.Text;
                case K.Var:
                    {
                        if (!x.Text.StartsWith("@@") && scope.Vars.TryGetValue(x.Text, out var v) && v.Table != null) return "\"" + v.Table + "\"";
                        string u = x.Text.ToUpperInvariant();
                        if (u == "@@IDENTITY") return "last_insert_rowid()";
                        if (!x.Text.StartsWith("@@") && !scope.Vars.ContainsKey(x.Text)) throw new SqlError(137, "Must declare the scalar variable \"" + x.Text + "\".", 15);
                        used.Add(x.Text); return ParamName(x.Text);
                    }
                case K.Op: return x.Text == "!=" ? "<>" : x.Text;
            }
            // words
            if (x.Text.StartsWith("#")) return "\"" + x.Text + "\"";
            bool call = next != null && next.IsOp("(");
            if (call && FunctionNames().TryGetValue(x.Text, out bool isTable))
            {
                int close = SkipParen(t, i + 1);
                if (!isTable)
                {
                    t.Insert(i + 2, new Tok { Kind = K.Str, Text = x.Text });
                    if (close > i + 2) t.Insert(i + 3, Op(","));
                    return "tsql_udf";
                }
                var args = SplitArgs(t, i + 2, close).Select(a => Values.ToDb(Eval(a, scope))).ToArray();
                i = close;
                return "\"" + CallTable(x.Text, args) + "\"";
            }
            if (call)
            {
                switch (x.Up)
                {
                    case "ISNULL": return "ifnull";
                    case "GETDATE": case "SYSDATETIME": case "CURRENT_TIMESTAMP": i += 2; return Now;
                    case "GETUTCDATE": case "SYSUTCDATETIME": i += 2; return "strftime('%Y-%m-%d %H:%M:%f','now')";
                    // The argument of IDENT_CURRENT is ignored: this gives the connection's last
                    // inserted rowid, while SQL Server gives the last identity of the named table
                    // from any session.
                    case "SCOPE_IDENTITY": case "IDENT_CURRENT": i = SkipParen(t, i + 1); return "last_insert_rowid()";
                    case "NEWID": return "tsql_newid";
                    case "LEFT": case "RIGHT": case "SUBSTRING": return Rename(x.Text);
                    case "CHARINDEX": return "tsql_charindex";
                    // SQLite's length counts characters in text, while SQL Server's DATALENGTH
                    // counts bytes, two per character for nvarchar.
                    case "DATALENGTH": return "length";
                    case "LEN": return "tsql_len";
                    case "CAST":
                        {
                            int close = SkipParen(t, i + 1), a = i + 2, d = 0;
                            while (a < close && !(d == 0 && t[a].Is("AS"))) { if (t[a].IsOp("(")) d++; else if (t[a].IsOp(")")) d--; a++; }
                            if (a >= close) return x.Text;
                            string type = string.Concat(t.Skip(a + 1).Take(close - a - 1).Select(y => y.Text)).ToLowerInvariant();
                            string bare = type.Split('(')[0];
                            // CAST to an int type becomes SQLite's CAST AS INTEGER, which gives 0
                            // for text such as 'abc' instead of SQL Server's conversion error. A
                            // length such as varchar(5) is dropped with the type, so the text is
                            // not cut to 5 characters.
                            string affinity = Values.IsText(bare) || bare == "sysname" ? "TEXT" : bare.EndsWith("int") ? "INTEGER" : bare == "float" || bare == "real" ? "REAL" : null;
                            t.RemoveRange(a, close - a);
                            if (affinity != null) { t.Insert(a, W("AS")); t.Insert(a + 1, W(affinity)); return "CAST"; }
                            t.Insert(i + 2, new Tok { Kind = K.Str, Text = type }); t.Insert(i + 3, Op(","));   // datetime, bit, decimal, uniqueidentifier, ...
                            return "tsql_convert";
                        }
                    case "TEXTPTR": i = SkipParen(t, i + 1); return "tsql_textptr(rowid)";   // a text pointer is the row's id
                    case "CONVERT": case "DATEADD": case "DATEDIFF": case "DATEPART": case "DATENAME":
                        {
                            // first argument is a type or date part: pass it as a string
                            int close = SkipParen(t, i + 1); int comma = i + 2; int d = 0;
                            while (comma < close && !(d == 0 && t[comma].IsOp(","))) { if (t[comma].IsOp("(")) d++; else if (t[comma].IsOp(")")) d--; comma++; }
                            string first = string.Concat(t.Skip(i + 2).Take(comma - i - 2).Select(y => y.Text));
                            t.RemoveRange(i + 2, comma - i - 2);
                            t.Insert(i + 2, new Tok { Kind = K.Str, Text = first });
                            return "tsql_" + x.Text.ToLowerInvariant();
                        }
                    case "COL_LENGTH":
                        {
                            // COL_LENGTH(t, c) -> (SELECT tsql_col_length(type) FROM pragma_table_info(tsql_objname(t)) WHERE name = c): NULL when no such column
                            int close = SkipParen(t, i + 1); int comma = i + 2; int d = 0;
                            while (comma < close && !(d == 0 && t[comma].IsOp(","))) { if (t[comma].IsOp("(")) d++; else if (t[comma].IsOp(")")) d--; comma++; }
                            t.RemoveAt(comma); t.InsertRange(comma, new[] { Op(")"), Op(")"), W("WHERE"), W("name"), Op("=") });
                            t.InsertRange(i + 2, new[] { W("tsql_objname"), Op("(") });
                            return "(SELECT tsql_col_length(type) FROM pragma_table_info";
                        }
                    case "OBJECT_ID": return "(SELECT id FROM sysobjects WHERE name = tsql_objname";   // closed after its argument
                    case "OBJECTPROPERTY":
                        {
                            // OBJECTPROPERTY(id, prop) -> tsql_objectproperty((SELECT objxtype FROM sysobjtypes WHERE objid = id), prop)
                            int close = SkipParen(t, i + 1); int comma = i + 2; int d = 0;
                            while (comma < close && !(d == 0 && t[comma].IsOp(","))) { if (t[comma].IsOp("(")) d++; else if (t[comma].IsOp(")")) d--; comma++; }
                            t.InsertRange(comma, Lexer.Lex(") )"));
                            t.InsertRange(i + 2, Lexer.Lex("( SELECT objxtype FROM sysobjtypes WHERE objid = ("));   // names that don't hide the caller's id
                            return "tsql_objectproperty";
                        }
                    case "YEAR": case "MONTH": case "DAY":
                        return "tsql_" + x.Text.ToLowerInvariant();
                    // The argument is skipped, so DB_NAME(id) gives the current database, not the
                    // one with that id as in SQL Server.
                    case "DB_NAME": i = SkipParen(t, i + 1); return "'" + Catalog.Replace("'", "''") + "'";
                    // These always give 'dbo', whatever the login or the argument, unlike in SQL
                    // Server.
                    case "USER_NAME": case "SUSER_SNAME": case "SUSER_NAME": case "SYSTEM_USER": i = SkipParen(t, i + 1); return "'dbo'";
                    // With no recorded error this gives '' and ERROR_NUMBER gives 0, while SQL
                    // Server gives NULL outside a CATCH block.
                    case "ERROR_MESSAGE": i += 2; return "'" + (_lastError?.Message ?? "").Replace("'", "''") + "'";
                    case "ERROR_NUMBER": i += 2; return (_lastError?.Number ?? 0).ToString();
                }
            }
            switch (x.Up)
            {
                case "CURRENT_TIMESTAMP": return Now;
                case "SYSTEM_USER": case "CURRENT_USER": case "SESSION_USER": return "'dbo'";
            }
            return x.Text;
        }

        // ---- DDL ----
        static readonly HashSet<string> TextTypes = new HashSet<string>(StringComparer.OrdinalIgnoreCase) { "char", "varchar", "nchar", "nvarchar", "text", "ntext", "sysname", "uniqueidentifier", "xml" };

        /// <summary>CREATE TABLE / INDEX in SQLite's form: IDENTITY, (max), NOCASE text, no storage options.</summary>
        List<Tok> Ddl(List<Tok> t)
        {
            int k = 1; while (k < t.Count && (t[k].Is("UNIQUE") || t[k].Is("CLUSTERED") || t[k].Is("NONCLUSTERED") || t[k].Is("TEMP"))) k++;
            if (k >= t.Count) return t;
            if (t[k].Is("INDEX"))
            {
                int open = t.FindIndex(x => x.IsOp("(")); if (open < 0) return t;
                // Everything after the column list is dropped, including a WHERE filter. A
                // filtered unique index therefore covers every row, and rejects duplicates that
                // SQL Server would allow outside its filter.
                return t.Take(SkipParen(t, open) + 1).Where(x => !x.Is("CLUSTERED") && !x.Is("NONCLUSTERED")).ToList();
            }
            if (!t[k].Is("TABLE")) return t;
            var res = new List<Tok> { W("CREATE") };
            int nameAt = k + 1; int ni = nameAt; Parser.Name(t, ref ni);
            if (t.Take(k).Any(x => x.Is("TEMP")) || t[ni - 1].Text.StartsWith("#")) res.Add(W("TEMP"));
            res.Add(W("TABLE"));
            var nameTok = t[ni - 1]; res.Add(nameTok.Text.StartsWith("#") ? new Tok { Kind = K.Ident, Text = nameTok.Text } : nameTok);
            int openAt = ni; if (openAt >= t.Count || !t[openAt].IsOp("(")) return t;
            int closeAt = SkipParen(t, openAt);
            var defs = SplitArgs(t, openAt + 1, closeAt);
            string identityCol = null;
            var outDefs = new List<List<Tok>>();
            foreach (var d in defs)
            {
                if (d.Count == 0) continue;
                var first = d[0];
                if (first.Kind == K.Word && (first.Is("CONSTRAINT") || first.Is("PRIMARY") || first.Is("UNIQUE") || first.Is("FOREIGN") || first.Is("CHECK") || first.Is("INDEX")))
                {
                    outDefs.Add(d.Where(x => !x.Is("CLUSTERED") && !x.Is("NONCLUSTERED") && !x.Is("ASC")).ToList());
                    continue;
                }
                var col = new List<Tok> { d[0] };
                int i = 1; string type = i < d.Count ? d[i].Text : "";
                var rest = new List<Tok>();
                if (i < d.Count) { col.Add(d[i]); i++; }
                if (i < d.Count && d[i].IsOp("("))
                {
                    int e = SkipParen(d, i);
                    if (!(e == i + 2 && d[i + 1].Is("MAX"))) col.AddRange(d.GetRange(i, e - i + 1));
                    i = e + 1;
                }
                bool identity = false, collate = false;
                for (; i < d.Count; i++)
                {
                    var x = d[i];
                    if (x.Is("IDENTITY")) { identity = true; if (i + 1 < d.Count && d[i + 1].IsOp("(")) i = SkipParen(d, i + 1); continue; }
                    if (x.Is("CLUSTERED") || x.Is("NONCLUSTERED") || x.Is("ROWGUIDCOL") || x.Is("SPARSE")) continue;
                    if (x.Is("NOT") && i + 2 < d.Count && d[i + 1].Is("FOR") && d[i + 2].Is("REPLICATION")) { i += 2; continue; }
                    if (x.Is("FOREIGN") && i + 1 < d.Count && d[i + 1].Is("KEY")) { i++; continue; }   // column-level FOREIGN KEY REFERENCES t(c)
                    if (x.Is("DEFAULT") && i + 2 < d.Count && d[i + 1].Kind == K.Word && d[i + 2].IsOp("("))      // DEFAULT f(..): SQLite takes (f(..))
                    { int e = SkipParen(d, i + 2); rest.Add(x); rest.Add(Op("(")); rest.AddRange(d.GetRange(i + 1, e - i)); rest.Add(Op(")")); i = e; continue; }
                    if (x.Is("COLLATE")) { collate = true; rest.Add(x); rest.Add(W(d[i + 1].Text.IndexOf("_CS", StringComparison.OrdinalIgnoreCase) >= 0 ? "BINARY" : "NOCASE")); i++; continue; }
                    rest.Add(x);
                }
                if (identity)
                {
                    identityCol = d[0].Text;
                    // The seed and increment of IDENTITY(seed, increment) are skipped, so ids
                    // start at 1 and step by 1, whereas SQL Server uses the given seed and step.
                    col = new List<Tok> { d[0], W("INTEGER"), W("PRIMARY"), W("KEY"), W("AUTOINCREMENT") };
                    for (int j = 0; j < rest.Count; j++) { if (rest[j].Is("PRIMARY") && j + 1 < rest.Count && rest[j + 1].Is("KEY")) { j++; continue; } col.Add(rest[j]); }
                }
                else
                {
                    // SQLite's NOCASE folds only ASCII letters, so 'É' and 'é' differ here. SQL
                    // Server's case-insensitive collations treat them as equal.
                    if (TextTypes.Contains(type) && !collate) { col.Add(W("COLLATE")); col.Add(W("NOCASE")); }
                    col.AddRange(rest);
                }
                outDefs.Add(col);
            }
            if (identityCol != null)   // the identity column is the key: drop a table key on it alone
                outDefs.RemoveAll(d =>
                {
                    int open = d.FindIndex(x => x.IsOp("(")); if (open < 0 || !d.Any(x => x.Is("PRIMARY"))) return false;
                    var keyCols = d.Skip(open + 1).Where(x => x.Kind == K.Word || x.Kind == K.Ident).Where(x => !x.Is("ASC") && !x.Is("DESC")).ToList();
                    return keyCols.Count == 1 && keyCols[0].Text.Equals(identityCol, StringComparison.OrdinalIgnoreCase);
                });
            res.Add(Op("("));
            for (int j = 0; j < outDefs.Count; j++) { if (j > 0) res.Add(Op(",")); res.AddRange(outDefs[j]); }
            res.Add(Op(")"));
            return res;
        }

        /// <summary>ALTER TABLE t ADD c type -> ADD COLUMN (one column per statement in SQLite).</summary>
        List<Tok> AlterTable(List<Tok> t)
        {
            int add = t.FindIndex(x => x.Is("ADD"));
            int ni = 2; string table = t.Count > 2 && t[1].Is("TABLE") ? Parser.Name(t, ref ni) : null;
            // ALTER COLUMN: SQLite keeps any value in any column; constraints (keys, checks, references) are not kept
            if (table != null && ni < t.Count && t[ni].Is("ALTER")) return null;
            // A constraint added by ALTER TABLE is only handled when it is a DEFAULT; a key, CHECK
            // or reference added this way is dropped and not enforced, unlike in SQL Server.
            if (add >= 0 && add + 1 < t.Count && (t[add + 1].Is("CONSTRAINT") || t[add + 1].Is("DEFAULT")))
            {
                int df = t.FindIndex(add, x => x.Is("DEFAULT")), f = t.FindIndex(add, x => x.Is("FOR"));
                if (df < 0 || f < 0) return null;
                // ADD DEFAULT (x) FOR col: a trigger fills the column when an insert leaves it NULL
                string col = t[f + 1].Text, expr = Rewrite(t.GetRange(df + 1, f - df - 1), new Scope(), out _);
                // The trigger also fills an explicit NULL insert, while SQL Server applies a
                // default only when the insert leaves the column out.
                Raw("CREATE TRIGGER IF NOT EXISTS \"df_" + table + "_" + col + "\" AFTER INSERT ON \"" + table + "\" FOR EACH ROW WHEN NEW.\"" + col + "\" IS NULL BEGIN UPDATE \"" + table + "\" SET \"" + col + "\" = " + expr + " WHERE rowid = NEW.rowid; END");
                return null;
            }
            if (add < 0 || add + 1 >= t.Count || t[add + 1].Is("CONSTRAINT") || t[add + 1].Is("COLUMN")) return t;
            var cols = SplitArgs(t, add + 1, t.Count);
            for (int c = 0; ; c++)   // ADD c1 t1, c2 t2: one ADD COLUMN each in SQLite (the last one returned)
            {
                var r = t.Take(add + 1).ToList(); r.Add(W("COLUMN"));
                var tmp = new List<Tok> { W("CREATE"), W("TABLE"), W("x"), Op("(") }; tmp.AddRange(cols[c]); tmp.Add(Op(")"));
                var d = Ddl(tmp); r.AddRange(d.Skip(4).Take(d.Count - 5));
                if (c == cols.Count - 1) return r;
                NonQuery(r, new Scope(), null, false);
            }
        }
    }

    /// <summary>TDS types for SQLite results, from the declared column type or else from the values.</summary>
    public static class Types
    {
        public static TdsType ForColumn(string decl, List<object[]> rows, int col)
        {
            string d = decl.ToLowerInvariant().Trim(); string args = "";
            int p = d.IndexOf('('); if (p >= 0) { args = d.Substring(p + 1).TrimEnd(')'); d = d.Substring(0, p).Trim(); }
            switch (d)
            {
                case "int": case "integer": case "int4": return TdsType.Int(4);
                case "bigint": case "int8": return TdsType.Int(8);
                case "smallint": return TdsType.Int(2);
                case "tinyint": return TdsType.Int(1);
                case "bit": case "boolean": return TdsType.Bit();
                case "float": case "real": case "double": return TdsType.Float();
                case "money": case "smallmoney": return TdsType.Money();
                case "decimal": case "numeric":
                    {
                        var a = args.Split(','); byte pr = 18, sc = 0;
                        if (a.Length > 0 && byte.TryParse(a[0].Trim(), out var x)) pr = x;
                        if (a.Length > 1 && byte.TryParse(a[1].Trim(), out var y)) sc = y;
                        return TdsType.Decimal(pr, sc);
                    }
                // All of these are sent as datetime, while SQL Server sends date, datetime2 and
                // datetimeoffset as their own types, with no time in a date.
                case "datetime": case "smalldatetime": case "date": case "datetime2": case "datetimeoffset": return TdsType.DateTime();
                case "uniqueidentifier": case "guid": return TdsType.Guid();
                case "varbinary": case "binary": case "image": case "blob": case "timestamp": case "rowversion":
                    return TdsType.VarBinary(d == "image" || d == "blob" || args == "" || args == "max");
                case "char": case "varchar": case "nchar": case "nvarchar": case "sysname":
                    return TdsType.NVarChar(args == "" || args == "max" || (int.TryParse(args, out var len) && len > 4000) || Long(rows, col));
                case "text": case "ntext": case "xml": case "clob": case "string": return TdsType.NVarChar(true);
            }
            // no declared type (an expression): from the values
            bool any = false, allInt = true, fitsInt = true, allNum = true; Type kind = null;
            foreach (var r in rows)
            {
                var v = r[col]; if (v == null) continue; any = true;
                if (v is long l) { if (l < int.MinValue || l > int.MaxValue) fitsInt = false; }
                else if (v is int || v is short || v is byte) { }
                else { allInt = false; if (!(v is double || v is float || v is decimal)) allNum = false; }
                if (kind == null) kind = v.GetType();
            }
            if (!any) return TdsType.Int(4);
            if (allInt) return TdsType.Int(fitsInt ? 4 : 8);
            if (allNum) return kind == typeof(decimal) ? TdsType.Decimal(38, 10) : TdsType.Float();
            if (kind == typeof(byte[])) return TdsType.VarBinary(true);
            if (kind == typeof(DateTime)) return TdsType.DateTime();
            if (kind == typeof(Guid)) return TdsType.Guid();
            if (kind == typeof(bool)) return TdsType.Bit();
            if (kind == typeof(string) && rows.All(r => r[col] == null || r[col] is string s && DateText.IsMatch(s))) return TdsType.DateTime(); // GETDATE(), DATEADD(...)
            return TdsType.NVarChar(Long(rows, col));
        }

        static readonly System.Text.RegularExpressions.Regex DateText = new System.Text.RegularExpressions.Regex(@"^\d{4}-\d\d-\d\d \d\d:\d\d:\d\d\.\d{3}$");

        static bool Long(List<object[]> rows, int col) => rows.Any(r => r[col] is string s && s.Length > 4000);
    }

    public static class Values
    {
        const string DateFormat = "yyyy-MM-dd HH:mm:ss.fff";

        /// <summary>A client or variable value in the form it is stored in SQLite.</summary>
        public static object ToDb(object v)
        {
            switch (v)
            {
                case null: return DBNull.Value;
                case DateTime d: return d.ToString(DateFormat, CultureInfo.InvariantCulture);
                case Guid g: return g.ToString().ToUpperInvariant();
                case bool b: return b ? 1L : 0L;
                // Decimals are stored as doubles and can lose digits that SQL Server's exact
                // decimal keeps.
                case decimal m: return (double)m;
                case int i: return (long)i;
                case short s: return (long)s;
                case byte by: return (long)by;
                default: return v;
            }
        }

        public static string ToText(object v)
        {
            switch (v)
            {
                case null: return null;
                case DateTime d: return d.ToString(DateFormat, CultureInfo.InvariantCulture);
                case double x: return x.ToString("R", CultureInfo.InvariantCulture);
                case decimal m: return m.ToString(CultureInfo.InvariantCulture);
                case bool b: return b ? "1" : "0";
                case Guid g: return g.ToString().ToUpperInvariant();
                case byte[] bytes: return Encoding.Unicode.GetString(bytes);
                default: return Convert.ToString(v, CultureInfo.InvariantCulture);
            }
        }

        public static DateTime ToDateTime(object v)
        {
            if (v is DateTime d) return d;
            if (v is string s) return DateTime.Parse(s, CultureInfo.InvariantCulture);
            if (v is double x) return new DateTime(1900, 1, 1).AddDays(x);
            return new DateTime(1900, 1, 1).AddDays(Convert.ToInt64(v));
        }

        // The text SqlClient makes of a DateTime in a (n)varchar parameter (the client's culture: invariant or en-US here).
        static readonly string[] ClientDateFormats = { "MM/dd/yyyy HH:mm:ss", "M/d/yyyy h:mm:ss tt", CultureInfo.CurrentCulture.DateTimeFormat.ShortDatePattern + " " + CultureInfo.CurrentCulture.DateTimeFormat.LongTimePattern };

        public static bool ClientDate(string s, out DateTime d) =>
            DateTime.TryParseExact(s, ClientDateFormats, CultureInfo.InvariantCulture, DateTimeStyles.None, out d);

        public static bool IsText(string type) => type != null && (type.Contains("char") || type.Contains("text") || type == "sysname");

        /// <summary>A value assigned to a variable of a declared T-SQL type.</summary>
        public static object ForType(string type, object v)
        {
            if (v == null || v is DBNull) return null;
            string t = (type ?? "").ToLowerInvariant(); int p = t.IndexOf('('); if (p >= 0) t = t.Substring(0, p);
            try
            {
                switch (t)
                {
                    case "int": case "bigint": case "smallint": case "tinyint": case "integer":
                        // Text goes through decimal.Parse and is truncated, so '1.5' gives 1 here
                        // where SQL Server raises a conversion error. No range check is made for
                        // smallint or tinyint, where SQL Server raises an overflow.
                        return v is string s0 ? (long)decimal.Parse(s0, CultureInfo.InvariantCulture) : Convert.ToInt64(v is bool bb ? (bb ? 1 : 0) : v);
                    case "bit": return v is string sb ? (sb == "1" || sb.Equals("true", StringComparison.OrdinalIgnoreCase) ? 1L : 0L) : v is bool b ? (b ? 1L : 0L) : Convert.ToDouble(v) != 0 ? 1L : 0L;
                    case "float": case "real": return Convert.ToDouble(v, CultureInfo.InvariantCulture);
                    case "decimal": case "numeric": case "money": case "smallmoney": return Convert.ToDecimal(v, CultureInfo.InvariantCulture);
                    case "datetime": case "smalldatetime": case "date": case "datetime2": return ToDateTime(v);
                    case "uniqueidentifier": return v is Guid ? v : v is byte[] gb ? new Guid(gb) : new Guid(v.ToString());
                    case "varbinary": case "binary": case "image": return v is byte[] ? v : Encoding.Unicode.GetBytes(ToText(v));
                }
                if (IsText(t)) return ToText(v);
            }
            catch (FormatException) { throw new SqlError(245, "Conversion failed when converting the value '" + ToText(v) + "' to data type " + t + "."); }
            return v;
        }
    }

    /// <summary>T-SQL functions that SQLite lacks.</summary>
    public static partial class Functions
    {
        public static void Register()
        {
            foreach (var t in typeof(Functions).GetNestedTypes()) SqliteFunction.RegisterFunction(t);
        }

        static DateTime? D(object v) { if (v == null || v is DBNull) return null; try { return Values.ToDateTime(v); } catch (FormatException) { return null; } }
        static string S(DateTime d) => d.ToString("yyyy-MM-dd HH:mm:ss.fff", CultureInfo.InvariantCulture);

        [SqliteFunction(Name = "tsql_left", Arguments = 2, FuncType = FunctionType.Scalar)]
        public class Left : SqliteFunction
        {
            /// <summary>
            /// A negative length is clamped to 0 and gives '' here, while SQL Server's LEFT raises
            /// an invalid length error.
            /// </summary>
            public override object Invoke(object[] a) { if (a[0] is DBNull || a[0] == null) return null; var s = Values.ToText(a[0]); int n = Convert.ToInt32(a[1]); return s.Substring(0, Math.Max(0, Math.Min(n, s.Length))); }
        }

        [SqliteFunction(Name = "tsql_right", Arguments = 2, FuncType = FunctionType.Scalar)]
        public class Right : SqliteFunction
        {
            /// <summary>
            /// A negative length is clamped to 0 and gives '' here, while SQL Server's RIGHT raises
            /// an invalid length error.
            /// </summary>
            public override object Invoke(object[] a) { if (a[0] is DBNull || a[0] == null) return null; var s = Values.ToText(a[0]); int n = Math.Max(0, Math.Min(Convert.ToInt32(a[1]), s.Length)); return s.Substring(s.Length - n); }
        }

        [SqliteFunction(Name = "tsql_charindex", Arguments = -1, FuncType = FunctionType.Scalar)]
        public class CharIndex : SqliteFunction
        {
            public override object Invoke(object[] a)
            {
                if (a[0] is DBNull || a[1] is DBNull) return null;
                int start = a.Length > 2 && !(a[2] is DBNull) ? Math.Max(1, Convert.ToInt32(a[2])) : 1;
                var s = Values.ToText(a[1]); if (start > s.Length) return 0L;
                return (long)(s.IndexOf(Values.ToText(a[0]), start - 1, StringComparison.OrdinalIgnoreCase) + 1);
            }
        }

        [SqliteFunction(Name = "tsql_objname", Arguments = 1, FuncType = FunctionType.Scalar)]
        public class ObjName : SqliteFunction
        {
            public override object Invoke(object[] a) { if (a[0] is DBNull) return null; var t = Lexer.Lex(Values.ToText(a[0])); int i = 0; return t.Count == 0 ? "" : Parser.Name(t, ref i); }
        }

        [SqliteFunction(Name = "tsql_objectproperty", Arguments = 2, FuncType = FunctionType.Scalar)]
        public class ObjectProperty : SqliteFunction
        {
            public override object Invoke(object[] a)
            {
                if (a[0] is DBNull || a[0] == null) return null;
                string x = Values.ToText(a[0]).Trim(), p = Values.ToText(a[1]).ToLowerInvariant();
                bool r = p == "isusertable" || p == "istable" ? x == "U" : p == "isprocedure" ? x == "P" : p == "isview" ? x == "V" : p == "istrigger" ? x == "TR" : p == "isscalarfunction" ? x == "FN" : false;
                return r ? 1L : 0L;
            }
        }

        /// <summary>COL_LENGTH of a declared column type: bytes of a (n)(var)char(n), -1 for (max)/no length.</summary>
        [SqliteFunction(Name = "tsql_col_length", Arguments = 1, FuncType = FunctionType.Scalar)]
        public class ColLength : SqliteFunction
        {
            public override object Invoke(object[] a)
            {
                var m = System.Text.RegularExpressions.Regex.Match(Values.ToText(a[0]) ?? "", @"(?i)^(n?)\w*\((\d+)\)");
                // A type with no "(n)", such as int, gives -1 here, while SQL Server's COL_LENGTH
                // gives its byte size, 4 for int.
                return m.Success ? long.Parse(m.Groups[2].Value) * (m.Groups[1].Value.Length > 0 ? 2 : 1) : -1L;
            }
        }

        [SqliteFunction(Name = "tsql_len", Arguments = 1, FuncType = FunctionType.Scalar)]
        public class Len : SqliteFunction
        {
            public override object Invoke(object[] a) => a[0] is DBNull || a[0] == null ? null : (object)(long)Values.ToText(a[0]).TrimEnd(' ').Length;
        }

        [SqliteFunction(Name = "tsql_textptr", Arguments = 1, FuncType = FunctionType.Scalar)]
        public class TextPtr : SqliteFunction
        {
            public override object Invoke(object[] a) { var b = new byte[16]; BitConverter.GetBytes(Convert.ToInt64(a[0])).CopyTo(b, 0); return b; }
        }

        [SqliteFunction(Name = "tsql_ptrrow", Arguments = 1, FuncType = FunctionType.Scalar)]
        public class PtrRow : SqliteFunction
        {
            public override object Invoke(object[] a) => a[0] is byte[] b && b.Length >= 8 ? (object)BitConverter.ToInt64(b, 0) : null;
        }

        /// <summary>UPDATETEXT: replaces del bytes at offset (NULL offset: the end; NULL del: to the end) with data.</summary>
        [SqliteFunction(Name = "tsql_updatetext", Arguments = 4, FuncType = FunctionType.Scalar)]
        public class UpdateText : SqliteFunction
        {
            public override object Invoke(object[] a)
            {
                bool text = a[0] is string && !(a[3] is byte[]);
                byte[] old = a[0] is byte[] ob ? ob : a[0] is string os ? Encoding.UTF8.GetBytes(os) : new byte[0];
                byte[] data = a[3] is byte[] db ? db : a[3] is string ds ? Encoding.UTF8.GetBytes(ds) : new byte[0];
                int off = a[1] is DBNull ? old.Length : Math.Min(Convert.ToInt32(a[1]), old.Length);
                int del = a[2] is DBNull ? old.Length - off : Math.Min(Convert.ToInt32(a[2]), old.Length - off);
                var r = new byte[old.Length - del + data.Length];
                Buffer.BlockCopy(old, 0, r, 0, off); Buffer.BlockCopy(data, 0, r, off, data.Length); Buffer.BlockCopy(old, off + del, r, off + data.Length, old.Length - off - del);
                return text ? (object)Encoding.UTF8.GetString(r) : r;
            }
        }

        [SqliteFunction(Name = "tsql_newid", Arguments = 0, FuncType = FunctionType.Scalar)]
        public class NewId : SqliteFunction { public override object Invoke(object[] a) => Guid.NewGuid().ToString().ToUpperInvariant(); }

        [SqliteFunction(Name = "tsql_convert", Arguments = -1, FuncType = FunctionType.Scalar)]
        public class ConvertF : SqliteFunction
        {
            public override object Invoke(object[] a)
            {
                var v = a[1]; if (v == null || v is DBNull) return null;
                string type = ((string)a[0]).ToLowerInvariant(); int style = a.Length > 2 && !(a[2] is DBNull) ? Convert.ToInt32(a[2]) : 0;
                if (Values.IsText(type))
                {
                    string s = Values.ToText(v);
                    var d = v is string ? null : D(v);
                    if (v is string && style != 0) d = D(v);
                    if (d != null && style != 0)
                    {
                        // Style 0 and any unlisted style, such as 104, give the yyyy-MM-dd
                        // HH:mm:ss.fff form. SQL Server gives 'mon dd yyyy hh:miAM' for style 0
                        // and its own format for each style it supports.
                        string f = style == 101 ? "MM/dd/yyyy" : style == 1 ? "MM/dd/yy" : style == 103 ? "dd/MM/yyyy" : style == 112 ? "yyyyMMdd" : style == 120 ? "yyyy-MM-dd HH:mm:ss" : style == 121 ? "yyyy-MM-dd HH:mm:ss.fff" : style == 108 ? "HH:mm:ss" : style == 102 ? "yyyy.MM.dd" : style == 23 ? "yyyy-MM-dd" : "yyyy-MM-dd HH:mm:ss.fff";
                        s = d.Value.ToString(f, CultureInfo.InvariantCulture);
                    }
                    // Text longer than char(n) is cut to n, but shorter text is not padded with
                    // spaces as SQL Server pads char(n).
                    int p = type.IndexOf('('); if (p >= 0 && int.TryParse(type.Substring(p + 1).TrimEnd(')'), out var len) && s.Length > len) s = s.Substring(0, len);
                    else if (p < 0 && s.Length > 30) s = s.Substring(0, 30);
                    return s;
                }
                var r = Values.ForType(type, v);
                return Values.ToDb(r);
            }
        }

        static string Part(object p)
        {
            switch (((string)p).ToLowerInvariant())
            {
                case "year": case "yy": case "yyyy": return "year";
                case "quarter": case "qq": case "q": return "quarter";
                case "month": case "mm": case "m": return "month";
                case "dayofyear": case "dy": case "y": return "dayofyear";
                case "day": case "dd": case "d": return "day";
                case "week": case "wk": case "ww": return "week";
                case "weekday": case "dw": return "weekday";
                case "hour": case "hh": return "hour";
                case "minute": case "mi": case "n": return "minute";
                case "second": case "ss": case "s": return "second";
                // Any name not listed, including microsecond and nanosecond, counts as millisecond
                // here. SQL Server rejects unknown parts and counts microseconds or nanoseconds
                // for those two.
                default: return "millisecond";
            }
        }

        [SqliteFunction(Name = "tsql_dateadd", Arguments = 3, FuncType = FunctionType.Scalar)]
        public class DateAdd : SqliteFunction
        {
            public override object Invoke(object[] a)
            {
                var d = D(a[2]); if (d == null || a[1] is DBNull) return null; var n = Convert.ToDouble(a[1]); int i = (int)n;
                switch (Part(a[0]))
                {
                    case "year": return S(d.Value.AddYears(i));
                    case "quarter": return S(d.Value.AddMonths(3 * i));
                    case "month": return S(d.Value.AddMonths(i));
                    case "week": return S(d.Value.AddDays(7 * i));
                    case "hour": return S(d.Value.AddHours(i));
                    case "minute": return S(d.Value.AddMinutes(i));
                    case "second": return S(d.Value.AddSeconds(i));
                    case "millisecond": return S(d.Value.AddMilliseconds(i));
                    default: return S(d.Value.AddDays(i));
                }
            }
        }

        [SqliteFunction(Name = "tsql_datediff", Arguments = 3, FuncType = FunctionType.Scalar)]
        public class DateDiff : SqliteFunction
        {
            public override object Invoke(object[] a)
            {
                var x = D(a[1]); var y = D(a[2]); if (x == null || y == null) return null;
                DateTime s = x.Value, e = y.Value;
                switch (Part(a[0]))
                {
                    case "year": return (long)(e.Year - s.Year);
                    case "quarter": return (long)((e.Year - s.Year) * 4 + (e.Month - 1) / 3 - (s.Month - 1) / 3);
                    case "month": return (long)((e.Year - s.Year) * 12 + e.Month - s.Month);
                    case "week": return (long)((e.Date.AddDays(-(int)e.DayOfWeek) - s.Date.AddDays(-(int)s.DayOfWeek)).TotalDays / 7);
                    case "hour": return (long)(new DateTime(e.Year, e.Month, e.Day, e.Hour, 0, 0) - new DateTime(s.Year, s.Month, s.Day, s.Hour, 0, 0)).TotalHours;
                    case "minute": return (long)(e.AddSeconds(-e.Second).AddMilliseconds(-e.Millisecond) - s.AddSeconds(-s.Second).AddMilliseconds(-s.Millisecond)).TotalMinutes;
                    case "second": return (long)(e.AddMilliseconds(-e.Millisecond) - s.AddMilliseconds(-s.Millisecond)).TotalSeconds;
                    case "millisecond": return (long)(e - s).TotalMilliseconds;
                    default: return (long)(e.Date - s.Date).TotalDays;
                }
            }
        }

        [SqliteFunction(Name = "tsql_datepart", Arguments = 2, FuncType = FunctionType.Scalar)]
        public class DatePart : SqliteFunction
        {
            public override object Invoke(object[] a)
            {
                var x = D(a[1]); if (x == null) return null; var d = x.Value;
                switch (Part(a[0]))
                {
                    case "year": return (long)d.Year;
                    case "quarter": return (long)((d.Month - 1) / 3 + 1);
                    case "month": return (long)d.Month;
                    case "dayofyear": return (long)d.DayOfYear;
                    case "week": return (long)CultureInfo.InvariantCulture.Calendar.GetWeekOfYear(d, CalendarWeekRule.FirstDay, DayOfWeek.Sunday);
                    case "weekday": return (long)d.DayOfWeek + 1;
                    case "hour": return (long)d.Hour;
                    case "minute": return (long)d.Minute;
                    case "second": return (long)d.Second;
                    case "millisecond": return (long)d.Millisecond;
                    default: return (long)d.Day;
                }
            }
        }

        [SqliteFunction(Name = "tsql_datename", Arguments = 2, FuncType = FunctionType.Scalar)]
        public class DateName : SqliteFunction
        {
            public override object Invoke(object[] a)
            {
                var x = D(a[1]); if (x == null) return null; var p = Part(a[0]);
                return p == "month" ? x.Value.ToString("MMMM", CultureInfo.InvariantCulture) : p == "weekday" ? x.Value.DayOfWeek.ToString() : Values.ToText(new DatePart().Invoke(a));
            }
        }

        [SqliteFunction(Name = "tsql_year", Arguments = 1, FuncType = FunctionType.Scalar)]
        public class Year : SqliteFunction { public override object Invoke(object[] a) => D(a[0])?.Year; }
        [SqliteFunction(Name = "tsql_month", Arguments = 1, FuncType = FunctionType.Scalar)]
        public class Month : SqliteFunction { public override object Invoke(object[] a) => D(a[0])?.Month; }
        [SqliteFunction(Name = "tsql_day", Arguments = 1, FuncType = FunctionType.Scalar)]
        public class Day : SqliteFunction { public override object Invoke(object[] a) => D(a[0])?.Day; }
    }
}
