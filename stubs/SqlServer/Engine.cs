// Stand-in for SQL Server's query processor: runs T-SQL batches, stored procedures and RPC calls
// for one client session in a SQLite database (Mono.Data.Sqlite), one file per catalog.
using System;
using System.Collections.Generic;
using System.Globalization;
using System.Linq;
using System.Text;
using Mono.Data.Sqlite;

namespace SqlServerStandIn
{
    public class Var { public string Type; public object Value; public string Table; }

    public class Scope
    {
        public readonly Dictionary<string, Var> Vars = new Dictionary<string, Var>(StringComparer.OrdinalIgnoreCase);
        public string Proc;
    }

    class ReturnSignal : Exception { public object Value; }
    class LoopSignal : Exception { public bool Break; }

    public partial class Engine : IDisposable
    {
        readonly Server _server;
        SqliteConnection _db;
        public string Catalog = "master";
        public int TranCount;
        public bool LastEndWasCommit;
        readonly List<string> _savepoints = new List<string>();
        long _rowCount;
        static int _tableVarSeq;
        SqlError _lastError;
        bool _fmtOnly;
        string _bulkTable; List<string> _bulkColumns;

        /// <summary>The rows of a bulk load (after INSERT BULK): inserted into the table named there.</summary>
        public long BulkLoad(List<string> columns, List<object[]> rows)
        {
            if (_bulkTable == null) throw new SqlError(4804, "While reading current row from host, a premature end-of-message was encountered.");
            var cols = _bulkColumns ?? columns;
            string sql = "INSERT INTO \"" + _bulkTable + "\" (" + string.Join(", ", cols.Select(c => "\"" + c + "\"")) + ") VALUES (" + string.Join(", ", cols.Select((c, i) => "@p" + i)) + ")";
            _bulkTable = null;
            foreach (var row in rows)
                using (var c = _db.CreateCommand())
                {
                    c.CommandText = sql;
                    for (int i = 0; i < cols.Count; i++) c.Parameters.AddWithValue("@p" + i, Values.ToDb(i < row.Length ? row[i] : null));
                    c.ExecuteNonQuery();
                }
            return rows.Count;
        }

        static Engine() { Functions.Register(); }

        public Engine(Server server) { _server = server; }

        public void Dispose() { try { _db?.Dispose(); } catch (Exception) { } }

        public void Use(string catalog, bool login, bool create = false)
        {
            if (!create && !_server.Exists(catalog))
                throw login ? new SqlError(4060, "Cannot open database \"" + catalog + "\" requested by the login. The login failed.", 11)
                            : new SqlError(911, "Database '" + catalog + "' does not exist. Make sure that the name is entered correctly.", 16);
            bool master = catalog.Equals("master", StringComparison.OrdinalIgnoreCase);
            if (!master) _server.Create("master");
            var db = Open(catalog);
            using (var c = db.CreateCommand())
            {
                // users and application roles are the catalog's; logins the server's, in master's file (attached read-only: writers of other catalogs don't queue on it)
                c.CommandText = "PRAGMA busy_timeout=10000; CREATE TABLE IF NOT EXISTS __modules(name TEXT PRIMARY KEY COLLATE NOCASE, kind TEXT, body TEXT);" +
                    "CREATE TABLE IF NOT EXISTS __users(name TEXT PRIMARY KEY COLLATE NOCASE, kind TEXT, password TEXT);" +
                    (master ? "CREATE TABLE IF NOT EXISTS __logins(name TEXT PRIMARY KEY COLLATE NOCASE, password TEXT);" + Catalogs.Replace("srv.", "main.") : "ATTACH DATABASE @master AS srv;" + Catalogs);
                c.Parameters.AddWithValue("@master", new Uri(_server.DbPath("master")).AbsoluteUri + "?mode=ro");
                c.ExecuteNonQuery();
            }
            _db?.Dispose(); _db = db; Catalog = catalog;
        }

        SqliteConnection Open(string catalog)
        {
            var db = new SqliteConnection("Data Source=" + _server.DbPath(catalog) + ";DateTimeFormat=ISO8601;Journal Mode=WAL;Default Timeout=30");
            db.Open();
            return db;
        }

        // The system catalog views the callers' scripts look in (sysobjects, sys.indexes, ...), over SQLite's own.
        const string Catalogs = @"
CREATE TEMP VIEW sysobjects AS
  SELECT rowid AS id, name COLLATE NOCASE AS name, CASE type WHEN 'table' THEN 'U' WHEN 'view' THEN 'V' WHEN 'index' THEN 'IX' ELSE 'TR' END AS xtype,
         CASE type WHEN 'table' THEN 'U' WHEN 'view' THEN 'V' WHEN 'index' THEN 'IX' ELSE 'TR' END AS type, 0 AS parent_obj FROM main.sqlite_master WHERE name NOT LIKE 'sqlite%' AND name NOT IN ('__modules', '__users', '__logins')
  UNION ALL SELECT 1000000 + rowid, name, CASE kind WHEN 'PROCEDURE' THEN 'P' WHEN 'FUNCTION' THEN 'FN' ELSE 'TR' END, CASE kind WHEN 'PROCEDURE' THEN 'P' WHEN 'FUNCTION' THEN 'FN' ELSE 'TR' END, 0 FROM main.__modules;
CREATE TEMP VIEW sys_objects AS SELECT id AS object_id, name, type FROM sysobjects;
CREATE TEMP VIEW sys_tables AS SELECT id AS object_id, name FROM sysobjects WHERE xtype = 'U';
CREATE TEMP VIEW sys_indexes AS SELECT t.rowid AS object_id, i.name COLLATE NOCASE AS name FROM main.sqlite_master i JOIN main.sqlite_master t ON t.name = i.tbl_name AND t.type = 'table' WHERE i.type = 'index';
CREATE TEMP VIEW sys_columns AS SELECT m.rowid AS object_id, p.name COLLATE NOCASE AS name, NULL AS max_length FROM main.sqlite_master m JOIN pragma_table_info(m.name) p WHERE m.type = 'table';
CREATE TEMP VIEW syscolumns AS SELECT object_id AS id, name, max_length AS length FROM sys_columns;
CREATE TEMP VIEW sys_triggers AS SELECT m.name AS name, (SELECT t.rowid FROM main.sqlite_master t WHERE t.type = 'table' AND t.name = m.tbl_name) AS parent_id, m.rowid AS object_id FROM main.sqlite_master m WHERE m.type = 'trigger' AND m.name NOT LIKE 'df!_%' ESCAPE '!';
CREATE TEMP VIEW sys_check_constraints AS SELECT NULL AS name, NULL AS parent_object_id WHERE 0;
CREATE TEMP VIEW sysobjtypes AS SELECT id AS objid, xtype AS objxtype FROM sysobjects;
CREATE TEMP VIEW sysindexes AS SELECT object_id AS id, name FROM sys_indexes;
CREATE TEMP VIEW sysusers AS SELECT 'dbo' AS name UNION ALL SELECT name FROM main.__users;
CREATE TEMP VIEW syslogins AS SELECT 'sa' AS name UNION ALL SELECT name FROM srv.__logins;";

