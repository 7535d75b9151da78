// Stand-in for SQL Server's user-defined functions: scalar functions (called from SQLite through
// tsql_udf) and table-valued functions (run into a temporary table before the statement).
using System;
using System.Collections.Generic;
using System.Linq;
using Mono.Data.Sqlite;

namespace SqlServerStandIn
{
    public partial class Engine
    {
        [ThreadStatic] internal static Engine Current;
        Dictionary<string, bool> _functions;   // name -> returns a table
        static int _tvfSeq;

        Dictionary<string, bool> FunctionNames()
        {
            if (_functions != null) return _functions;
            var f = new Dictionary<string, bool>(StringComparer.OrdinalIgnoreCase);
            using (var c = _db.CreateCommand())
            {
                c.CommandText = "SELECT name, body FROM __modules WHERE kind = 'FUNCTION'";
                using (var r = c.ExecuteReader())
                    while (r.Read()) f[r.GetString(0)] = Header(Lexer.Lex(r.GetString(1))).Table;
            }
            return _functions = f;
        }

        class FunctionHeader { public List<List<Tok>> Params; public bool Table; public string TableVar; public List<Tok> TableDefs, Body; public string ReturnType; }

        static FunctionHeader Header(List<Tok> t)
        {
            int i = 2; Parser.Name(t, ref i);
            var h = new FunctionHeader();
            int close = i < t.Count && t[i].IsOp("(") ? SkipParen(t, i) : i - 1;
            h.Params = close > i ? SplitArgs(t, i + 1, close) : new List<List<Tok>>();
            i = close + 1;
            if (i < t.Count && t[i].Is("RETURNS")) i++;
            if (t[i].Kind == K.Var) { h.Table = true; h.TableVar = t[i].Text; int o = i + 2; int e = SkipParen(t, o); h.TableDefs = t.GetRange(o, e - o + 1); i = e + 1; }
            else if (t[i].Is("TABLE")) { h.Table = true; i++; }
            else { int s = i; while (i < t.Count && !t[i].Is("AS") && !t[i].Is("WITH")) i++; h.ReturnType = string.Concat(t.Skip(s).Take(i - s).Select(x => x.Text)).ToLowerInvariant(); }
            while (i < t.Count && !t[i].Is("AS")) i++;
            h.Body = t.GetRange(i + 1, t.Count - i - 1);
            return h;
        }

        Scope FunctionScope(string name, FunctionHeader h, object[] args)
        {
            var scope = new Scope { Proc = name };
            for (int k = 0; k < h.Params.Count; k++)
            {
                var p = h.Params[k]; int eq = p.FindIndex(x => x.IsOp("=")); if (eq < 0) eq = p.Count;
                int ts = p.Count > 1 && p[1].Is("AS") ? 2 : 1;
                string type = string.Concat(p.Skip(ts).Take(eq - ts).Where(x => !x.Is("READONLY")).Select(x => x.Text)).ToLowerInvariant();
                // A parameter with no passed argument is given NULL here, and any default after
                // "=" in its declaration is dropped; SQL Server instead raises an error when a
                // function is called with too few arguments.
                object v = k < args.Length ? args[k] : null;
                scope.Vars[p[0].Text] = new Var { Type = type, Value = Values.ForType(type, v is DBNull ? null : v) };
            }
            return scope;
        }

        string FunctionBody(string name)
        {
            using (var c = _db.CreateCommand())
            {
                c.CommandText = "SELECT body FROM __modules WHERE name = @n AND kind = 'FUNCTION'"; c.Parameters.AddWithValue("@n", name);
                return c.ExecuteScalar() as string ?? throw new SqlError(4121, "Cannot find either column \"dbo\" or the user-defined function or aggregate \"dbo." + name + "\", or the name is ambiguous.");
            }
        }

        internal object CallScalar(string name, object[] args)
        {
            var h = Header(Lexer.Lex(FunctionBody(name)));
            var scope = FunctionScope(name, h, args);
            try { Run(Parser.ParseTokens("", h.Body), scope, new Sink(new TdsWriter(), false, null), null); }
            catch (ReturnSignal r) { return Values.ToDb(Values.ForType(h.ReturnType, r.Value)); }
            finally { Current = this; }
            return DBNull.Value;
        }

        /// <summary>Runs a table-valued function into a temporary table; returns the table's name.</summary>
        string CallTable(string name, object[] args)
        {
            var h = Header(Lexer.Lex(FunctionBody(name)));
            var scope = FunctionScope(name, h, args);
            if (h.TableVar == null)
            {
                var body = h.Body; int k = 0;
                if (body.Count > 0 && body[0].Is("RETURN")) k = 1;
                var q = body.Skip(k).ToList();
                if (q.Count > 1 && q[0].IsOp("(") && SkipParen(q, 0) == q.Count - 1) q = q.GetRange(1, q.Count - 2);
                string table = "tvf_" + System.Threading.Interlocked.Increment(ref _tvfSeq);
                string sql = "CREATE TEMP TABLE \"" + table + "\" AS " + Rewrite(q, scope, out var used);
                using (var c = Command(sql, used, scope)) c.ExecuteNonQuery();
                return table;
            }
            var decl = new List<Tok> { W("DECLARE"), new Tok { Kind = K.Var, Text = h.TableVar }, W("TABLE") };
            decl.AddRange(h.TableDefs);
            Declare(decl, scope);
            try { Run(Parser.ParseTokens("", h.Body), scope, new Sink(new TdsWriter(), false, null), null); }
            catch (ReturnSignal) { }
            return scope.Vars[h.TableVar].Table;
        }
    }

    public static partial class Functions
    {
        [SqliteFunction(Name = "tsql_udf", Arguments = -1, FuncType = FunctionType.Scalar)]
        public class Udf : SqliteFunction
        {
            public override object Invoke(object[] a) => Engine.Current.CallScalar((string)a[0], a.Skip(1).ToArray());
        }
    }
}
