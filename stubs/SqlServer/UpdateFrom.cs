// Stand-in for SQL Server's UPDATE ... FROM: T-SQL names the target by its alias in the FROM
// clause; SQLite wants the target outside the FROM clause.
using System;
using System.Collections.Generic;
using System.Linq;

namespace SqlServerStandIn
{
    public partial class Engine
    {
        class Source { public List<Tok> Name, Cond; public string Alias, Join; }

        /// <summary>UPDATE a SET a.x = b.y FROM T a JOIN U b ON c WHERE w -> UPDATE T AS a SET x = b.y FROM U b WHERE (c) AND (w).</summary>
        static List<Tok> UpdateFrom(List<Tok> t)
        {
            int i = 1; if (i < t.Count && t[i].Is("TOP")) return t;
            int ns = i; string target = Parser.Name(t, ref i); var targetName = t.GetRange(ns, i - ns);
            int set = i, from = -1, where = t.Count, depth = 0;
            for (int k = set; k < t.Count; k++)
            {
                if (t[k].IsOp("(")) depth++; else if (t[k].IsOp(")")) depth--;
                else if (depth == 0 && t[k].Is("FROM") && from < 0) from = k;
                else if (depth == 0 && t[k].Is("WHERE") && from >= 0) { where = k; break; }
            }
            if (from < 0 || !t[set].Is("SET")) return t;
            var sources = Sources(t.GetRange(from + 1, where - from - 1));
            var tgt = sources.FirstOrDefault(s => string.Equals(s.Alias, target, StringComparison.OrdinalIgnoreCase))
                   ?? sources.FirstOrDefault(s => s.Alias == null && string.Equals(s.Name.Last().Text, target, StringComparison.OrdinalIgnoreCase));
            string alias = tgt?.Alias ?? target;
            var conds = new List<List<Tok>>();
            var r = new List<Tok> { W("UPDATE") };
            r.AddRange(tgt != null ? tgt.Name : targetName);
            var tableName = (tgt != null ? tgt.Name : targetName).Last().Text;
            if (!alias.Equals(tableName, StringComparison.OrdinalIgnoreCase)) { r.Add(W("AS")); r.Add(new Tok { Kind = K.Ident, Text = alias }); }
            r.Add(W("SET"));
            foreach (var a in SplitArgs(t, set + 1, from))
            {
                var x = a; if (x.Count > 3 && x[1].IsOp(".") && x[3].IsOp("=")) x = x.Skip(2).ToList();
                if (r.Last().Kind != K.Word || !r.Last().Is("SET")) r.Add(Op(","));
                r.AddRange(x);
            }
            var rest = sources.Where(s => s != tgt).ToList();
            if (tgt?.Cond != null) conds.Add(tgt.Cond);
            if (rest.Count > 0)
            {
                r.Add(W("FROM"));
                for (int k = 0; k < rest.Count; k++)
                {
                    var s = rest[k];
                    // The ON condition of the first source other than the target moves into WHERE
                    // and its join word is dropped. With a LEFT JOIN, target rows with no match
                    // are therefore left unchanged, while SQL Server updates them with the joined
                    // columns as NULL.
                    if (k == 0) { if (s.Cond != null) conds.Add(s.Cond); }
                    else { r.AddRange(Lexer.Lex(s.Join ?? ",")); }
                    r.AddRange(s.Name); if (s.Alias != null) r.Add(new Tok { Kind = K.Ident, Text = s.Alias });
                    if (k > 0 && s.Cond != null) { r.Add(W("ON")); r.AddRange(s.Cond); }
                }
            }
            if (where < t.Count) conds.Add(t.GetRange(where + 1, t.Count - where - 1));
            for (int k = 0; k < conds.Count; k++) { r.Add(W(k == 0 ? "WHERE" : "AND")); r.Add(Op("(")); r.AddRange(conds[k]); r.Add(Op(")")); }
            return r;
        }

        static readonly HashSet<string> JoinWords = new HashSet<string>(StringComparer.OrdinalIgnoreCase) { "JOIN", "INNER", "LEFT", "RIGHT", "FULL", "OUTER", "CROSS" };

        static List<Source> Sources(List<Tok> f)
        {
            var list = new List<Source>(); int i = 0; string join = null;
            while (i < f.Count)
            {
                var s = new Source { Join = join };
                int ns = i; Parser.Name(f, ref i); s.Name = f.GetRange(ns, i - ns);
                while (i < f.Count && f[i].IsOp("(")) i = SkipParen(f, i) + 1;           // (nolock)
                if (i < f.Count && f[i].Is("AS")) i++;
                if (i < f.Count && (f[i].Kind == K.Word || f[i].Kind == K.Ident) && !JoinWords.Contains(f[i].Text) && !f[i].Is("ON") && !f[i].Is("WITH")) s.Alias = f[i++].Text;
                while (i < f.Count && (f[i].IsOp("(") || f[i].Is("WITH"))) i = f[i].Is("WITH") ? SkipParen(f, i + 1) + 1 : SkipParen(f, i) + 1;
                if (i < f.Count && f[i].Is("ON"))
                {
                    int c = ++i, depth = 0;
                    while (i < f.Count && !(depth == 0 && (JoinWords.Contains(f[i].Text) && f[i].Kind == K.Word || f[i].IsOp(","))))
                    { if (f[i].IsOp("(")) depth++; else if (f[i].IsOp(")")) depth--; i++; }
                    s.Cond = f.GetRange(c, i - c);
                }
                list.Add(s);
                int j = i; while (i < f.Count && (JoinWords.Contains(f[i].Text) && f[i].Kind == K.Word || f[i].IsOp(","))) i++;
                join = string.Join(" ", f.Skip(j).Take(i - j).Select(x => x.Text));
            }
            return list;
        }
    }
}