        // ---- transactions ----
        void Raw(string sql) { if (TdsSession.Trace) Console.Error.WriteLine("   sqlite: " + sql); using (var c = _db.CreateCommand()) { c.CommandText = sql; c.ExecuteNonQuery(); } }

        /// <summary>
        /// The name argument is ignored. SQL Server records the name given to the outermost BEGIN
        /// TRANSACTION.
        /// </summary>
        public void BeginTran(string name) { if (TranCount == 0) Raw("BEGIN IMMEDIATE"); TranCount++; }   // writers queue at BEGIN, as a stale read snapshot could not write later

        public void Commit()
        {
            if (TranCount == 0) throw new SqlError(3902, "The COMMIT TRANSACTION request has no corresponding BEGIN TRANSACTION.");
            if (--TranCount == 0) { Raw("COMMIT"); LastEndWasCommit = true; _savepoints.Clear(); }
        }

        public void Rollback()
        {
            if (TranCount == 0) throw new SqlError(3903, "The ROLLBACK TRANSACTION request has no corresponding BEGIN TRANSACTION.");
            try { Raw("ROLLBACK"); } catch (SqliteException) { }
            TranCount = 0; LastEndWasCommit = false; _savepoints.Clear();
        }

        /// <summary>
        /// Nothing checks TranCount here. Outside a transaction, SQLite's SAVEPOINT opens a
        /// transaction of its own while TranCount stays 0. SQL Server refuses SAVE TRANSACTION when
        /// there is no active transaction (error 628).
        /// </summary>
        public void Save(string name) { Raw("SAVEPOINT \"" + name + "\""); _savepoints.Add(name); }
        public bool HasSavepoint(string name) => _savepoints.Contains(name, StringComparer.OrdinalIgnoreCase);
        public void RollbackTo(string name) => Raw("ROLLBACK TO \"" + name + "\"");

        // ---- entry points ----
        public void RunBatch(string sql, List<Param> prms, Sink sink)
        {
            try
            {
                var stmts = Parser.ParseBatch(sql);
                Run(stmts, new Scope(), sink, sql);
            }
            catch (ReturnSignal) { }
            catch (SqlError e) { sink.Error(e); }
            catch (Exception e) { sink.Error(Translate(e)); }
        }

        public int? RunRpc(string name, List<Param> prms, Sink sink)
        {
            try
            {
                var args = prms.Select(p => new Arg { Name = string.IsNullOrEmpty(p.Name) ? null : p.Name, Value = p.Value, Output = p.Output }).ToList();
                int status = CallProc(StripSchema(name), args, new Scope(), sink);
                for (int i = 0; i < prms.Count; i++) if (prms[i].Output) prms[i].Value = args[i].Value;
                return status;
            }
            catch (SqlError e) { sink.Error(e); }
            catch (Exception e) { sink.Error(Translate(e)); }
            return null;
        }

        static string StripSchema(string name)
        {
            var t = Lexer.Lex(name); int i = 0;
            return t.Count == 0 ? name : Parser.Name(t, ref i);
        }

        SqlError Translate(Exception e)
        {
            if (e is SqlError se) return se;
            string m = e.Message;
            if (e is SqliteException)
            {
                int nl = m.IndexOf('\n'); if (nl >= 0) m = m.Substring(nl + 1).Trim();
                m = m.Replace("main.", "").Replace("temp.", "");
                if (m.StartsWith("no such table: ")) return new SqlError(208, "Invalid object name '" + m.Substring(15) + "'.");
                if (m.StartsWith("no such column: ")) return new SqlError(207, "Invalid column name '" + m.Substring(16) + "'.");
                if (m.StartsWith("UNIQUE constraint failed")) return new SqlError(2627, "Violation of PRIMARY KEY or UNIQUE KEY constraint. Cannot insert duplicate key (" + m.Substring(25) + ").", 14);
                if (m.StartsWith("NOT NULL constraint failed")) return new SqlError(515, "Cannot insert the value NULL into column '" + m.Substring(28) + "'; column does not allow nulls. INSERT fails.");
                if (m.Contains("syntax error")) return new SqlError(102, "Incorrect syntax: " + m, 15);
                if (m.StartsWith("table") && m.Contains("already exists")) return new SqlError(2714, "There is already an object named '" + m.Substring(6, m.IndexOf(" already") - 6).Trim() + "' in the database.");
            }
            // Any other failure keeps its own message under number 50000. SQL Server raises each
            // engine error under its own number.
            return new SqlError(50000, m);
        }

        void Run(List<Stmt> stmts, Scope scope, Sink sink, string source)
        {
            foreach (var s in stmts) Exec(s, scope, sink);
        }

        void Exec(Stmt s, Scope scope, Sink sink)
        {
            switch (s)
            {
                case BlockStmt b: foreach (var x in b.Body) Exec(x, scope, sink); return;
                case IfStmt f:
                    if (Truth(f.Cond, scope)) Exec(f.Then, scope, sink); else if (f.Else != null) Exec(f.Else, scope, sink);
                    return;
                case WhileStmt w:
                    while (Truth(w.Cond, scope))
                    {
                        try { Exec(w.Body, scope, sink); }
                        catch (LoopSignal l) { if (l.Break) break; }
                    }
                    return;
                case TryStmt ts:
                    try { Exec(ts.Try, scope, sink); }
                    catch (SqlError e) { _lastError = e; if (ts.Catch != null) Exec(ts.Catch, scope, sink); }
                    catch (SqliteException e) { _lastError = Translate(e); if (ts.Catch != null) Exec(ts.Catch, scope, sink); }
                    return;
                case ModuleStmt m: DefineModule(m); return;
                case SimpleStmt ss: Simple(ss, scope, sink); return;
            }
        }

