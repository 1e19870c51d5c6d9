// Stand-in for the Jet engine's OleDb provider: the data reader. It reads all the rows of the
// SQLite statement at once (so the statement holds no lock once the command returns) and gives
// each column the type Jet would: from the column's declared type, else from its values; and the
// Get methods convert as Jet's reader does (GetBoolean on -1/0, GetString on a number...).
using System.Collections;
using System.Collections.Generic;
using System.Data.Common;
using System.Globalization;
using System.Linq;
using Mono.Data.Sqlite;

namespace System.Data.OleDb
{
    public sealed class OleDbDataReader : DbDataReader
    {
        readonly string[] names;
        readonly string[] declared;
        readonly Type[] types;
        readonly List<object[]> rows;
        readonly int recordsAffected;
        readonly DataTable keyInfo;
        int position = -1;
        bool closed;
        OleDbConnection closeWith;

        internal OleDbDataReader(SqliteDataReader reader, CommandBehavior behavior)
        {
            int count = reader.VisibleFieldCount;
            names = new string[count];
            declared = new string[count];
            for (int i = 0; i < count; i++)
            {
                names[i] = reader.GetName(i);
                declared[i] = reader.GetDataTypeName(i) ?? "";
            }
            if ((behavior & CommandBehavior.KeyInfo) != 0 && count > 0)
                keyInfo = reader.GetSchemaTable();
            rows = new List<object[]>();
            if ((behavior & CommandBehavior.SchemaOnly) == 0)
                while (reader.Read())
                {
                    var row = new object[count];
                    for (int i = 0; i < count; i++) row[i] = Raw(reader, i, declared[i]);
                    rows.Add(row);
                }
            recordsAffected = reader.RecordsAffected;
            types = new Type[count];
            for (int i = 0; i < count; i++)
            {
                types[i] = JetType(declared[i]) ?? TypeOfValues(i);
                foreach (object[] row in rows) row[i] = As(row[i], types[i]);
            }
        }

        OleDbDataReader(string[] names, Type[] types, List<object[]> rows)
        {
            this.names = names;
            this.types = types;
            this.rows = rows;
            declared = names.Select(n => "").ToArray();
            recordsAffected = -1;
        }

        internal void CloseWith(OleDbConnection connection) => closeWith = connection;

        /// <summary>The value as SQLite stored it (Mono.Data.Sqlite reads through the declared type,
        /// which a stored value need not have).</summary>
        static object Raw(SqliteDataReader reader, int i, string declared)
        {
            if (reader.IsDBNull(i)) return DBNull.Value;
            string d = declared.ToUpperInvariant();
            var order = new List<Func<int, object>>();
            if (d.Length == 0) order.Add(reader.GetValue);
            if (d.Contains("CHAR") || d.Contains("TEXT") || d.Contains("MEMO") || d.Contains("CLOB")) order.Add(reader.GetString);
            if (d.Contains("REAL") || d.Contains("DOUB") || d.Contains("FLOA") || d.Contains("SINGLE")) order.Add(j => reader.GetDouble(j));
            order.Add(j => reader.GetInt64(j));
            order.Add(j => reader.GetDouble(j));
            order.Add(reader.GetString);
            foreach (var read in order)
            {
                try { return read(i); }
                catch (InvalidCastException) { }
                catch (FormatException) { }
            }
            return reader.GetValue(i);
        }

        /// <summary>The type Jet gives a column of this declared type (null when none is declared).</summary>
        static Type JetType(string declared)
        {
            string d = declared.ToUpperInvariant();
            if (d.Length == 0) return null;
            if (d.Contains("CHAR") || d.Contains("TEXT") || d.Contains("MEMO") || d.Contains("CLOB") || d.Contains("STRING")) return typeof(string);
            if (d.Contains("BIT") || d.Contains("BOOL") || d.Contains("YESNO") || d.Contains("LOGICAL")) return typeof(bool);
            if (d.Contains("BYTE") || d.Contains("TINYINT")) return typeof(byte);
            if (d.Contains("SMALLINT") || d.Contains("SHORT")) return typeof(short);
            if (d.Contains("BIGINT")) return typeof(long);
            if (d.Contains("INT") || d.Contains("LONG") || d.Contains("COUNTER") || d.Contains("AUTOINCREMENT")) return typeof(int);
            if (d.Contains("SINGLE")) return typeof(float);
            if (d.Contains("REAL") || d.Contains("DOUB") || d.Contains("FLOA")) return typeof(double);
            if (d.Contains("CURRENCY") || d.Contains("MONEY") || d.Contains("DEC") || d.Contains("NUMERIC")) return typeof(decimal);
            if (d.Contains("DATE") || d.Contains("TIME")) return typeof(DateTime);
            return null;
        }

