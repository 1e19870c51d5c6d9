// Stand-in for the Jet engine's OleDb provider: turns the program's Jet (Access) SQL into the
// SQLite dialect before SQLite sees it. It covers the constructs the program's SQL uses:
// SELECT ... INTO, DELETE *, TOP n, & concatenation, TRANSFORM ... PIVOT, IIF/Switch/DLookup,
// the Access functions (renamed to the JET_ functions of JetFunctions.cs), [Table.Column] names,
// unbracketed index/desc columns, numeric aliases, "..." strings, ? and @name parameters,
// parenthesised or ordered parts of a UNION, comparisons with ALL (subquery) and <> Null, which
// Jet reads as Is Not Null.
using System.Collections.Generic;
using System.Linq;
using System.Text;

namespace System.Data.OleDb
{
    /// <summary>What a TRANSFORM ... PIVOT query becomes: one grouped query whose last two columns
    /// are the pivot value and the cell value; the command turns its rows into the crosstab.</summary>
    internal sealed class JetCrosstab
    {
        internal string Sql;
    }

    internal static class JetSql
    {
        enum K { Word, Name, Str, Num, Op, Param, Group, Seq }

        sealed class T
        {
            public K Kind;
            public string Text;
            public List<T> Items;
            public T(K kind, string text, List<T> items = null) { Kind = kind; Text = text; Items = items; }
            public bool Is(string word) => Kind == K.Word && string.Equals(Text, word, StringComparison.OrdinalIgnoreCase);
            public bool IsOp(string op) => Kind == K.Op && Text == op;
        }

        /// <summary>Access functions that run as SQLite functions of JetFunctions.cs.</summary>
        static readonly HashSet<string> Functions = new HashSet<string>(StringComparer.OrdinalIgnoreCase)
        { "Mid", "InStr", "Left", "Right", "Len", "CLng", "CDbl", "CDate", "Format", "Date", "Round", "Chr", "Last", "CStr" };

        /// <summary>Words that end an operand of the & operator (lower precedence or clause words).</summary>
        static readonly HashSet<string> Keywords = new HashSet<string>(StringComparer.OrdinalIgnoreCase)
        {
            "AND", "OR", "NOT", "LIKE", "IS", "IN", "BETWEEN", "AS", "SELECT", "FROM", "WHERE", "GROUP", "ORDER", "BY",
            "HAVING", "UNION", "ON", "JOIN", "INNER", "LEFT", "RIGHT", "OUTER", "DISTINCT", "TOP", "THEN", "ELSE",
            "WHEN", "CASE", "END", "SET", "VALUES", "INTO", "ASC", "DESC", "ALL", "EXISTS", "LIMIT", "INSERT",
            "UPDATE", "DELETE", "TRANSFORM", "PIVOT"
        };

        /// <summary>Translates one Jet statement. A crosstab comes back in <paramref name="crosstab"/>
        /// (and as the returned text); <paramref name="parameters"/> counts the ? markers.</summary>
        internal static string Translate(string jet, out JetCrosstab crosstab, out int parameters)
        {
            crosstab = null;
            var list = Nest(Tokenize(jet ?? ""));
            list.RemoveAll(t => t.IsOp(";"));
            if (list.Count > 0 && list[0].Is("TRANSFORM"))
            {
                list = Transform(list);
                crosstab = new JetCrosstab();
            }
            list = Xlate(list);
            if (list.Count > 1 && list[0].Is("DELETE") && list[1].IsOp("*"))
                list.RemoveAt(1);
            if (list.Count > 0 && list[0].Is("SELECT"))
            {
                int into = list.FindIndex(t => t.Is("INTO"));
                int from = list.FindIndex(t => t.Is("FROM"));
                if (into > 0 && into + 1 < list.Count && (from < 0 || into < from))
                {
                    T table = list[into + 1];
                    list.RemoveRange(into, 2);
                    list.InsertRange(0, new[] { W("CREATE"), W("TABLE"), table, W("AS") });
                }
            }
            parameters = 0;
            var sb = new StringBuilder();
            Emit(list, sb, ref parameters);
            string sql = sb.ToString();
            if (crosstab != null) crosstab.Sql = sql;
            return sql;
        }

        static T W(string word) => new T(K.Word, word);
        static T Op(string op) => new T(K.Op, op);
        static T Group(List<T> items) => new T(K.Group, null, items);
        static T Seq(List<T> items) => new T(K.Seq, null, items);

        // ---------------------------------------------------------------- tokens

