// Stand-in for SQL Server's T-SQL front end: tokens, statements, and the rewrites into SQLite's
// dialect that the callers' statements need.
using System;
using System.Collections.Generic;
using System.Globalization;
using System.Linq;
using System.Text;

namespace SqlServerStandIn
{
    public enum K { Word, Ident, Str, Num, Var, Op, Blob }

    public class Tok
    {
        public K Kind; public string Text; public int Pos;
        public string Up => Kind == K.Word ? Text.ToUpperInvariant() : null;
        public bool Is(string w) => Kind == K.Word && string.Equals(Text, w, StringComparison.OrdinalIgnoreCase);
        public bool IsOp(string o) => Kind == K.Op && Text == o;
        public override string ToString() => Text;
    }

    public static class Lexer
    {
        public static List<Tok> Lex(string s)
        {
            var r = new List<Tok>(); int i = 0, n = s.Length;
            while (i < n)
            {
                char c = s[i];
                if (char.IsWhiteSpace(c)) { i++; continue; }
                if (c == '-' && i + 1 < n && s[i + 1] == '-') { while (i < n && s[i] != '\n') i++; continue; }
                if (c == '/' && i + 1 < n && s[i + 1] == '*')
                {
                    int depth = 0;
                    do
                    {
                        if (i + 1 < n && s[i] == '/' && s[i + 1] == '*') { depth++; i += 2; }
                        else if (i + 1 < n && s[i] == '*' && s[i + 1] == '/') { depth--; i += 2; }
                        else i++;
                    } while (depth > 0 && i < n);
                    continue;
                }
                int start = i;
                // The N'...' and '...' forms both become plain K.Str tokens, so the stub loses
                // whether a literal is nvarchar or varchar, which SQL Server tells apart.
                if (c == '\'' || ((c == 'N' || c == 'n') && i + 1 < n && s[i + 1] == '\''))
                {
                    if (c != '\'') i++;
                    var sb = new StringBuilder(); i++;
                    while (i < n) { if (s[i] == '\'') { if (i + 1 < n && s[i + 1] == '\'') { sb.Append('\''); i += 2; continue; } i++; break; } sb.Append(s[i++]); }
                    r.Add(new Tok { Kind = K.Str, Text = sb.ToString(), Pos = start }); continue;
                }
                // Double quotes always delimit an identifier here. SQL Server reads them that way
                // only with QUOTED_IDENTIFIER ON and reads a string literal otherwise.
                if (c == '[' || c == '"')
                {
                    char close = c == '[' ? ']' : '"'; var sb = new StringBuilder(); i++;
                    while (i < n) { if (s[i] == close) { if (i + 1 < n && s[i + 1] == close) { sb.Append(close); i += 2; continue; } i++; break; } sb.Append(s[i++]); }
                    r.Add(new Tok { Kind = K.Ident, Text = sb.ToString(), Pos = start }); continue;
                }
                if (c == '0' && i + 1 < n && (s[i + 1] == 'x' || s[i + 1] == 'X'))
                {
                    i += 2; while (i < n && Uri.IsHexDigit(s[i])) i++;
                    r.Add(new Tok { Kind = K.Blob, Text = s.Substring(start + 2, i - start - 2), Pos = start }); continue;
                }
                if (char.IsDigit(c) || (c == '.' && i + 1 < n && char.IsDigit(s[i + 1])))
                {
                    while (i < n && (char.IsDigit(s[i]) || s[i] == '.')) i++;
                    if (i < n && (s[i] == 'e' || s[i] == 'E') && i + 1 < n && (char.IsDigit(s[i + 1]) || s[i + 1] == '-' || s[i + 1] == '+')) { i += 2; while (i < n && char.IsDigit(s[i])) i++; }
                    r.Add(new Tok { Kind = K.Num, Text = s.Substring(start, i - start), Pos = start }); continue;
                }
                if (c == '@' || c == '#' || c == '_' || char.IsLetter(c))
                {
                    i++;
                    while (i < n && (char.IsLetterOrDigit(s[i]) || s[i] == '_' || s[i] == '@' || s[i] == '#' || s[i] == '$')) i++;
                    r.Add(new Tok { Kind = c == '@' ? K.Var : K.Word, Text = s.Substring(start, i - start), Pos = start }); continue;
                }
                string two = i + 1 < n ? s.Substring(i, 2) : null;
                // Of the compound assignments, only += -= *= /= are joined into one token. T-SQL's
                // %=, &=, |= and ^= lex here as two single-character operators.
                if (two != null && (two == "<=" || two == ">=" || two == "<>" || two == "!=" || two == "!<" || two == "!>" || two == "+=" || two == "-=" || two == "*=" || two == "/=" || two == "||"))
                { r.Add(new Tok { Kind = K.Op, Text = two, Pos = i }); i += 2; continue; }
                r.Add(new Tok { Kind = K.Op, Text = c.ToString(), Pos = i }); i++;
            }
            return r;
        }
    }