        void DefineModule(ModuleStmt m)
        {
            _functions = null;
            string text = m.Alter ? "CREATE" + m.Text.Substring(m.Text.IndexOf(' ')) : m.Text;
            using (var c = _db.CreateCommand())
            {
                if (!m.Alter)
                {
                    c.CommandText = "SELECT count(*) FROM __modules WHERE name = @n"; c.Parameters.AddWithValue("@n", m.Name);
                    if (Convert.ToInt64(c.ExecuteScalar()) > 0) throw new SqlError(2714, "There is already an object named '" + m.Name + "' in the database.");
                }
                if (m.Kind == "TRIGGER") Trigger(m, text);
                c.CommandText = "INSERT OR REPLACE INTO __modules(name, kind, body) VALUES (@n, @k, @b)";
                c.Parameters.Clear(); c.Parameters.AddWithValue("@n", m.Name); c.Parameters.AddWithValue("@k", m.Kind); c.Parameters.AddWithValue("@b", text);
                c.ExecuteNonQuery();
            }
        }

        bool Truth(List<Tok> cond, Scope scope)
        {
            var v = Scalar("SELECT CASE WHEN " + Rewrite(cond, scope, out var used) + " THEN 1 ELSE 0 END", used, scope);
            return v != null && Convert.ToInt64(v) == 1;
        }

        object Eval(List<Tok> expr, Scope scope)
        {
            if (expr.Count == 0) return null;
            return Scalar("SELECT " + Rewrite(expr, scope, out var used), used, scope);
        }

        object Scalar(string sql, HashSet<string> used, Scope scope)
        {
            using (var c = Command(sql, used, scope))
            using (var r = c.ExecuteReader())
                return r.Read() ? Read(r, 0) : null;
        }

        SqliteCommand Command(string sql, HashSet<string> used, Scope scope)
        {
            if (TdsSession.Trace) Console.Error.WriteLine("   sqlite: " + sql);
            Current = this;
            var c = _db.CreateCommand(); c.CommandText = sql;
            foreach (var name in used) c.Parameters.AddWithValue(ParamName(name), Values.ToDb(VarValue(name, scope)));
            return c;
        }

        static string ParamName(string name) => name.StartsWith("@@") ? "@__" + name.Substring(2) : name;

        object VarValue(string name, Scope scope)
        {
            if (name.StartsWith("@@"))
                switch (name.ToUpperInvariant())
                {
                    case "@@ROWCOUNT": return _rowCount;
                    case "@@TRANCOUNT": return (long)TranCount;
                    // This is always 0 in this stub, even right after a failed statement. SQL
                    // Server's @@ERROR gives the number of the error raised by the last statement,
                    // or 0 when it succeeded.
                    case "@@ERROR": return 0L;
                    // These are fixed values shared by every session. SQL Server gives each
                    // session its own @@SPID and returns its real server name and version text.
                    case "@@SPID": return 51L;
                    case "@@SERVERNAME": return "SQLSTANDIN";
                    case "@@VERSION": return "Microsoft SQL Server stand-in (SQLite)";
                    // This is always -1, as if every FETCH had failed. In SQL Server,
                    // @@FETCH_STATUS reflects the last FETCH and is 0 when a row was fetched.
                    case "@@FETCH_STATUS": return -1L;
                    // Any other @@ function, @@IDENTITY among them, gives null here. SQL Server
                    // returns its value.
                    default: return null;
                }
            if (scope.Vars.TryGetValue(name, out var v)) return v.Value;
            throw new SqlError(137, "Must declare the scalar variable \"" + name + "\".", 15);
        }

        static object Read(SqliteDataReader r, int i)
        {
            try { var v = r.GetValue(i); return v is DBNull ? null : v; }
            catch (Exception) { try { return r.GetString(i); } catch (Exception) { return null; } }
        }