        static List<T> Tokenize(string s)
        {
            var list = new List<T>();
            int i = 0;
            while (i < s.Length)
            {
                char c = s[i];
                if (char.IsWhiteSpace(c)) { i++; continue; }
                if (c == '\'' || c == '"')
                {
                    var sb = new StringBuilder();
                    i++;
                    while (i < s.Length)
                    {
                        if (s[i] == c)
                        {
                            if (i + 1 < s.Length && s[i + 1] == c) { sb.Append(c); i += 2; continue; }
                            i++;
                            break;
                        }
                        sb.Append(s[i++]);
                    }
                    list.Add(new T(K.Str, sb.ToString()));
                    continue;
                }
                if (c == '[')
                {
                    int end = s.IndexOf(']', i);
                    if (end < 0) end = s.Length;
                    string name = s.Substring(i + 1, end - i - 1);
                    i = end + 1;
                    // [Table.Column] is Jet's way of naming Table.Column.
                    string[] parts = name.Split('.');
                    for (int p = 0; p < parts.Length; p++)
                    {
                        if (p > 0) list.Add(Op("."));
                        list.Add(new T(K.Name, parts[p]));
                    }
                    continue;
                }
                if (char.IsDigit(c) || (c == '.' && i + 1 < s.Length && char.IsDigit(s[i + 1])))
                {
                    int start = i;
                    while (i < s.Length && (char.IsDigit(s[i]) || s[i] == '.')) i++;
                    list.Add(new T(K.Num, s.Substring(start, i - start)));
                    continue;
                }
                if (char.IsLetter(c) || c == '_')
                {
                    int start = i;
                    while (i < s.Length && (char.IsLetterOrDigit(s[i]) || s[i] == '_')) i++;
                    list.Add(W(s.Substring(start, i - start)));
                    continue;
                }
                if (c == '?') { list.Add(new T(K.Param, "?")); i++; continue; }
                if (c == '@')
                {
                    int start = i++;
                    while (i < s.Length && (char.IsLetterOrDigit(s[i]) || s[i] == '_')) i++;
                    list.Add(new T(K.Param, s.Substring(start, i - start)));
                    continue;
                }
                if ((c == '<' || c == '>') && i + 1 < s.Length && (s[i + 1] == '=' || (c == '<' && s[i + 1] == '>')))
                {
                    list.Add(Op(s.Substring(i, 2)));
                    i += 2;
                    continue;
                }
                // Jet reads #...# as a date literal; here # stays a one-character operator and
                // reaches SQLite unchanged, with the date between the marks split into numbers and
                // operators.
                list.Add(Op(c.ToString()));
                i++;
            }
            return list;
        }

        /// <summary>Puts what stands between parentheses into Group tokens.</summary>
        static List<T> Nest(List<T> flat)
        {
            var stack = new Stack<List<T>>();
            var current = new List<T>();
            foreach (T t in flat)
            {
                if (t.IsOp("(")) { stack.Push(current); current = new List<T>(); }
                else if (t.IsOp(")") && stack.Count > 0) { var g = Group(current); current = stack.Pop(); current.Add(g); }
                else current.Add(t);
            }
            while (stack.Count > 0) { var g = Group(current); current = stack.Pop(); current.Add(g); }
            return current;
        }

        static void Emit(List<T> list, StringBuilder sb, ref int parameters)
        {
            for (int i = 0; i < list.Count; i++)
            {
                T t = list[i];
                bool dot = t.IsOp(".") || (i > 0 && list[i - 1].IsOp("."));
                if (i > 0 && !dot) sb.Append(' ');
                switch (t.Kind)
                {
                    case K.Name: sb.Append('[').Append(t.Text).Append(']'); break;
                    case K.Str: sb.Append('\'').Append(t.Text.Replace("'", "''")).Append('\''); break;
                    case K.Param: sb.Append('?'); parameters++; break;
                    case K.Group: sb.Append('('); Emit(t.Items, sb, ref parameters); sb.Append(')'); break;
                    case K.Seq: Emit(t.Items, sb, ref parameters); break;
                    default: sb.Append(t.Text); break;
                }
            }
        }

        // ---------------------------------------------------------------- translation

        static List<List<T>> SplitArgs(List<T> items)
        {
            var args = new List<List<T>> { new List<T>() };
            foreach (T t in items)
                if (t.IsOp(",")) args.Add(new List<T>());
                else args[args.Count - 1].Add(t);
            if (items.Count == 0) args.Clear();
            return args;
        }

