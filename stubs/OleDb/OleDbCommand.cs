// Stand-in for the Jet engine's OleDb provider: the command, which translates its Jet SQL
// (JetSql.cs) and runs it on the connection's SQLite file, and its positional parameters.
using System.Collections;
using System.Collections.Generic;
using System.Data.Common;
using Mono.Data.Sqlite;

namespace System.Data.OleDb
{
    public sealed class OleDbCommand : DbCommand
    {
        string commandText = "";
        OleDbConnection connection;
        SqliteCommand running;
        readonly OleDbParameterCollection parameters = new OleDbParameterCollection();

        public OleDbCommand() { }

        public OleDbCommand(string commandText) => CommandText = commandText;

        public OleDbCommand(string commandText, OleDbConnection connection)
        {
            CommandText = commandText;
            this.connection = connection;
        }

        public override string CommandText
        {
            get => commandText;
            set => commandText = value ?? "";
        }

        public override int CommandTimeout { get; set; } = 30;
        /// <summary>
        /// CommandType is stored but never read, so StoredProcedure and TableDirect commands run
        /// their text as plain SQL in this stub. The real OleDbCommand acts on the command type it
        /// is given.
        /// </summary>
        public override CommandType CommandType { get; set; } = CommandType.Text;
        public override bool DesignTimeVisible { get; set; } = true;
        public override UpdateRowSource UpdatedRowSource { get; set; } = UpdateRowSource.Both;

        public new OleDbConnection Connection
        {
            get => connection;
            set => connection = value;
        }

        protected override DbConnection DbConnection
        {
            get => connection;
            set => connection = (OleDbConnection)value;
        }

        public new OleDbParameterCollection Parameters => parameters;
        protected override DbParameterCollection DbParameterCollection => parameters;
        /// <summary>
        /// The transaction set here is kept but never checked or handed to SQLite in this stub, so
        /// statements run inside whatever transaction the connection has open. The real
        /// OleDbCommand throws InvalidOperationException when its connection has a pending local
        /// transaction and the command's Transaction does not match it.
        /// </summary>
        protected override DbTransaction DbTransaction { get; set; }

        public override void Cancel() => running?.Cancel();

        /// <summary>Checks the statement as SQLite compiles it after translation (EXPLAIN compiles
        /// without running).</summary>
        public override void Prepare()
        {
            using (SqliteCommand command = Translate(out _))
            {
                command.CommandText = "EXPLAIN " + command.CommandText;
                Run(() => command.ExecuteReader().Dispose());
            }
        }

        protected override DbParameter CreateDbParameter() => new OleDbParameter();

        public override int ExecuteNonQuery()
        {
            using (SqliteCommand command = Translate(out _))
                return Run(command.ExecuteNonQuery);
        }

        /// <summary>The first column of the first row, or Nothing when there is no row.</summary>
        public override object ExecuteScalar()
        {
            using (OleDbDataReader reader = ExecuteReader())
                return reader.FieldCount > 0 && reader.Read() ? reader.GetValue(0) : null;
        }

        public new OleDbDataReader ExecuteReader() => ExecuteReader(CommandBehavior.Default);

        /// <summary>Runs any statement (UPDATE, INSERT and DELETE too) and reads all its rows at once,
        /// turning the rows of a crosstab into its columns.</summary>
        public new OleDbDataReader ExecuteReader(CommandBehavior behavior)
        {
            using (SqliteCommand command = Translate(out JetCrosstab crosstab))
            {
                SqliteDataReader sqlite = Run(() => command.ExecuteReader(
                    behavior & (CommandBehavior.SchemaOnly | CommandBehavior.KeyInfo)));
                OleDbDataReader reader;
                using (sqlite)
                    reader = Run(() => new OleDbDataReader(sqlite, behavior));
                if (crosstab != null) reader = reader.Pivot();
                if ((behavior & CommandBehavior.CloseConnection) != 0) reader.CloseWith(connection);
                return reader;
            }
        }

        protected override DbDataReader ExecuteDbDataReader(CommandBehavior behavior) => ExecuteReader(behavior);

