// Stand-in for the Jet engine's OleDb provider: the Access functions that the program's SQL calls,
// registered in SQLite (Mono.Data.Sqlite) under the JET_ names that JetSql.cs gives them, plus
// JETCAT for Jet's & operator. Null in gives Null out, as in Jet; a value Jet would reject
// (a bad number, a start before the text) also gives Null.
using System.Globalization;
using System.Text;
using Mono.Data.Sqlite;

namespace System.Data.OleDb
{
    internal static class JetFunctions
    {
        /// <summary>Mono.Data.Sqlite cuts text at a NUL character, so Chr(0) travels as this mark
        /// and the reader turns it back into Chr(0).</summary>
        internal const char NulMark = '\uE000';

        static bool registered;

        internal static void Register()
        {
            if (registered) return;
            registered = true;
            foreach (Type t in typeof(JetFunctions).GetNestedTypes(Reflection.BindingFlags.NonPublic))
                if (typeof(SqliteFunction).IsAssignableFrom(t))
                    SqliteFunction.RegisterFunction(t);
        }

        static bool IsNull(object v) => v == null || v is DBNull;

        /// <summary>A value as Jet writes it as text (CStr).</summary>
        internal static string Text(object v)
        {
            if (IsNull(v)) return null;
            if (v is string s) return s;
            if (v is double d) return d.ToString(CultureInfo.CurrentCulture);
            if (v is bool b) return b ? "True" : "False";
            if (v is DateTime dt) return dt.ToString(CultureInfo.CurrentCulture);
            return Convert.ToString(v, CultureInfo.CurrentCulture);
        }

        /// <summary>A value as a number, or null when Jet could not read it as one.</summary>
        internal static double? Number(object v)
        {
            if (IsNull(v)) return null;
            if (v is string s)
            {
                if (double.TryParse(s, NumberStyles.Float, CultureInfo.CurrentCulture, out double c)) return c;
                if (double.TryParse(s, NumberStyles.Float, CultureInfo.InvariantCulture, out double i)) return i;
                return null;
            }
            if (v is DateTime d) return d.ToOADate();
            try { return Convert.ToDouble(v, CultureInfo.InvariantCulture); }
            catch (Exception) { return null; }
        }

        [SqliteFunction(Name = "JETCAT", Arguments = -1, FuncType = FunctionType.Scalar)]
        sealed class JetCat : SqliteFunction
        {
            public override object Invoke(object[] args)
            {
                var sb = new StringBuilder();
                bool any = false;
                foreach (object a in args)
                {
                    if (IsNull(a)) continue;
                    any = true;
                    sb.Append(Text(a));
                }
                return any ? sb.ToString() : (object)DBNull.Value;
            }
        }

        [SqliteFunction(Name = "JET_MID", Arguments = -1, FuncType = FunctionType.Scalar)]
        sealed class Mid : SqliteFunction
        {
            public override object Invoke(object[] args)
            {
                string s = Text(args[0]);
                double? start = Number(args[1]);
                double? length = args.Length > 2 ? Number(args[2]) : int.MaxValue;
                if (s == null || start == null || length == null || start < 1 || length < 0) return DBNull.Value;
                int from = (int)start.Value - 1;
                if (from >= s.Length) return "";
                return s.Substring(from, (int)Math.Min(length.Value, s.Length - from));
            }
        }

        [SqliteFunction(Name = "JET_INSTR", Arguments = -1, FuncType = FunctionType.Scalar)]
        sealed class InStr : SqliteFunction
        {
            public override object Invoke(object[] args)
            {
                // Jet's InStr takes a fourth argument that chooses binary, case-sensitive, or text
                // comparison; this stub ignores any fourth argument and always compares ignoring
                // case.
                int first = args.Length > 2 ? 1 : 0;
                double? start = first == 1 ? Number(args[0]) : 1;
                string s = Text(args[first]), find = Text(args[first + 1]);
                if (s == null || find == null || start == null || start < 1) return DBNull.Value;
                if (start > s.Length) return 0L;
                return (long)(s.IndexOf(find, (int)start.Value - 1, StringComparison.OrdinalIgnoreCase) + 1);
            }
        }

        [SqliteFunction(Name = "JET_LEFT", Arguments = 2, FuncType = FunctionType.Scalar)]
        sealed class Left : SqliteFunction
        {
            public override object Invoke(object[] args)
            {
                string s = Text(args[0]);
                double? n = Number(args[1]);
                if (s == null || n == null || n < 0) return DBNull.Value;
                return s.Substring(0, (int)Math.Min(n.Value, s.Length));
            }
        }

        [SqliteFunction(Name = "JET_RIGHT", Arguments = 2, FuncType = FunctionType.Scalar)]
        sealed class Right : SqliteFunction
        {
            public override object Invoke(object[] args)
            {
                string s = Text(args[0]);
                double? n = Number(args[1]);
                if (s == null || n == null || n < 0) return DBNull.Value;
                int count = (int)Math.Min(n.Value, s.Length);
                return s.Substring(s.Length - count);
            }
        }

        [SqliteFunction(Name = "JET_LEN", Arguments = 1, FuncType = FunctionType.Scalar)]
        sealed class Len : SqliteFunction
        {
            public override object Invoke(object[] args)
            {
                string s = Text(args[0]);
                return s == null ? (object)DBNull.Value : (long)s.Length;
            }
        }