        static bool IsOperand(T t) =>
            t.Kind == K.Name || t.Kind == K.Str || t.Kind == K.Num || t.Kind == K.Group || t.Kind == K.Seq || t.Kind == K.Param
            || (t.Kind == K.Word && !Keywords.Contains(t.Text));

        static bool EndsOperand(T t) =>
            (t.Kind == K.Op && (t.Text == "," || t.Text == "=" || t.Text == "<>" || t.Text == "<" || t.Text == ">"
                                || t.Text == "<=" || t.Text == ">=" || t.Text == "&"))
            || (t.Kind == K.Word && Keywords.Contains(t.Text));

        static List<T> Xlate(List<T> list)
        {
            list = Aliases(list);
            var r = new List<T>();
            for (int i = 0; i < list.Count; i++)
            {
                T t = list[i];
                T next = i + 1 < list.Count ? list[i + 1] : null;
                // An Access function outside this list, other than IIf, Switch and DLookup, keeps
                // its name and arguments unchanged, so it works only if SQLite has a function of
                // the same name.
                if (t.Kind == K.Word && next != null && next.Kind == K.Group && IsFunction(t.Text))
                {
                    r.Add(Function(t.Text, next.Items));
                    i++;
                    continue;
                }
                if (t.Kind == K.Group) { r.Add(Group(Xlate(t.Items))); continue; }
                if (t.Is("index")) { r.Add(new T(K.Name, t.Text)); continue; }
                if (t.Is("desc"))
                {
                    // DESC is the sort word only after an operand and before the end of a sort item.
                    bool sortWord = r.Count > 0 && IsOperand(r[r.Count - 1])
                                    && (next == null || next.IsOp(",") || next.Is("UNION") || next.Is("LIMIT"));
                    r.Add(sortWord ? t : new T(K.Name, t.Text));
                    continue;
                }
                if (t.Kind == K.Num && r.Count > 0 && r[r.Count - 1].Is("AS")) { r.Add(new T(K.Name, t.Text)); continue; }
                if (t.IsOp("<>") && next != null && next.Is("NULL")) { r.Add(W("IS")); r.Add(W("NOT")); r.Add(next); i++; continue; }
                // Jet compares with every row of an ALL subquery; with ALL dropped, SQLite reads
                // the subquery as a scalar and compares with its first row only.
                if (t.Is("ALL") && next != null && next.Kind == K.Group && r.Count > 0 && r[r.Count - 1].Kind == K.Op)
                    continue; // x >= ALL (SELECT last(...)) : the subquery gives a single row.
                r.Add(t);
            }
            r = Concatenations(r);
            if (r.Any(t => t.Is("SELECT") || t.Is("UNION")))
                r = Unions(r);
            return r;
        }

        /// <summary>Jet lets an item of a SELECT list use the alias of an earlier item; SQLite does
        /// not, so the alias is replaced by the aliased expression.</summary>
        static List<T> Aliases(List<T> list)
        {
            var r = new List<T>(list);
            for (int s = 0; s < r.Count; s++)
            {
                if (!r[s].Is("SELECT")) continue;
                int i = s + 1;
                if (i < r.Count && (r[i].Is("DISTINCT") || r[i].Is("DISTINCTROW"))) i++;
                if (i + 1 < r.Count && r[i].Is("TOP")) i += 2;
                var aliases = new Dictionary<string, List<T>>(StringComparer.OrdinalIgnoreCase);
                int itemStart = i;
                for (; i <= r.Count; i++)
                {
                    bool end = i == r.Count || r[i].Is("FROM") || r[i].Is("INTO") || r[i].Is("UNION");
                    if (!end && !r[i].IsOp(",")) continue;
                    var item = r.GetRange(itemStart, i - itemStart);
                    int n = item.Count;
                    if (aliases.Count > 0)
                    {
                        var replaced = Replace(n > 2 && item[n - 2].Is("AS") ? item.GetRange(0, n - 2) : item, aliases);
                        if (n > 2 && item[n - 2].Is("AS")) replaced.AddRange(item.GetRange(n - 2, 2));
                        r.RemoveRange(itemStart, n);
                        r.InsertRange(itemStart, replaced);
                        i += replaced.Count - n;
                        item = replaced;
                        n = item.Count;
                    }
                    if (n > 2 && item[n - 2].Is("AS") && (item[n - 1].Kind == K.Name || item[n - 1].Kind == K.Word))
                        aliases[item[n - 1].Text] = item.GetRange(0, n - 2);
                    itemStart = i + 1;
                    if (end) break;
                }
                s = i;
            }
            return r;
        }