        /// <summary>An expression column is text when any value is text, else a number.</summary>
        Type TypeOfValues(int i)
        {
            var values = rows.Select(r => r[i]).Where(v => !(v is DBNull)).ToList();
            if (values.Count == 0) return typeof(object);
            if (values.Any(v => v is string)) return typeof(string);
            if (values.Any(v => v is double)) return typeof(double);
            if (values.All(v => v is long l && l >= int.MinValue && l <= int.MaxValue)) return typeof(int);
            return values.All(v => v is long) ? typeof(long) : typeof(object);
        }

        /// <summary>A stored value as a value of the column's type; one that does not fit is Null.</summary>
        static object As(object v, Type type)
        {
            if (v is DBNull || type == typeof(object)) return v is string s0 ? s0.Replace(JetFunctions.NulMark, '\0') : v;
            try
            {
                if (type == typeof(string)) return JetFunctions.Text(v).Replace(JetFunctions.NulMark, '\0');
                if (type == typeof(bool))
                    return v is string s && JetFunctions.Number(s) == null ? bool.Parse(s) : (JetFunctions.Number(v) ?? 0) != 0;
                if (type == typeof(DateTime))
                    return v is string text ? DateTime.Parse(text, CultureInfo.InvariantCulture) : DateTime.FromOADate(Convert.ToDouble(v, CultureInfo.InvariantCulture));
                if (v is string number)
                    v = JetFunctions.Number(number) ?? throw new FormatException();
                if (type == typeof(byte) || type == typeof(short) || type == typeof(int) || type == typeof(long))
                    v = Math.Round(Convert.ToDouble(v, CultureInfo.InvariantCulture), MidpointRounding.ToEven);
                return Convert.ChangeType(v, type, CultureInfo.InvariantCulture);
            }
            catch (Exception e) when (e is FormatException || e is InvalidCastException || e is OverflowException)
            {
                return DBNull.Value;
            }
        }

        /// <summary>The crosstab of a TRANSFORM: the grouped rows (row headings, pivot value, cell)
        /// become one row per row heading and one column per pivot value, in ascending order.</summary>
        internal OleDbDataReader Pivot()
        {
            int heads = names.Length - 2;
            var columns = rows.Select(r => r[heads]).Where(v => !(v is DBNull)).Select(JetFunctions.Text)
                              .Distinct(StringComparer.OrdinalIgnoreCase).OrderBy(c => c, StringComparer.OrdinalIgnoreCase).ToList();
            var result = new List<object[]>();
            var byHeads = new Dictionary<string, object[]>();
            foreach (object[] row in rows)
            {
                string key = string.Join("\u0001", row.Take(heads).Select(v => JetFunctions.Text(v) ?? "\u0002"));
                if (!byHeads.TryGetValue(key, out object[] line))
                {
                    line = row.Take(heads).Concat(columns.Select(c => (object)DBNull.Value)).ToArray();
                    byHeads.Add(key, line);
                    result.Add(line);
                }
                if (!(row[heads] is DBNull))
                    line[heads + columns.FindIndex(c => c.Equals(JetFunctions.Text(row[heads]), StringComparison.OrdinalIgnoreCase))] = row[heads + 1];
            }
            return new OleDbDataReader(names.Take(heads).Concat(columns).ToArray(),
                types.Take(heads).Concat(columns.Select(c => types[heads + 1])).ToArray(), result);
        }

        object Field(int i)
        {
            if (closed) throw new InvalidOperationException("Invalid attempt to read when the reader is closed.");
            if (position < 0 || position >= rows.Count) throw new InvalidOperationException("No data exists for the row/column.");
            return rows[position][i];
        }

        /// <summary>
        /// Reading a closed reader gives false in this stub, unlike OleDbDataReader, which throws
        /// InvalidOperationException.
        /// </summary>
        public override bool Read() => !closed && ++position < rows.Count;
        public override bool NextResult() => false;
        public override int Depth => 0;
        public override int FieldCount => names.Length;
        public override bool HasRows => rows.Count > 0;
        public override bool IsClosed => closed;
        public override int RecordsAffected => recordsAffected;

        public override void Close()
        {
            closed = true;
            closeWith?.Close();
        }