        SqliteCommand Translate(out JetCrosstab crosstab)
        {
            if (connection == null)
                throw new InvalidOperationException("The Connection property has not been initialized.");
            SqliteConnection sqlite = connection.Sqlite;
            string sql = JetSql.Translate(commandText, out crosstab, out int markers);
            if (markers > parameters.Count)
                throw new OleDbException("No value given for one or more required parameters.", null);
            var command = running = new SqliteCommand(sql, sqlite);
            for (int i = 0; i < markers; i++)
                command.Parameters.Add(new SqliteParameter { Value = parameters[i].SqliteValue() });
            return command;
        }

        /// <summary>Runs one step on SQLite; its errors come out as OleDbException.</summary>
        T Run<T>(Func<T> step)
        {
            try
            {
                return step();
            }
            catch (Exception e) when (e is SqliteException || e is InvalidCastException || e is FormatException)
            {
                throw new OleDbException(e.Message, e);
            }
        }

        void Run(Action step) => Run(() => { step(); return 0; });
    }

    public sealed class OleDbParameter : DbParameter
    {
        OleDbType? type;
        string name = "", sourceColumn = "";

        public OleDbParameter() { }

        public OleDbParameter(string name, object value)
        {
            ParameterName = name;
            Value = value;
        }

        public OleDbParameter(string name, OleDbType type, int size = 0, string sourceColumn = "")
        {
            ParameterName = name;
            OleDbType = type;
            Size = size;
            SourceColumn = sourceColumn;
        }

        /// <summary>The type given, else the one that the value's own type stands for.</summary>
        public OleDbType OleDbType
        {
            get
            {
                if (type.HasValue) return type.Value;
                switch (Value)
                {
                    case string _: return OleDbType.VarWChar;
                    case bool _: return OleDbType.Boolean;
                    case byte _: return OleDbType.UnsignedTinyInt;
                    case short _: return OleDbType.SmallInt;
                    case int _: return OleDbType.Integer;
                    case long _: return OleDbType.BigInt;
                    case float _: return OleDbType.Single;
                    case double _: return OleDbType.Double;
                    case decimal _: return OleDbType.Decimal;
                    // A DateTime value gives Date in this stub. The real OleDbParameter infers
                    // DBTimeStamp for a DateTime.
                    case DateTime _: return OleDbType.Date;
                    default: return OleDbType.Variant;
                }
            }
            set => type = value;
        }

        static readonly Dictionary<OleDbType, DbType> DbTypes = new Dictionary<OleDbType, DbType>
        {
            { OleDbType.VarWChar, DbType.String }, { OleDbType.WChar, DbType.StringFixedLength },
            { OleDbType.VarChar, DbType.AnsiString }, { OleDbType.LongVarWChar, DbType.String },
            { OleDbType.Boolean, DbType.Boolean }, { OleDbType.UnsignedTinyInt, DbType.Byte },
            { OleDbType.SmallInt, DbType.Int16 }, { OleDbType.Integer, DbType.Int32 }, { OleDbType.BigInt, DbType.Int64 },
            { OleDbType.Single, DbType.Single }, { OleDbType.Double, DbType.Double }, { OleDbType.Currency, DbType.Currency },
            { OleDbType.Decimal, DbType.Decimal }, { OleDbType.Date, DbType.DateTime }, { OleDbType.Binary, DbType.Binary },
            { OleDbType.Variant, DbType.Object }, { OleDbType.Empty, DbType.Object },
        };

        public override DbType DbType
        {
            get => DbTypes.TryGetValue(OleDbType, out DbType t) ? t : DbType.Object;
            set
            {
                foreach (var pair in DbTypes)
                    if (pair.Value == value) { OleDbType = pair.Key; return; }
                OleDbType = OleDbType.Variant;
            }
        }

        public override void ResetDbType() => type = null;
        /// <summary>
        /// Direction is stored but never used, so Output, InputOutput and ReturnValue parameters
        /// are never filled after a command runs in this stub. The real provider writes values back
        /// into such parameters.
        /// </summary>
        public override ParameterDirection Direction { get; set; } = ParameterDirection.Input;
        public override bool IsNullable { get; set; }
        public override string ParameterName { get => name; set => name = value ?? ""; }
        public override int Size { get; set; }
        public override string SourceColumn { get => sourceColumn; set => sourceColumn = value ?? ""; }
        public override bool SourceColumnNullMapping { get; set; }
        public override DataRowVersion SourceVersion { get; set; } = DataRowVersion.Current;
        public override object Value { get; set; }