        static List<T> Replace(List<T> items, Dictionary<string, List<T>> aliases)
        {
            var r = new List<T>();
            for (int i = 0; i < items.Count; i++)
            {
                T t = items[i];
                bool qualified = (i > 0 && items[i - 1].IsOp(".")) || (i + 1 < items.Count && items[i + 1].IsOp("."));
                bool call = i + 1 < items.Count && items[i + 1].Kind == K.Group;
                if ((t.Kind == K.Word || t.Kind == K.Name) && !qualified && !call && aliases.TryGetValue(t.Text, out List<T> expression))
                    r.Add(Group(expression));
                else if (t.Kind == K.Group)
                    r.Add(Group(Replace(t.Items, aliases)));
                else
                    r.Add(t);
            }
            return r;
        }

        static bool IsFunction(string name) =>
            Functions.Contains(name) || name.Equals("IIf", StringComparison.OrdinalIgnoreCase)
            || name.Equals("Switch", StringComparison.OrdinalIgnoreCase) || name.Equals("DLookup", StringComparison.OrdinalIgnoreCase);

        static T Function(string name, List<T> argItems)
        {
            var args = SplitArgs(argItems).Select(Xlate).ToList();
            if (name.Equals("IIf", StringComparison.OrdinalIgnoreCase) || name.Equals("Switch", StringComparison.OrdinalIgnoreCase))
            {
                // IIf(c, a, b) and Switch(c1, v1, c2, v2, ...) as CASE, which also keeps the column types.
                var c = new List<T> { W("CASE") };
                bool iif = name.Equals("IIf", StringComparison.OrdinalIgnoreCase);
                int pairs = iif ? 1 : args.Count / 2;
                for (int p = 0; p < pairs; p++)
                {
                    c.Add(W("WHEN")); c.Add(Group(args[2 * p]));
                    c.Add(W("THEN")); c.Add(2 * p + 1 < args.Count ? Group(args[2 * p + 1]) : W("NULL"));
                }
                if (iif && args.Count > 2) { c.Add(W("ELSE")); c.Add(Group(args[2])); }
                c.Add(W("END"));
                // Jet gives IIf a text type when one of its values is a text literal: IIf(x Is Null, '', x)
                // is text in every row, not a number in the rows where x is set.
                if (iif && args.Skip(1).Any(a => a.Count == 1 && a[0].Kind == K.Str))
                    return Seq(new List<T> { W("JET_CSTR"), Group(c) });
                return Seq(c);
            }
            if (name.Equals("DLookup", StringComparison.OrdinalIgnoreCase))
            {
                // DLookup('expr', 'domain', 'criteria') : a lookup on the same database.
                var q = new List<T> { W("SELECT") };
                q.AddRange(Literal(args, 0));
                q.Add(W("FROM"));
                q.AddRange(Literal(args, 1));
                var criteria = Literal(args, 2);
                if (criteria.Count > 0) { q.Add(W("WHERE")); q.AddRange(criteria); }
                q.Add(W("LIMIT")); q.Add(new T(K.Num, "1"));
                return Group(q);
            }
            var call = new List<T> { W("JET_" + name.ToUpperInvariant()) };
            var inner = new List<T>();
            for (int a = 0; a < args.Count; a++)
            {
                if (a > 0) inner.Add(Op(","));
                inner.AddRange(args[a]);
            }
            call.Add(Group(inner));
            return Seq(call);
        }

        static List<T> Literal(List<List<T>> args, int index)
        {
            if (index >= args.Count || args[index].Count == 0) return new List<T>();
            var a = args[index];
            if (a.Count == 1 && a[0].Kind == K.Str)
                return Xlate(Nest(Tokenize(a[0].Text)));
            return a;
        }

        /// <summary>a & b & c becomes JETCAT(a, b, c): Jet's & turns Null into '' and numbers into
        /// text, and binds looser than + and -, tighter than comparisons.</summary>
        static List<T> Concatenations(List<T> list)
        {
            int amp = list.FindIndex(t => t.IsOp("&"));
            if (amp < 0) return list;
            int start = amp;
            while (start > 0 && !EndsOperand(list[start - 1]) && !(start > 1 && list[start - 2].Is("TOP"))) start--;
            var args = new List<List<T>> { list.GetRange(start, amp - start) };
            int i = amp;
            while (i < list.Count && list[i].IsOp("&"))
            {
                int end = i + 1;
                while (end < list.Count && !EndsOperand(list[end])) end++;
                args.Add(list.GetRange(i + 1, end - i - 1));
                i = end;
            }
            var inner = new List<T>();
            for (int a = 0; a < args.Count; a++)
            {
                if (a > 0) inner.Add(Op(","));
                inner.AddRange(args[a]);
            }
            var result = list.GetRange(0, start);
            result.Add(Seq(new List<T> { W("JETCAT"), Group(inner) }));
            result.AddRange(list.GetRange(i, list.Count - i));
            return Concatenations(result);
        }