        // ---- simple statements ----
        void Simple(SimpleStmt s, Scope scope, Sink sink)
        {
            var t = s.T;
            switch (s.First)
            {
                case "SELECT":
                    if (IsAssignSelect(t)) AssignSelect(t, scope);
                    else Query(t, scope, sink);
                    return;
                case "WITH": Query(t, scope, sink); return;
                case "INSERT" when t.Count > 2 && t[1].Is("BULK"):
                    {
                        // INSERT BULK t (cols...): the rows follow in a bulk load message (SqlBulkCopy)
                        int k = 2; _bulkTable = Parser.Name(t, ref k);
                        _bulkColumns = k < t.Count && t[k].IsOp("(") ? SplitArgs(t, k + 1, SkipParen(t, k)).Select(c => c[0].Text).ToList() : null;
                        return;
                    }
                case "INSERT": case "UPDATE": case "DELETE": case "MERGE":
                    if (s.First == "INSERT" && t.Count > 1 && !t[1].Is("INTO")) t = new List<Tok> { t[0], W("INTO") }.Concat(t.Skip(1)).ToList(); // INSERT x (...)
                    if (s.First == "DELETE" && t.Count > 1 && !t[1].Is("FROM") && !t[1].Is("TOP")) t = new List<Tok> { t[0], W("FROM") }.Concat(t.Skip(1)).ToList(); // DELETE x WHERE ...
                    try { NonQuery(s.First == "DELETE" ? DeleteTop(t) : s.First == "UPDATE" ? UpdateFrom(t) : t, scope, sink, true); }
                    catch (SqliteException e) when (s.First == "INSERT" && e.Message.Contains("values were supplied")) { NonQuery(InsertColumns(t, scope), scope, sink, true); }
                    return;
                case "DECLARE": Declare(t, scope); return;
                case "SET": Set(t, scope, sink); return;
                case "RETURN": throw new ReturnSignal { Value = t.Count > 1 ? Eval(t.GetRange(1, t.Count - 1), scope) : null };
                case "BREAK": throw new LoopSignal { Break = true };
                case "CONTINUE": throw new LoopSignal();
                case "EXEC": case "EXECUTE": ExecStatement(t, scope, sink); return;
                case "BEGIN": BeginTran(null); sink.Changed(); return;
                case "COMMIT": Commit(); sink.Changed(); return;
                case "ROLLBACK":
                    {
                        int k = 1; while (k < t.Count && (t[k].Is("TRAN") || t[k].Is("TRANSACTION") || t[k].Is("WORK"))) k++;
                        // A name that is not a savepoint rolls back the whole transaction here,
                        // whatever the name is. SQL Server raises error 6401 when the name matches
                        // neither a savepoint nor the outermost transaction's name.
                        if (k < t.Count && HasSavepoint(t[k].Text)) RollbackTo(t[k].Text); else Rollback();
                        sink.Changed(); return;
                    }
                case "SAVE": Save(t[t.Count - 1].Text); return;
                case "PRINT": sink.Info(Values.ToText(Eval(t.GetRange(1, t.Count - 1), scope))); return;
                case "RAISERROR": RaisError(t, scope, sink); return;
                case "THROW":
                    {
                        // A bare THROW re-raises the last caught error wherever it stands, even
                        // outside a CATCH block and long after that error was handled. SQL Server
                        // allows a bare THROW only inside a CATCH block.
                        if (t.Count == 1 && _lastError != null) throw _lastError;
                        var args = SplitArgs(t, 1, t.Count);
                        throw new SqlError(Convert.ToInt32(Eval(args[0], scope)), Values.ToText(Eval(args[1], scope))) { State = Convert.ToByte(Eval(args[2], scope)) };
                    }
                case "USE": Use(t[1].Text, false); return;
                // Permission statements are accepted and do nothing in this stub. SQL Server
                // records the permissions they grant, deny or revoke.
                case "GRANT": case "DENY": case "REVOKE": return;
                // TRUNCATE TABLE runs as a DELETE. For a table declared with AUTOINCREMENT, this
                // leaves its counter in sqlite_sequence, so numbering goes on after the removed
                // rows. SQL Server's TRUNCATE TABLE resets the IDENTITY seed.
                case "TRUNCATE": NonQuery(new List<Tok> { W("DELETE"), W("FROM") }.Concat(t.Skip(2)).ToList(), scope, sink, false); return;
                case "CREATE":
                    if (t.Count > 2 && t[1].Is("DATABASE")) { _server.Create(t[2].Text); return; }
                    if (t.Count > 1 && t[1].Is("STATISTICS")) return;   // no query optimiser statistics in SQLite's sense
                    NonQuery(Ddl(t), scope, sink, false); return;
                case "DROP":
                    if (t.Count > 2 && (t[1].Is("PROCEDURE") || t[1].Is("PROC") || t[1].Is("FUNCTION") || t[1].Is("TRIGGER")))
                    {
                        int k = 2; string name = Parser.Name(t, ref k);
                        _functions = null;
                        if (t[1].Is("TRIGGER")) DropTrigger(name);
                        // Dropping a procedure, function or trigger that does not exist deletes
                        // nothing and raises no error. A plain DROP of a missing object in SQL
                        // Server raises error 3701.
                        using (var c = _db.CreateCommand()) { c.CommandText = "DELETE FROM __modules WHERE name = @n"; c.Parameters.AddWithValue("@n", name); c.ExecuteNonQuery(); }
                        return;
                    }
                    NonQuery(t, scope, sink, false); return;
                case "UPDATETEXT": case "WRITETEXT":
                    {
                        // UPDATETEXT t.col ptr offset del data / WRITETEXT t.col ptr data
                        int k = 1; var parts = new List<string> { t[k++].Text };
                        while (k + 1 < t.Count && t[k].IsOp(".")) { parts.Add(t[k + 1].Text); k += 2; }
                        string col = parts[parts.Count - 1], table = parts[parts.Count - 2];
                        var a = t.Skip(k).Where(x => !x.Is("WITH") && !x.Is("LOG")).ToList();
                        bool write = s.First == "WRITETEXT";
                        var sql = Lexer.Lex("UPDATE \"" + table + "\" SET \"" + col + "\" = tsql_updatetext(\"" + col + "\", , , ) WHERE rowid = tsql_ptrrow()");
                        int p = sql.FindIndex(x => x.Is("tsql_updatetext")) + 4;
                        sql.InsertRange(sql.Count - 1, new[] { a[0] });
                        sql.InsertRange(p + 2, new[] { write ? a[1] : a[3] });
                        sql.InsertRange(p + 1, new[] { write ? W("NULL") : a[2] });
                        sql.InsertRange(p, new[] { write ? W("0") : a[1] });
                        NonQuery(sql, scope, sink, false);
                        return;
                    }
                case "ALTER": { var a = AlterTable(t); if (a != null) NonQuery(a, scope, sink, false); return; }
                default: NonQuery(t, scope, sink, false); return;
            }
        }

        static Tok W(string w) => new Tok { Kind = K.Word, Text = w };

        void Query(List<Tok> t, Scope scope, Sink sink)
        {
            string sql = Rewrite(t, scope, out var used);
            using (var c = Command(sql, used, scope))
            using (var r = c.ExecuteReader())
            {
                var rows = new List<object[]>();
                int n = r.FieldCount;
                while (!_fmtOnly && r.Read()) { var row = new object[n]; for (int i = 0; i < n; i++) row[i] = Read(r, i); rows.Add(row); }
                var cols = new List<Column>();
                var converted = ConvertedTypes(t);
                for (int i = 0; i < n; i++)
                {
                    string decl = ""; try { decl = r.GetDataTypeName(i) ?? ""; } catch (Exception) { }
                    if (converted != null && converted.Count == n && converted[i] != null) decl = converted[i];
                    string name = r.GetName(i);
                    // an expression's own text is no name; a quoted alias ("System Record ID") is
                    if ((name.IndexOfAny(new[] { '(', ' ', '\'', '*', '+', '-', '|', '@' }) >= 0 || (name.Length > 0 && char.IsDigit(name[0]))) && !t.Any(x => x.Kind == K.Ident && x.Text == name)) name = "";
                    cols.Add(new Column { Name = name, Type = Types.ForColumn(decl, rows, i) });
                }
                _rowCount = rows.Count;
                sink.Result(cols, rows);
            }
        }