    // ---- statements ----
    public abstract class Stmt { }
    public class SimpleStmt : Stmt { public List<Tok> T; public string First => T[0].Up ?? ""; }
    public class BlockStmt : Stmt { public List<Stmt> Body = new List<Stmt>(); }
    public class IfStmt : Stmt { public List<Tok> Cond; public Stmt Then, Else; }
    public class WhileStmt : Stmt { public List<Tok> Cond; public Stmt Body; }
    public class TryStmt : Stmt { public BlockStmt Try, Catch; }
    public class ModuleStmt : Stmt { public bool Alter; public string Kind, Name; public string Text; public List<Tok> T; }

    public static class Parser
    {
        static readonly HashSet<string> StartWords = new HashSet<string>(StringComparer.OrdinalIgnoreCase) {
            "SELECT","INSERT","UPDATE","DELETE","DECLARE","SET","IF","BEGIN","END","RETURN","EXEC","EXECUTE","WHILE","PRINT",
            "COMMIT","ROLLBACK","CREATE","DROP","ALTER","TRUNCATE","RAISERROR","THROW","USE","ELSE","SAVE","BREAK","CONTINUE","MERGE","WITH","GRANT","UPDATETEXT","WRITETEXT" };

        public static List<Stmt> ParseBatch(string sql)
        {
            var t = Lexer.Lex(sql); int i = 0; var r = new List<Stmt>();
            while (true)
            {
                while (i < t.Count && t[i].IsOp(";")) i++;
                if (i >= t.Count) break;
                r.Add(Statement(sql, t, ref i));
            }
            return r;
        }

        public static List<Stmt> ParseTokens(string sql, List<Tok> t)
        {
            int i = 0; var r = new List<Stmt>();
            while (true)
            {
                while (i < t.Count && t[i].IsOp(";")) i++;
                if (i >= t.Count) break;
                r.Add(Statement(sql, t, ref i));
            }
            return r;
        }

        static SqlError Syntax(List<Tok> t, int i) => new SqlError(102, "Incorrect syntax near '" + (i < t.Count ? t[i].Text : "end of batch") + "'.", 15);

        static Stmt Statement(string sql, List<Tok> t, ref int i)
        {
            while (i < t.Count && t[i].IsOp(";")) i++;
            if (i >= t.Count) throw Syntax(t, i);
            var w = t[i];
            if (w.Is("BEGIN"))
            {
                if (i + 1 < t.Count && (t[i + 1].Is("TRAN") || t[i + 1].Is("TRANSACTION") || t[i + 1].Is("DISTRIBUTED"))) return Collect(t, ref i);
                if (i + 1 < t.Count && t[i + 1].Is("TRY"))
                {
                    i += 2; var ts = new TryStmt { Try = Block(sql, t, ref i, "TRY") };
                    // A BEGIN TRY that is not followed by BEGIN CATCH is accepted here, with Catch
                    // left null, while SQL Server reports a syntax error.
                    if (i + 1 < t.Count && t[i].Is("BEGIN") && t[i + 1].Is("CATCH")) { i += 2; ts.Catch = Block(sql, t, ref i, "CATCH"); }
                    return ts;
                }
                i++;
                return Block(sql, t, ref i, null);
            }
            if (w.Is("IF") || w.Is("WHILE"))
            {
                i++; var cond = Expr(t, ref i);
                var body = Statement(sql, t, ref i);
                if (w.Is("WHILE")) return new WhileStmt { Cond = cond, Body = body };
                var s = new IfStmt { Cond = cond, Then = body };
                int j = i; while (j < t.Count && t[j].IsOp(";")) j++;
                if (j < t.Count && t[j].Is("ELSE")) { i = j + 1; s.Else = Statement(sql, t, ref i); }
                return s;
            }
            if ((w.Is("CREATE") || w.Is("ALTER")) && i + 1 < t.Count)
            {
                int k = i + 1;
                if (t[k].Is("OR") && k + 1 < t.Count && t[k + 1].Is("ALTER")) k += 2;
                string kind = t[k].Up;
                if (kind == "PROC") kind = "PROCEDURE";
                // The module is taken wherever it stands in the batch. SQL Server rejects a CREATE
                // or ALTER of a procedure, function or trigger that is not the first statement of
                // its batch.
                if (kind == "PROCEDURE" || kind == "FUNCTION" || kind == "TRIGGER")
                {
                    // A module takes the rest of the batch.
                    var m = new ModuleStmt { Alter = w.Is("ALTER"), Kind = kind, T = t.GetRange(i, t.Count - i), Text = sql.Substring(t[i].Pos) };
                    int n = k + 1; m.Name = Name(t, ref n);
                    i = t.Count; return m;
                }
            }
            return Collect(t, ref i);
        }