        /// <summary>The value as Jet would store it for the parameter's type: text, whole number,
        /// number, -1/0 for Yes/No and the OLE day number for a date.</summary>
        internal object SqliteValue()
        {
            object v = Value;
            if (v == null || v is DBNull) return DBNull.Value;
            switch (OleDbType)
            {
                case OleDbType.VarWChar: case OleDbType.WChar: case OleDbType.VarChar: case OleDbType.LongVarWChar:
                    return JetFunctions.Text(v).Replace('\0', JetFunctions.NulMark);
                case OleDbType.UnsignedTinyInt: case OleDbType.SmallInt: case OleDbType.Integer: case OleDbType.BigInt:
                    double? whole = JetFunctions.Number(v);
                    if (whole == null) throw new OleDbException("Data type mismatch in criteria expression.", null);
                    return (long)Math.Round(whole.Value, MidpointRounding.ToEven);
                case OleDbType.Single: case OleDbType.Double: case OleDbType.Currency: case OleDbType.Decimal:
                    return JetFunctions.Number(v) ?? throw new OleDbException("Data type mismatch in criteria expression.", null);
                case OleDbType.Boolean:
                    return Convert.ToBoolean(v) ? -1L : 0L;
                case OleDbType.Date:
                    return v is DateTime d ? d.ToOADate() : JetFunctions.Number(v) ?? (object)JetFunctions.Text(v);
                default:
                    return v is string s ? s.Replace('\0', JetFunctions.NulMark) : v;
            }
        }
    }

    /// <summary>The parameters of a command, bound by position to its ? markers as Jet does; the
    /// names are not used for binding.</summary>
    public sealed class OleDbParameterCollection : DbParameterCollection
    {
        readonly List<OleDbParameter> items = new List<OleDbParameter>();

        public new OleDbParameter this[int index]
        {
            get => items[index];
            set => items[index] = value;
        }

        public new OleDbParameter this[string name]
        {
            get => items[IndexOfName(name)];
            set => items[IndexOfName(name)] = value;
        }

        public OleDbParameter Add(OleDbParameter parameter)
        {
            // No check is made here, so null and a parameter already held by another collection
            // are both accepted in this stub. The real OleDbParameterCollection throws for both. A
            // null item would later fail with NullReferenceException when a command binds its
            // markers.
            items.Add(parameter);
            return parameter;
        }

        public OleDbParameter Add(string name, OleDbType type) => Add(new OleDbParameter(name, type));
        public OleDbParameter Add(string name, OleDbType type, int size) => Add(new OleDbParameter(name, type, size));
        public OleDbParameter Add(string name, OleDbType type, int size, string sourceColumn) => Add(new OleDbParameter(name, type, size, sourceColumn));
        public OleDbParameter AddWithValue(string name, object value) => Add(new OleDbParameter(name, value));

        int IndexOfName(string name)
        {
            int i = IndexOf(name);
            if (i < 0) throw new IndexOutOfRangeException("No parameter named '" + name + "'.");
            return i;
        }

        public override int Count => items.Count;
        public override object SyncRoot => ((ICollection)items).SyncRoot;
        public override int Add(object value) { items.Add((OleDbParameter)value); return items.Count - 1; }
        public override void AddRange(Array values) { foreach (object v in values) Add(v); }
        public override void Clear() => items.Clear();
        public override bool Contains(object value) => items.Contains(value as OleDbParameter);
        public override bool Contains(string value) => IndexOf(value) >= 0;
        public override void CopyTo(Array array, int index) => ((ICollection)items).CopyTo(array, index);
        public override IEnumerator GetEnumerator() => items.GetEnumerator();
        protected override DbParameter GetParameter(int index) => items[index];
        protected override DbParameter GetParameter(string name) => this[name];
        public override int IndexOf(object value) => items.IndexOf(value as OleDbParameter);
        public override int IndexOf(string name) => items.FindIndex(p => string.Equals(p.ParameterName, name, StringComparison.OrdinalIgnoreCase));
        public override void Insert(int index, object value) => items.Insert(index, (OleDbParameter)value);
        public override void Remove(object value) => items.Remove(value as OleDbParameter);
        public override void RemoveAt(int index) => items.RemoveAt(index);
        public override void RemoveAt(string name) => items.RemoveAt(IndexOfName(name));
        protected override void SetParameter(int index, DbParameter value) => items[index] = (OleDbParameter)value;
        protected override void SetParameter(string name, DbParameter value) => items[IndexOfName(name)] = (OleDbParameter)value;
    }
}