        public override string GetName(int i) => names[i];
        /// <summary>
        /// This gives the SQLite declared type, or the CLR type's name when none was declared (for
        /// example "String" or "Int32"). OleDbDataReader gives OLE DB type names instead, such as
        /// "DBTYPE_WVARCHAR" or "DBTYPE_I4".
        /// </summary>
        public override string GetDataTypeName(int i) => declared[i].Length > 0 ? declared[i] : types[i].Name;
        public override Type GetFieldType(int i) => types[i];

        public override int GetOrdinal(string name)
        {
            int i = Array.IndexOf(names, name);
            if (i < 0) i = Array.FindIndex(names, n => n.Equals(name, StringComparison.OrdinalIgnoreCase));
            if (i < 0) throw new IndexOutOfRangeException(name);
            return i;
        }

        public override object this[int i] => GetValue(i);
        public override object this[string name] => GetValue(GetOrdinal(name));
        public override object GetValue(int i) => Field(i);
        public override bool IsDBNull(int i) => Field(i) is DBNull;

        public override int GetValues(object[] values)
        {
            int n = Math.Min(values.Length, FieldCount);
            for (int i = 0; i < n; i++) values[i] = Field(i);
            return n;
        }

        T Get<T>(int i)
        {
            object v = Field(i);
            if (v is DBNull) throw new InvalidCastException("The value of column " + names[i] + " is Null.");
            return (T)As(v is bool b && typeof(T) != typeof(bool) && typeof(T) != typeof(string) ? (b ? -1 : 0) : v, typeof(T));
        }

        public override bool GetBoolean(int i) => Get<bool>(i);
        public override byte GetByte(int i) => Get<byte>(i);
        public override short GetInt16(int i) => Get<short>(i);
        public override int GetInt32(int i) => Get<int>(i);
        public override long GetInt64(int i) => Get<long>(i);
        public override float GetFloat(int i) => Get<float>(i);
        public override double GetDouble(int i) => Get<double>(i);
        public override decimal GetDecimal(int i) => Get<decimal>(i);
        public override DateTime GetDateTime(int i) => Get<DateTime>(i);
        public override string GetString(int i) => Get<string>(i);
        public override char GetChar(int i) => GetString(i)[0];
        public override Guid GetGuid(int i) => new Guid(GetString(i));

        public override long GetBytes(int i, long offset, byte[] buffer, int bufferOffset, int length)
        {
            var data = (byte[])Field(i);
            if (buffer == null) return data.Length;
            int n = (int)Math.Max(0, Math.Min(length, data.Length - offset));
            Array.Copy(data, offset, buffer, bufferOffset, n);
            return n;
        }

        public override long GetChars(int i, long offset, char[] buffer, int bufferOffset, int length)
        {
            string s = GetString(i);
            if (buffer == null) return s.Length;
            int n = (int)Math.Max(0, Math.Min(length, s.Length - offset));
            s.CopyTo((int)offset, buffer, bufferOffset, n);
            return n;
        }

        public override IEnumerator GetEnumerator() => new DbEnumerator(this);

        /// <summary>SQLite's own description of the columns when the command asked for key
        /// information (as the command builder does), with Jet's column types; else a plain one.</summary>
        public override DataTable GetSchemaTable()
        {
            var table = keyInfo?.Copy();
            if (table != null)
            {
                for (int r = table.Rows.Count - 1; r >= 0; r--)
                    if (table.Columns.Contains("IsHidden") && table.Rows[r]["IsHidden"] is bool hidden && hidden)
                        table.Rows.RemoveAt(r);
                for (int r = 0; r < table.Rows.Count && r < types.Length; r++) table.Rows[r]["DataType"] = types[r];
                return table;
            }
            // Without key information, the stub's schema table has only these seven columns.
            // ColumnSize is always -1, AllowDBNull is always true and IsKey is always false.
            // OleDbDataReader's schema table also has columns such as NumericPrecision, IsUnique,
            // IsAutoIncrement and BaseTableName, and it fills them from the provider.
            table = new DataTable("SchemaTable");
            table.Columns.Add("ColumnName", typeof(string));
            table.Columns.Add("ColumnOrdinal", typeof(int));
            table.Columns.Add("ColumnSize", typeof(int));
            table.Columns.Add("DataType", typeof(Type));
            table.Columns.Add("AllowDBNull", typeof(bool));
            table.Columns.Add("IsKey", typeof(bool));
            table.Columns.Add("BaseColumnName", typeof(string));
            for (int i = 0; i < names.Length; i++)
                table.Rows.Add(names[i], i, -1, types[i], true, false, names[i]);
            return table;
        }
    }
}