        /// <summary>A dotted name (schema parts dropped): dbo.[X] -> X.</summary>
        public static string Name(List<Tok> t, ref int i)
        {
            // Schema and database parts are dropped, so dbo.X and other.X name the same object
            // here, unlike in SQL Server.
            string name = t[i++].Text;
            while (i + 1 < t.Count && t[i].IsOp(".")) { i++; if (t[i].IsOp(".")) continue; name = t[i++].Text; }
            return name;
        }

        static BlockStmt Block(string sql, List<Tok> t, ref int i, string endWord)
        {
            var b = new BlockStmt();
            while (true)
            {
                while (i < t.Count && t[i].IsOp(";")) i++;
                if (i >= t.Count) throw Syntax(t, i);
                // A bare END also closes a TRY or CATCH block here, while SQL Server requires END
                // TRY and END CATCH.
                if (t[i].Is("END")) { i++; if (endWord != null && i < t.Count && t[i].Is(endWord)) i++; return b; }
                b.Body.Add(Statement(sql, t, ref i));
            }
        }

        /// <summary>An expression (IF/WHILE condition): up to the next statement at depth 0.</summary>
        static List<Tok> Expr(List<Tok> t, ref int i)
        {
            int start = i, depth = 0, cases = 0;
            for (; i < t.Count; i++)
            {
                var x = t[i];
                if (x.IsOp("(")) depth++;
                else if (x.IsOp(")")) depth--;
                else if (depth == 0 && x.Kind == K.Word)
                {
                    if (x.Is("CASE")) cases++;
                    else if (x.Is("END") && cases > 0) cases--;
                    else if (cases == 0 && StartWords.Contains(x.Text) && i > start) break;
                }
            }
            return t.GetRange(start, i - start);
        }

        /// <summary>A simple statement: from its first word up to ';' or the next statement's first word.</summary>
        static Stmt Collect(List<Tok> t, ref int i)
        {
            int start = i; string first = t[i].Up ?? ""; i++;
            int depth = 0, cases = 0; bool seenSelect = false, seenSet = false;
            if (first == "BEGIN") { while (i < t.Count && (t[i].Is("TRAN") || t[i].Is("TRANSACTION") || t[i].Is("DISTRIBUTED"))) i++; if (i < t.Count && (t[i].Kind == K.Word && !StartWords.Contains(t[i].Text) || t[i].Kind == K.Var)) i++; return new SimpleStmt { T = t.GetRange(start, i - start) }; }
            for (; i < t.Count; i++)
            {
                var x = t[i];
                if (x.IsOp("(")) { depth++; continue; }
                if (x.IsOp(")")) { depth--; if (depth < 0) break; continue; }
                if (depth > 0) continue;
                if (x.IsOp(";")) { break; }
                if (x.Kind != K.Word) continue;
                string u = x.Up; string prev = i > start ? t[i - 1].Up : null;
                if (u == "CASE") { cases++; continue; }
                if (u == "END") { if (cases > 0) { cases--; continue; } break; }
                if (cases > 0 || !StartWords.Contains(u)) { if (u == "VALUES") seenSelect = true; continue; }
                if (u == "SELECT" && (prev == "UNION" || prev == "ALL" || prev == "EXCEPT" || prev == "INTERSECT")) continue;
                if (u == "SELECT" && (first == "INSERT" || first == "WITH" || first == "CREATE" || first == "ALTER") && !seenSelect) { seenSelect = true; continue; }
                if ((u == "INSERT" || u == "UPDATE" || u == "DELETE") && first == "WITH" && !seenSelect) { seenSelect = true; continue; }
                if (u == "SET" && first == "UPDATE" && !seenSet) { seenSet = true; continue; }
                if (u == "ALTER" && first == "ALTER" && i + 1 < t.Count && t[i + 1].Is("COLUMN")) continue; // ALTER TABLE t ALTER COLUMN c ...
                if ((u == "UPDATE" || u == "DELETE") && (prev == "ON" && (first == "CREATE" || first == "ALTER") || prev == "FOR")) continue;
                if (u == "WITH" && i + 1 < t.Count && t[i + 1].IsOp("(")) continue;
                if (u == "SET" && prev == "ON" && (first == "CREATE" || first == "ALTER")) continue; // ON DELETE SET NULL
                if (u == "EXEC" || u == "EXECUTE") { if (first == "INSERT" && !seenSelect) { seenSelect = true; continue; } }
                break;
            }
            var r = new SimpleStmt { T = t.GetRange(start, i - start) };
            if (i < t.Count && t[i].IsOp(";")) i++;
            return r;
        }
    }
}