        /// <summary>INSERT INTO t VALUES/SELECT .. without a column list: SQL Server fills the columns other than the IDENTITY one.</summary>
        List<Tok> InsertColumns(List<Tok> t, Scope scope)
        {
            int i = 2; string table = t[i].Kind == K.Var && scope.Vars.TryGetValue(t[i].Text, out var tv) && tv.Table != null ? tv.Table : null;
            if (table != null) i++; else table = Parser.Name(t, ref i);
            var cols = new List<Tok>();
            using (var c = _db.CreateCommand())
            {
                c.CommandText = "SELECT p.name, p.pk > 0 AND upper(p.type) = 'INTEGER' AND EXISTS (SELECT 1 FROM (SELECT sql FROM sqlite_master WHERE name = @t UNION ALL SELECT sql FROM sqlite_temp_master WHERE name = @t) WHERE sql LIKE '%AUTOINCREMENT%') FROM pragma_table_info(@t) p";
                c.Parameters.AddWithValue("@t", table);
                using (var r = c.ExecuteReader())
                    while (r.Read()) if (r.GetInt64(1) == 0) { cols.Add(cols.Count == 0 ? Op("(") : Op(",")); cols.Add(new Tok { Kind = K.Ident, Text = r.GetString(0) }); }
            }
            if (cols.Count == 0) return t;
            cols.Add(Op(")"));
            var res = t.Take(i).ToList(); res.AddRange(cols); res.AddRange(t.Skip(i));
            return res;
        }

        static readonly HashSet<string> ConvertTypes = new HashSet<string>(StringComparer.OrdinalIgnoreCase) { "int", "bigint", "smallint", "tinyint", "bit", "datetime", "smalldatetime" };

        /// <summary>Per column of the outer select list: the type of a CONVERT(type, ..) / CAST(.. AS type) column, else null;
        /// null when the list can't be counted (*).</summary>
        static List<string> ConvertedTypes(List<Tok> t)
        {
            int i = 0, depth = 0;
            for (; i < t.Count; i++) { if (t[i].IsOp("(")) depth++; else if (t[i].IsOp(")")) depth--; else if (depth == 0 && t[i].Is("SELECT")) break; }
            if (++i >= t.Count) return null;
            if (t[i].Is("DISTINCT") || t[i].Is("ALL")) i++;
            if (i < t.Count && t[i].Is("TOP")) { i++; i = t[i].IsOp("(") ? SkipParen(t, i) + 1 : i + 1; if (i < t.Count && t[i].Is("PERCENT")) i++; if (i + 1 < t.Count && t[i].Is("WITH") && t[i + 1].Is("TIES")) i += 2; }
            int end = i; depth = 0;
            for (; end < t.Count; end++)
            {
                if (t[end].IsOp("(")) depth++; else if (t[end].IsOp(")")) depth--;
                else if (depth == 0 && (t[end].Is("FROM") || t[end].Is("INTO") || t[end].Is("WHERE") || t[end].Is("UNION") || t[end].Is("ORDER") || t[end].Is("GROUP") || t[end].Is("EXCEPT") || t[end].Is("INTERSECT"))) break;
            }
            var r = new List<string>();
            foreach (var item in SplitArgs(t, i, end))
            {
                if (item.Count == 0 || item[item.Count - 1].IsOp("*")) return null;
                int a = 0, e = item.Count;
                if (e - a > 2 && item[e - 2].Is("AS")) e -= 2;                                                                              // expr AS alias
                else if (e - a > 1 && item[e - 2].IsOp(")") && (item[e - 1].Kind == K.Word || item[e - 1].Kind == K.Ident || item[e - 1].Kind == K.Str)) e--; // expr alias
                string type = null;
                if (e - a > 3 && item[a + 1].IsOp("(") && SkipParen(item, a + 1) == e - 1)
                {
                    if (item[a].Is("CONVERT")) type = item[a + 2].Text;
                    else if (item[a].Is("CAST") && item[e - 3].Is("AS")) type = item[e - 2].Text;
                }
                r.Add(type != null && ConvertTypes.Contains(type) ? type : null);
            }
            return r;
        }

        void NonQuery(List<Tok> t, Scope scope, Sink sink, bool count)
        {
            string sql = Rewrite(t, scope, out var used);
            using (var c = Command(sql, used, scope))
            {
                int n = c.ExecuteNonQuery();
                _rowCount = Math.Max(n, 0);
                if (count) sink.Count(_rowCount);
            }
        }

        /// <summary>DELETE TOP (n) FROM t WHERE c -> DELETE FROM t WHERE rowid IN (SELECT rowid FROM t WHERE c LIMIT n).</summary>
        static List<Tok> DeleteTop(List<Tok> t)
        {
            if (t.Count < 3 || !t[1].Is("TOP")) return t;
            int i = 2; var n = new List<Tok>();
            if (t[i].IsOp("(")) { i++; while (!t[i].IsOp(")")) n.Add(t[i++]); i++; } else n.Add(t[i++]);
            if (t[i].Is("FROM")) i++;
            int ns = i; Parser.Name(t, ref i); var table = t.GetRange(ns, i - ns);
            var rest = t.Skip(i).ToList();
            var r = new List<Tok> { W("DELETE"), W("FROM") }; r.AddRange(table);
            r.Add(W("WHERE")); r.Add(W("rowid")); r.Add(W("IN")); r.Add(Op("(")); r.Add(W("SELECT")); r.Add(W("rowid")); r.Add(W("FROM")); r.AddRange(table);
            r.AddRange(rest); r.Add(W("LIMIT")); r.AddRange(n); r.Add(Op(")"));
            return r;
        }

        static Tok Op(string o) => new Tok { Kind = K.Op, Text = o };

        static bool IsAssignSelect(List<Tok> t)
        {
            int i = 1;
            if (i < t.Count && t[i].Is("TOP")) { i++; if (t[i].IsOp("(")) { while (!t[i].IsOp(")")) i++; } i++; }
            return i + 1 < t.Count && t[i].Kind == K.Var && !t[i].Text.StartsWith("@@") && (t[i + 1].IsOp("=") || t[i + 1].IsOp("+="));
        }

        /// <summary>SELECT @a = x, @b = y FROM ...: the variables take the values of the last row.</summary>
        void AssignSelect(List<Tok> t, Scope scope)
        {
            var targets = new List<string>(); var q = new List<Tok>();
            int i = 1, depth = 0; bool expectTarget = true;
            q.Add(t[0]);
            if (t[i].Is("TOP")) { q.Add(t[i++]); if (t[i].IsOp("(")) { while (!t[i].IsOp(")")) q.Add(t[i++]); } q.Add(t[i++]); }
            for (; i < t.Count; i++)
            {
                var x = t[i];
                if (depth == 0 && x.Is("FROM")) { q.AddRange(t.Skip(i)); break; }
                if (x.IsOp("(")) depth++; else if (x.IsOp(")")) depth--;
                if (expectTarget && x.Kind == K.Var && i + 1 < t.Count && t[i + 1].IsOp("=")) { targets.Add(x.Text); i++; expectTarget = false; continue; }
                if (depth == 0 && x.IsOp(",")) expectTarget = true;
                q.Add(x);
            }
            string sql = Rewrite(q, scope, out var used);
            using (var c = Command(sql, used, scope))
            using (var r = c.ExecuteReader())
            {
                long n = 0;
                while (r.Read()) { n++; for (int k = 0; k < targets.Count && k < r.FieldCount; k++) Assign(scope, targets[k], Read(r, k)); }
                _rowCount = n;
            }
        }

