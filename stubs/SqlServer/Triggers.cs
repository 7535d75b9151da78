// Stand-in for SQL Server's DML triggers: a trigger whose body is plain INSERT/UPDATE/DELETE
// statements becomes one SQLite row trigger per event, with the inserted/deleted tables read
// from NEW/OLD.
using System;
using System.Collections.Generic;
using System.Linq;

namespace SqlServerStandIn
{
    public partial class Engine
    {
        void Trigger(ModuleStmt m, string text)
        {
            var t = Lexer.Lex(text);
            int i = 2; Parser.Name(t, ref i);
            if (!t[i].Is("ON")) return;
            i++; string table = Parser.Name(t, ref i);
            var events = new List<string>();
            while (i < t.Count && !t[i].Is("AS"))
            {
                if (t[i].Is("INSERT") || t[i].Is("UPDATE") || t[i].Is("DELETE")) events.Add(t[i].Up);
                if (t[i].Is("INSTEAD")) return;   // INSTEAD OF triggers are not kept
                i++;
            }
            var columns = new List<string>();
            using (var c = _db.CreateCommand())
            {
                c.CommandText = "SELECT name FROM pragma_table_info(@t)"; c.Parameters.AddWithValue("@t", table);
                using (var r = c.ExecuteReader()) while (r.Read()) columns.Add(r.GetString(0));
            }
            if (columns.Count == 0) throw new SqlError(8197, "The object '" + table + "' does not exist or is invalid for this operation.");
            var body = t.GetRange(i + 1, t.Count - i - 1);
            if (body.Count > 1 && body[0].Is("BEGIN") && body[body.Count - 1].Is("END")) body = body.GetRange(1, body.Count - 2);
            var stmts = Parser.ParseTokens(text, body);
            var sql = new List<string>();
            foreach (var st in stmts)
            {
                // Any other statement makes the method return with no trigger made and no error,
                // and an older trigger of this name stays, as the drop comes later; SQL Server
                // would create the trigger.
                if (!(st is SimpleStmt s)) return;   // IF/WHILE/variables: not expressible as a SQLite trigger
                if (s.First == "SET") continue;      // SET NOCOUNT ON
                if (s.First != "INSERT" && s.First != "UPDATE" && s.First != "DELETE") return;
                var x = s.T;
                if (s.First == "INSERT" && !x[1].Is("INTO")) x = new List<Tok> { x[0], W("INTO") }.Concat(x.Skip(1)).ToList();
                if (s.First == "DELETE" && !x[1].Is("FROM")) x = new List<Tok> { x[0], W("FROM") }.Concat(x.Skip(1)).ToList();
                if (s.First == "UPDATE") x = UpdateFrom(x);
                sql.Add(Rewrite(x, new Scope(), out _));
            }
            DropTrigger(m.Name);
            for (int k = 0; k < events.Count; k++)
            {
                string row = events[k] == "DELETE" ? "OLD" : "NEW";
                string Rows(string prefix) => "(SELECT " + string.Join(", ", columns.Select(cn => prefix + ".\"" + cn + "\" AS \"" + cn + "\"")) + ")";
                var b = sql.Select(q => ReplaceWord(ReplaceWord(q, "inserted", Rows(row == "OLD" ? "NEW" : row)), "deleted", events[k] == "INSERT" ? "(SELECT * FROM \"" + table + "\" WHERE 0)" : Rows("OLD")));
                // SQL Server fires an AFTER trigger once per statement, with inserted and deleted
                // holding every affected row; here it fires once per row, so each holds at most
                // one row.
                Raw("CREATE TRIGGER \"" + m.Name + (k == 0 ? "" : "#" + (k + 1)) + "\" AFTER " + events[k] + " ON \"" + table + "\" FOR EACH ROW BEGIN " + string.Join("; ", b) + "; END");
            }
        }

        /// <summary>Puts a row source in place of the pseudo-table in FROM/JOIN position; "x.col" stays a name.</summary>
        static string ReplaceWord(string sql, string word, string rows)
        {
            var parts = sql.Split(' ');
            for (int i = 0; i < parts.Length; i++)
                if (parts[i].Equals(word, StringComparison.OrdinalIgnoreCase) && i > 0 && (parts[i - 1].Equals("FROM", StringComparison.OrdinalIgnoreCase) || parts[i - 1].Equals("JOIN", StringComparison.OrdinalIgnoreCase)))
                    parts[i] = rows + " AS " + word;
            return string.Join(" ", parts);
        }

        void DropTrigger(string name)
        {
            for (int k = 1; k <= 3; k++) Raw("DROP TRIGGER IF EXISTS \"" + name + (k == 1 ? "" : "#" + k) + "\"");
        }
    }
}