        [SqliteFunction(Name = "JET_CLNG", Arguments = 1, FuncType = FunctionType.Scalar)]
        sealed class CLng : SqliteFunction
        {
            public override object Invoke(object[] args)
            {
                double? d = Number(args[0]);
                // Jet's CLng raises an overflow error outside the 32-bit Long range, while this
                // returns a 64-bit integer with no range check.
                return d == null ? (object)DBNull.Value : (long)Math.Round(d.Value, MidpointRounding.ToEven);
            }
        }

        [SqliteFunction(Name = "JET_CSTR", Arguments = 1, FuncType = FunctionType.Scalar)]
        sealed class CStr : SqliteFunction
        {
            public override object Invoke(object[] args) => Text(args[0]) ?? (object)DBNull.Value;
        }

        [SqliteFunction(Name = "JET_CDBL", Arguments = 1, FuncType = FunctionType.Scalar)]
        sealed class CDbl : SqliteFunction
        {
            public override object Invoke(object[] args)
            {
                double? d = Number(args[0]);
                return d == null ? (object)DBNull.Value : d.Value;
            }
        }

        /// <summary>CDate gives the date as Jet keeps it: its OLE day number.</summary>
        [SqliteFunction(Name = "JET_CDATE", Arguments = 1, FuncType = FunctionType.Scalar)]
        sealed class CDate : SqliteFunction
        {
            public override object Invoke(object[] args)
            {
                double? d = Number(args[0]);
                if (d == null && args[0] is string s
                    && DateTime.TryParse(s, CultureInfo.CurrentCulture, DateTimeStyles.None, out DateTime date))
                    d = date.ToOADate();
                return d == null ? (object)DBNull.Value : d.Value;
            }
        }

        /// <summary>Date(): today as an OLE day number.</summary>
        [SqliteFunction(Name = "JET_DATE", Arguments = 0, FuncType = FunctionType.Scalar)]
        sealed class Today : SqliteFunction
        {
            public override object Invoke(object[] args) => DateTime.Today.ToOADate();
        }

        /// <summary>Format(date, 'dd-mm-yyyy'): Access date codes, where m is the month.</summary>
        [SqliteFunction(Name = "JET_FORMAT", Arguments = 2, FuncType = FunctionType.Scalar)]
        sealed class Format : SqliteFunction
        {
            public override object Invoke(object[] args)
            {
                double? d = Number(args[0]);
                string format = Text(args[1]);
                if (d == null) return IsNull(args[0]) ? (object)DBNull.Value : Text(args[0]);
                if (string.IsNullOrEmpty(format)) return Text(args[0]);
                DateTime date = DateTime.FromOADate(d.Value);
                var sb = new StringBuilder();
                for (int i = 0; i < format.Length;)
                {
                    char c = char.ToLowerInvariant(format[i]);
                    int run = 1;
                    while (i + run < format.Length && char.ToLowerInvariant(format[i + run]) == c) run++;
                    // Jet's Format also applies named formats and number patterns, and spells out
                    // month and weekday names for mmm, mmmm, ddd and dddd. This stub reads any
                    // numeric first argument as a date, prints the month and day as two digits for
                    // any run of two or more, and copies other letters such as h or n unchanged.
                    switch (c)
                    {
                        case 'y': sb.Append(run >= 4 ? date.ToString("yyyy") : date.ToString("yy")); break;
                        case 'm': sb.Append(run >= 2 ? date.Month.ToString("00") : date.Month.ToString()); break;
                        case 'd': sb.Append(run >= 2 ? date.Day.ToString("00") : date.Day.ToString()); break;
                        default: sb.Append(format, i, run); break;
                    }
                    i += run;
                }
                return sb.ToString();
            }
        }

        [SqliteFunction(Name = "JET_ROUND", Arguments = -1, FuncType = FunctionType.Scalar)]
        sealed class Round : SqliteFunction
        {
            public override object Invoke(object[] args)
            {
                double? d = Number(args[0]);
                double? places = args.Length > 1 ? Number(args[1]) : 0;
                if (d == null || places == null) return DBNull.Value;
                return Math.Round(d.Value, (int)places.Value, MidpointRounding.ToEven);
            }
        }

        [SqliteFunction(Name = "JET_CHR", Arguments = 1, FuncType = FunctionType.Scalar)]
        sealed class Chr : SqliteFunction
        {
            public override object Invoke(object[] args)
            {
                double? n = Number(args[0]);
                if (n == null) return DBNull.Value;
                // Jet's Chr maps codes 128 to 255 through the ANSI code page and rejects codes
                // outside its range, while this casts any number straight to a UTF-16 character,
                // so such codes can give other characters.
                return n == 0 ? NulMark.ToString() : ((char)(int)n.Value).ToString();
            }
        }

        /// <summary>Last(x): the value of the group's last row.</summary>
        [SqliteFunction(Name = "JET_LAST", Arguments = 1, FuncType = FunctionType.Aggregate)]
        sealed class Last : SqliteFunction
        {
            public override void Step(object[] args, int stepNumber, ref object contextData)
            {
                contextData = args[0] ?? DBNull.Value;
            }

            public override object Final(object contextData) => contextData ?? DBNull.Value;
        }
    }
}