        void Assign(Scope scope, string name, object value)
        {
            if (!scope.Vars.TryGetValue(name, out var v)) throw new SqlError(137, "Must declare the scalar variable \"" + name + "\".", 15);
            v.Value = Values.ForType(v.Type, value);
        }

        void Declare(List<Tok> t, Scope scope)
        {
            foreach (var d in SplitArgs(t, 1, t.Count))
            {
                string name = d[0].Text; int i = 1;
                if (i < d.Count && d[i].Is("AS")) i++;
                if (i < d.Count && d[i].Is("TABLE"))
                {
                    string table = "tv_" + name.TrimStart('@') + "_" + System.Threading.Interlocked.Increment(ref _tableVarSeq);
                    var def = new List<Tok> { W("CREATE"), W("TEMP"), W("TABLE"), new Tok { Kind = K.Ident, Text = table } };
                    def.AddRange(d.Skip(i + 1));
                    // The table variable becomes a SQLite TEMP table, which lasts for the whole
                    // connection and takes part in ROLLBACK. A SQL Server table variable ends with
                    // its batch and keeps its rows through a rollback.
                    NonQuery(Ddl(def), scope, null, false);
                    scope.Vars[name] = new Var { Type = "table", Table = table };
                    continue;
                }
                int ts = i; while (i < d.Count && !d[i].IsOp("=")) i++;
                string type = string.Concat(d.Skip(ts).Take(i - ts).Select(x => x.Text)).ToLowerInvariant();
                var v = new Var { Type = type };
                scope.Vars[name] = v;
                if (i < d.Count) v.Value = Values.ForType(type, Eval(d.GetRange(i + 1, d.Count - i - 1), scope));
            }
        }

        void Set(List<Tok> t, Scope scope, Sink sink)
        {
            if (t.Count > 1 && t[1].Kind == K.Var)
            {
                string name = t[1].Text; var op = t[2].Text; var expr = t.GetRange(3, t.Count - 3);
                object v = Eval(expr, scope);
                if (op != "=")
                {
                    object old = VarValue(name, scope);
                    if (op == "+=") v = old is string || v is string ? Values.ToText(old) + Values.ToText(v) : (object)(Convert.ToDouble(old) + Convert.ToDouble(v));
                    else if (op == "-=") v = Convert.ToDouble(old) - Convert.ToDouble(v);
                }
                Assign(scope, name, v);
                return;
            }
            if (t.Count > 2 && t[1].Is("NOCOUNT")) sink.NoCount = t[2].Is("ON");
            if (t.Count > 2 && t[1].Is("FMTONLY")) _fmtOnly = t[2].Is("ON");
            // other SET options (ANSI_NULLS, XACT_ABORT, TRANSACTION ISOLATION LEVEL, ...) have no effect here
        }

        void RaisError(List<Tok> t, Scope scope, Sink sink)
        {
            int close = t.Count - 1; while (close > 0 && !t[close].IsOp(")")) close--;
            var args = SplitArgs(t, 2, close);
            object m = Eval(args[0], scope);
            int sev = args.Count > 1 ? Convert.ToInt32(Eval(args[1], scope)) : 16;
            string text = m is string s ? s : "Error " + m;
            var fmt = args.Skip(3).Select(a => Eval(a, scope)).ToArray(); int k = 0;
            // Flags, width and precision in a format specification are matched but not applied.
            // Each argument goes in as Values.ToText renders it, so %5d does not pad and %x does
            // not turn a number to hexadecimal as it does in SQL Server. Specifications beyond the
            // supplied arguments stay as written.
            text = System.Text.RegularExpressions.Regex.Replace(text, "%[-+ 0#]*\\d*(?:\\.\\d+)?[hl]?[dsiuxXo]", x => k < fmt.Length ? Values.ToText(fmt[k++]) : x.Value);
            if (sev <= 10) { sink.Info(text); return; }
            // A numeric first argument is not looked up as a message: the text is just "Error"
            // followed by the number. SQL Server takes the text stored for that message number in
            // sys.messages.
            throw new SqlError(m is string ? 50000 : Convert.ToInt32(m), text, (byte)Math.Min(sev, 25));
        }

        /// <summary>Splits t[from..to) at commas of depth 0.</summary>
        static List<List<Tok>> SplitArgs(List<Tok> t, int from, int to)
        {
            var r = new List<List<Tok>>(); var cur = new List<Tok>(); int depth = 0;
            for (int i = from; i < to; i++)
            {
                var x = t[i];
                if (x.IsOp("(")) depth++; else if (x.IsOp(")")) depth--;
                if (depth == 0 && x.IsOp(",")) { r.Add(cur); cur = new List<Tok>(); continue; }
                cur.Add(x);
            }
            if (cur.Count > 0) r.Add(cur);
            return r;
        }

        // ---- procedures ----
        public class Arg { public string Name; public object Value; public bool Output; public string Target; }