        /// <summary>TOP n becomes LIMIT n; a part of a UNION that is parenthesised, or that sorts or
        /// limits its rows before the last part, is read as a subquery, as SQLite wants.</summary>
        static List<T> Unions(List<T> list)
        {
            var parts = new List<List<T>> { new List<T>() };
            var joins = new List<List<T>>();
            for (int i = 0; i < list.Count; i++)
            {
                if (list[i].Is("UNION"))
                {
                    var join = new List<T> { list[i] };
                    if (i + 1 < list.Count && list[i + 1].Is("ALL")) join.Add(list[++i]);
                    joins.Add(join);
                    parts.Add(new List<T>());
                }
                else parts[parts.Count - 1].Add(list[i]);
            }
            var r = new List<T>();
            for (int p = 0; p < parts.Count; p++)
            {
                var part = parts[p];
                if (parts.Count > 1 && part.Count > 0 && part[0].Kind == K.Group)
                {
                    T g = part[0];
                    while (g.Items.Count == 1 && g.Items[0].Kind == K.Group) g = g.Items[0];
                    part = new[] { W("SELECT"), Op("*"), W("FROM"), g }.Concat(part.Skip(1)).ToList();
                }
                // Jet's TOP n also keeps rows tied with the last one on the ORDER BY and accepts
                // TOP n PERCENT; LIMIT n stops at exactly n rows, and a PERCENT after the number
                // is left where it was.
                int top = part.FindIndex(t => t.Is("TOP"));
                if (top > 0 && top + 1 < part.Count && part[top + 1].Kind == K.Num
                    && (part[top - 1].Is("SELECT") || part[top - 1].Is("DISTINCT")))
                {
                    T n = part[top + 1];
                    part.RemoveRange(top, 2);
                    part.Add(W("LIMIT"));
                    part.Add(n);
                }
                if (p < parts.Count - 1 && part.Any(t => t.Is("ORDER") || t.Is("LIMIT")))
                    part = new List<T> { W("SELECT"), Op("*"), W("FROM"), Group(part) };
                if (p > 0) r.AddRange(joins[p - 1]);
                r.AddRange(part);
            }
            return r;
        }

        /// <summary>TRANSFORM value SELECT heads FROM ... GROUP BY ... PIVOT column: the grouped
        /// query with the pivot column and the value as its last two columns.</summary>
        static List<T> Transform(List<T> list)
        {
            int select = list.FindIndex(t => t.Is("SELECT"));
            int pivot = list.FindIndex(t => t.Is("PIVOT"));
            if (select < 0 || pivot < select)
                throw new OleDbException("Syntax error in TRANSFORM statement.", null);
            var value = list.GetRange(1, select - 1);
            if (value.Count > 2 && value[value.Count - 2].Is("AS")) value.RemoveRange(value.Count - 2, 2);
            var column = list.GetRange(pivot + 1, list.Count - pivot - 1);
            int inList = column.FindIndex(t => t.Is("IN"));
            // In Jet, PIVOT ... IN (list) fixes which pivot values become columns and in what
            // order; the list is dropped here, and JetCrosstab carries only the SQL.
            if (inList >= 0) column.RemoveRange(inList, column.Count - inList);
            var query = list.GetRange(select, pivot - select);
            int from = query.FindIndex(t => t.Is("FROM"));
            var added = new List<T> { Op(",") };
            added.AddRange(column);
            added.AddRange(new[] { W("AS"), new T(K.Name, "__pivot"), Op(",") });
            added.AddRange(value);
            added.AddRange(new[] { W("AS"), new T(K.Name, "__value") });
            query.InsertRange(from, added);
            int by = query.FindIndex(t => t.Is("GROUP"));
            int end = query.FindIndex(Math.Max(by, 0), t => t.Is("HAVING") || t.Is("ORDER"));
            if (end < 0) end = query.Count;
            var groupColumn = new List<T> { Op(",") };
            groupColumn.AddRange(column);
            query.InsertRange(end, groupColumn);
            return query;
        }
    }
}