        void ExecStatement(List<Tok> t, Scope scope, Sink sink)
        {
            int i = 1; string rcVar = null;
            if (t[i].IsOp("("))
            {
                object sql = Eval(t.GetRange(i, t.Count - i), scope);
                Run(Parser.ParseBatch(Values.ToText(sql)), new Scope(), sink, null);
                return;
            }
            if (t[i].Kind == K.Var && t[i + 1].IsOp("=")) { rcVar = t[i].Text; i += 2; }
            string name = Parser.Name(t, ref i);
            var args = new List<Arg>();
            bool noop = IsNoop(name);
            foreach (var a in SplitArgs(t, i, t.Count))
            {
                var arg = new Arg(); int k = 0;
                if (a.Count > 2 && a[0].Kind == K.Var && a[1].IsOp("=")) { arg.Name = a[0].Text; k = 2; }
                int end = a.Count;
                if (end > k + 1 && (a[end - 1].Is("OUTPUT") || a[end - 1].Is("OUT"))) { arg.Output = true; end--; }
                var v = a.GetRange(k, end - k);
                if (v.Count == 1 && v[0].Kind == K.Var) { arg.Value = VarValue(v[0].Text, scope); if (arg.Output) arg.Target = v[0].Text; }
                else if (v.Count == 1 && v[0].Is("DEFAULT")) continue;
                else if (v.Count == 1 && v[0].Is("NULL")) arg.Value = null;
                else if (v.Count == 1 && v[0].Kind == K.Word) arg.Value = v[0].Text; // bare word = string constant
                else if (v[0].IsOp("{")) arg.Value = v.Last(x => x.Kind == K.Str).Text;   // ODBC {Encrypt N'password'}: the password
                else if (!noop) arg.Value = Eval(v, scope);
                args.Add(arg);
            }
            int rc = CallProc(name, args, scope, sink);
            foreach (var a in args) if (a.Target != null) Assign(scope, a.Target, a.Value);
            if (rcVar != null) Assign(scope, rcVar, rc);
        }

        // Security and locking procedures with no meaning in the stand-in (permissions are not kept; no caller drops a login or role).
        static readonly HashSet<string> Noops = new HashSet<string>(StringComparer.OrdinalIgnoreCase) {
            "sp_unsetapprole", "sp_getapplock", "sp_releaseapplock", "sp_dropapprole", "sp_approlepassword", "sp_droplogin", "sp_adduser", "sp_dropuser",
            "sp_addrolemember", "sp_droprolemember", "sp_addrole", "sp_droprole", "sp_change_users_login", "sp_defaultdb", "sp_grantlogin" };

        // The logins (name, password) and the catalog's users and application roles kept: each procedure's parameters in order, and its statement.
        static readonly Dictionary<string, (string[] Params, string Sql)> Principals = new Dictionary<string, (string[], string)>(StringComparer.OrdinalIgnoreCase) {
            // Passwords are kept as the given text, and sp_password binds @old without comparing
            // it. SQL Server stores only a hash of a login's password and checks the old one when
            // the caller lacks permission to alter other logins.
            ["sp_addlogin"] = (new[] { "@loginame", "@passwd" }, "INSERT INTO __logins (name, password) VALUES (@loginame, @passwd)"),
            ["sp_password"] = (new[] { "@old", "@new", "@loginame" }, "UPDATE __logins SET password = @new WHERE name = @loginame"),
            ["sp_grantdbaccess"] = (new[] { "@loginame", "@name_in_db" }, "INSERT INTO __users (name, kind) VALUES (coalesce(@name_in_db, @loginame), 'U')"),
            ["sp_revokedbaccess"] = (new[] { "@name_in_db" }, "DELETE FROM __users WHERE name = @name_in_db AND kind = 'U'"),
            ["sp_addapprole"] = (new[] { "@rolename", "@password" }, "INSERT INTO __users (name, kind, password) VALUES (@rolename, 'A', @password)"),
            // a role kept without a password (the RE7 install's REApp, whose password is not in this repository) takes any
            ["sp_setapprole"] = (new[] { "@rolename", "@password" }, "SELECT count(*) FROM __users WHERE name = @rolename AND kind = 'A' AND (password = @password OR password IS NULL)") };

        static bool IsNoop(string name) => Noops.Contains(name);

        readonly Dictionary<int, (object Sql, object Decl)> _prepared = new Dictionary<int, (object Sql, object Decl)>();
        int _lastHandle;

        int CallProc(string name, List<Arg> args, Scope caller, Sink sink)
        {
            if (Principals.TryGetValue(name, out var principal))
                using (var master = principal.Sql.Contains("__logins") ? Open("master") : null)
                using (var c = (master ?? _db).CreateCommand())
                {
                    c.CommandText = principal.Sql;
                    for (int k = 0; k < principal.Params.Length; k++)
                        c.Parameters.AddWithValue(principal.Params[k], Values.ToDb((args.FirstOrDefault(a => string.Equals(a.Name, principal.Params[k], StringComparison.OrdinalIgnoreCase)) ?? (k < args.Count && args[k].Name == null ? args[k] : null))?.Value));
                    if (!name.Equals("sp_setapprole", StringComparison.OrdinalIgnoreCase)) { c.ExecuteNonQuery(); return 0; }
                    if (Convert.ToInt64(c.ExecuteScalar()) == 0)
                        throw new SqlError(15161, "Cannot set application role '" + c.Parameters[0].Value + "' because it does not exist or the password is incorrect.") { Proc = name };
                    // @fCreateCookie = 1: the @cookie output that sp_unsetapprole takes back
                    if (args.Any(a => string.Equals(a.Name, "@fCreateCookie", StringComparison.OrdinalIgnoreCase) && Convert.ToString(Values.ToDb(a.Value)) == "1"))
                        foreach (var a in args) if (a.Output && string.Equals(a.Name, "@cookie", StringComparison.OrdinalIgnoreCase)) a.Value = Guid.NewGuid().ToByteArray();
                    return 0;
                }
            if (IsNoop(name)) return 0;   // locks and permissions: nothing to hold in the stand-in
            if (name.Equals("sp_tablecollations_100", StringComparison.OrdinalIgnoreCase))
            {
                // the columns of a table, for SqlBulkCopy: colid, name, tds_collation, collation_name
                var nt = Lexer.Lex(Values.ToText(args[0].Value)).Where(x => x.Kind == K.Word || x.Kind == K.Ident).ToList();
                var rows = new List<object[]>();
                using (var c = _db.CreateCommand())
                {
                    // The tds_collation and collation_name columns are always null in this stub.
                    // SQL Server fills them with the collation of each character column.
                    c.CommandText = "SELECT cid + 1, name FROM pragma_table_info(@t)"; c.Parameters.AddWithValue("@t", nt.Count > 0 ? nt[nt.Count - 1].Text : "");
                    using (var r = c.ExecuteReader()) while (r.Read()) rows.Add(new object[] { r.GetInt64(0), r.GetString(1), null, null });
                }
                sink.Result(new List<Column> { new Column { Name = "colid", Type = TdsType.Int(2) }, new Column { Name = "name", Type = TdsType.NVarChar(false) },
                    new Column { Name = "tds_collation", Type = TdsType.VarBinary(false) }, new Column { Name = "collation_name", Type = TdsType.NVarChar(false) } }, rows);
                return 0;
            }
            // prepared statements (SqlCommand.Prepare): the handle names the statement and its parameter declaration
            if (name.Equals("sp_prepexec", StringComparison.OrdinalIgnoreCase) && args.Count > 2)
            {
                _prepared[++_lastHandle] = (args[2].Value, args[1].Value);
                args[0].Value = (long)_lastHandle;
                return CallProc("sp_executesql", new[] { new Arg { Value = args[2].Value }, new Arg { Value = args[1].Value } }.Concat(args.Skip(3)).ToList(), caller, sink);
            }
            if (name.Equals("sp_execute", StringComparison.OrdinalIgnoreCase) && args.Count > 0)
            {
                if (!_prepared.TryGetValue(Convert.ToInt32(args[0].Value), out var prep)) throw new SqlError(8179, "Could not find prepared statement with handle " + args[0].Value + ".");
                return CallProc("sp_executesql", new[] { new Arg { Value = prep.Sql }, new Arg { Value = prep.Decl } }.Concat(args.Skip(1)).ToList(), caller, sink);
            }
            if (name.Equals("sp_unprepare", StringComparison.OrdinalIgnoreCase)) { if (args.Count > 0) _prepared.Remove(Convert.ToInt32(args[0].Value)); return 0; }
            if (name.Equals("sp_executesql", StringComparison.OrdinalIgnoreCase))
            {
                if (args.Count == 0) throw new SqlError(201, "Procedure or function 'sp_executesql' expects parameter '@statement', which was not supplied.");
                var scope = new Scope();
                var outs = new List<(Arg, string)>();
                if (args.Count > 1 && args[1].Value is string decl && decl.Trim().Length > 0)
                {
                    var d = Lexer.Lex(decl); var pars = SplitArgs(d, 0, d.Count);
                    for (int k = 0; k < pars.Count; k++)
                    {
                        var p = pars[k]; string pname = p[0].Text;
                        bool output = p.Count > 1 && (p[p.Count - 1].Is("OUTPUT") || p[p.Count - 1].Is("OUT"));
                        string type = string.Concat(p.Skip(1).Take(p.Count - 1 - (output ? 1 : 0)).Select(x => x.Text)).ToLowerInvariant();
                        var arg = args.Skip(2).FirstOrDefault(a => string.Equals(a.Name, pname, StringComparison.OrdinalIgnoreCase)) ?? (k + 2 < args.Count && args[k + 2].Name == null ? args[k + 2] : null);
                        scope.Vars[pname] = new Var { Type = type, Value = Values.ForType(type, arg?.Value) };
                        if (output && arg != null) outs.Add((arg, pname));
                    }
                }
                bool noCount0 = sink.NoCount;   // SET options of the dynamic batch end with it
                try { Run(Parser.ParseBatch(Values.ToText(args[0].Value)), scope, sink, null); }
                catch (ReturnSignal) { }
                finally { sink.NoCount = noCount0; }
                foreach (var (a, p) in outs) a.Value = scope.Vars[p].Value;
                return 0;
            }
            string body;
            using (var c = _db.CreateCommand())
            {
                c.CommandText = "SELECT body FROM __modules WHERE name = @n AND kind = 'PROCEDURE'"; c.Parameters.AddWithValue("@n", name);
                body = c.ExecuteScalar() as string;
            }
            if (body == null) throw new SqlError(2812, "Could not find stored procedure '" + name + "'.");
            var t = Lexer.Lex(body);
            int i = 2; Parser.Name(t, ref i);
            if (i < t.Count && t[i].IsOp(";")) i += 2;
            // parameters up to AS
            int asAt = i, depth = 0;
            while (asAt < t.Count && !(depth == 0 && t[asAt].Is("AS"))) { if (t[asAt].IsOp("(")) depth++; else if (t[asAt].IsOp(")")) depth--; asAt++; }
            var defs = new List<Tok>(t.GetRange(i, asAt - i));
            if (defs.Count > 0 && defs[0].IsOp("(") && defs[defs.Count - 1].IsOp(")")) defs = defs.GetRange(1, defs.Count - 2);
            int w = defs.FindIndex(x => x.Is("WITH")); if (w >= 0) defs = defs.GetRange(0, w);
            var ps = new Scope { Proc = name };
            var outputs = new List<(Arg, string)>();
            var plist = SplitArgs(defs, 0, defs.Count);
            for (int k = 0; k < plist.Count; k++)
            {
                var p = plist[k]; string pname = p[0].Text; int e = p.Count;
                bool output = false;
                while (e > 1 && (p[e - 1].Is("OUTPUT") || p[e - 1].Is("OUT") || p[e - 1].Is("READONLY"))) { output |= !p[e - 1].Is("READONLY"); e--; }
                int eq = p.FindIndex(x => x.IsOp("=")); if (eq < 0 || eq > e) eq = e;
                int ts = 1; if (ts < eq && p[ts].Is("AS")) ts++;
                string type = string.Concat(p.Skip(ts).Take(eq - ts).Select(x => x.Text)).ToLowerInvariant();
                var arg = args.FirstOrDefault(a => string.Equals(a.Name, pname, StringComparison.OrdinalIgnoreCase)) ?? (k < args.Count && args[k].Name == null ? args[k] : null);
                object value;
                if (arg != null) value = arg.Value;
                else if (eq < e) value = Eval(p.GetRange(eq + 1, e - eq - 1), ps);
                else throw new SqlError(201, "Procedure or function '" + name + "' expects parameter '" + pname + "', which was not supplied.");
                ps.Vars[pname] = new Var { Type = type, Value = Values.ForType(type, value) };
                if (output && arg != null) outputs.Add((arg, pname));
            }
            foreach (var a in args)
                if (a.Name != null && !ps.Vars.ContainsKey(a.Name))
                    throw new SqlError(8145, a.Name + " is not a parameter for procedure " + name + ".");
            int status = 0;
            var stmts = Parser.ParseTokens(body, t.GetRange(asAt + 1, t.Count - asAt - 1));
            bool noCount = sink.NoCount;
            try { Run(stmts, ps, sink, body); }
            catch (ReturnSignal r) { status = r.Value == null ? 0 : Convert.ToInt32(r.Value); }
            catch (SqlError e) { e.Proc = name; throw; }
            finally { sink.NoCount = noCount; }
            foreach (var (a, p) in outputs) a.Value = ps.Vars[p].Value;
            return status;
        }
    }
}
