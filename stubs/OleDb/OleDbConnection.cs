// Stand-in for the Jet engine's OleDb provider: the connection to a herd database, which is an
// SQLite file at the Jet connection string's Data Source, opened through Mono.Data.Sqlite; with
// the exception, type and schema names of System.Data.OleDb that the program uses.
using System.Data.Common;
using System.IO;
using Mono.Data.Sqlite;

namespace System.Data.OleDb
{
    public sealed class OleDbConnection : DbConnection
    {
        static OleDbConnection() => JetFunctions.Register();

        string connectionString = "";
        SqliteConnection sqlite;

        public OleDbConnection() { }

        public OleDbConnection(string connectionString) => ConnectionString = connectionString;

        public override string ConnectionString
        {
            get => connectionString;
            set => connectionString = value ?? "";
        }

        public override string Database => "";

        /// <summary>The Data Source of the connection string, as the program wrote it.</summary>
        public override string DataSource
        {
            get
            {
                foreach (string pair in connectionString.Split(';'))
                {
                    int eq = pair.IndexOf('=');
                    if (eq > 0 && pair.Substring(0, eq).Trim().Equals("Data Source", StringComparison.OrdinalIgnoreCase))
                        return pair.Substring(eq + 1).Trim();
                }
                return "";
            }
        }

        public override string ServerVersion => "04.00.0000";

        public override ConnectionState State => sqlite == null ? ConnectionState.Closed : ConnectionState.Open;

        /// <summary>Opens the file as Jet would: a missing file is an error (the password part of the
        /// connection string is not used).</summary>
        public override void Open()
        {
            if (sqlite != null)
                throw new InvalidOperationException("The connection was not closed. The connection's current state is open.");
            string path = FilePath(DataSource);
            if (DataSource.Length == 0 || !File.Exists(path))
                throw new OleDbException("Could not find file '" + DataSource + "'.", null);
            var connection = new SqliteConnection("Data Source=" + path);
            try
            {
                connection.Open();
            }
            catch (Exception e)
            {
                connection.Dispose();
                throw new OleDbException(e.Message, e);
            }
            sqlite = connection;
            OnStateChange(new StateChangeEventArgs(ConnectionState.Closed, ConnectionState.Open));
        }

        public override void Close()
        {
            if (sqlite == null) return;
            sqlite.Dispose();
            sqlite = null;
            OnStateChange(new StateChangeEventArgs(ConnectionState.Open, ConnectionState.Closed));
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing) Close();
            base.Dispose(disposing);
        }

        public override void ChangeDatabase(string databaseName) =>
            throw new NotSupportedException("A Jet database file has no other database to change to.");

        protected override DbTransaction BeginDbTransaction(IsolationLevel isolationLevel) =>
            Sqlite.BeginTransaction(isolationLevel == IsolationLevel.Unspecified ? IsolationLevel.Serializable : isolationLevel);

        protected override DbCommand CreateDbCommand() => new OleDbCommand("", this);

        internal SqliteConnection Sqlite =>
            sqlite ?? throw new InvalidOperationException("The connection's current state is closed.");

        /// <summary>The Jet path as a real file path: '\' becomes '/', and a path like C:\DorvaVex\...
        /// lies under the current folder, as MONO_IOMAP=all reads it; each part of the path is
        /// matched without regard to case, since SQLite opens the file with the real names.</summary>
        internal static string FilePath(string jetPath)
        {
            string path = jetPath.Replace('\\', '/');
            if (!path.StartsWith("/")) path = Path.Combine(Directory.GetCurrentDirectory(), path);
            string current = "/";
            foreach (string part in path.Split(new[] { '/' }, StringSplitOptions.RemoveEmptyEntries))
            {
                string found = null;
                if (part != "." && part != ".." && Directory.Exists(current))
                    foreach (string entry in Directory.GetFileSystemEntries(current))
                    {
                        string name = Path.GetFileName(entry);
                        if (name == part) { found = entry; break; }
                        if (found == null && name.Equals(part, StringComparison.OrdinalIgnoreCase)) found = entry;
                    }
                current = found ?? Path.Combine(current, part);
            }
            return current;
        }

        /// <summary>The Columns schema rowset (the restrictions are catalog, schema, table, column),
        /// read from SQLite's table info of every table and view.</summary>
        public DataTable GetOleDbSchemaTable(Guid schema, object[] restrictions)
        {
            if (schema != OleDbSchemaGuid.Columns)
                throw new ArgumentException("The schema rowset " + schema + " is not given by this provider.");
            string tableWanted = restrictions != null && restrictions.Length > 2 ? restrictions[2] as string : null;
            string columnWanted = restrictions != null && restrictions.Length > 3 ? restrictions[3] as string : null;
            var result = new DataTable("Columns");
            result.Columns.Add("TABLE_NAME", typeof(string));
            result.Columns.Add("COLUMN_NAME", typeof(string));
            result.Columns.Add("ORDINAL_POSITION", typeof(long));
            result.Columns.Add("IS_NULLABLE", typeof(bool));
            var tables = new DataTable();
            using (var command = new SqliteCommand(
                "SELECT name FROM sqlite_master WHERE type IN ('table','view') AND name NOT LIKE 'sqlite%' ORDER BY name", Sqlite))
            using (var reader = command.ExecuteReader())
                tables.Load(reader);
            foreach (DataRow table in tables.Rows)
            {
                string name = (string)table[0];
                if (tableWanted != null && !name.Equals(tableWanted, StringComparison.OrdinalIgnoreCase)) continue;
                using (var command = new SqliteCommand("PRAGMA table_info([" + name + "])", Sqlite))
                using (var reader = command.ExecuteReader())
                    while (reader.Read())
                    {
                        string column = reader.GetString(1);
                        if (columnWanted != null && !column.Equals(columnWanted, StringComparison.OrdinalIgnoreCase)) continue;
                        result.Rows.Add(name, column, Convert.ToInt64(reader.GetValue(0)) + 1, Convert.ToInt64(reader.GetValue(3)) == 0);
                    }
            }
            return result;
        }
    }

    /// <summary>The error of a command or connection, as Jet reports it.</summary>
    public sealed class OleDbException : DbException
    {
        internal OleDbException(string message, Exception inner) : base(message, inner)
        {
            Source = "Microsoft JET Database Engine";
            HResult = unchecked((int)0x80004005);
        }
    }

    public static class OleDbSchemaGuid
    {
        public static readonly Guid Columns = new Guid("c8b52214-5cf3-11ce-ade5-00aa0044773d");
    }

    public enum OleDbType
    {
        Empty = 0,
        SmallInt = 2,
        Integer = 3,
        Single = 4,
        Double = 5,
        Currency = 6,
        Date = 7,
        Boolean = 11,
        Variant = 12,
        Decimal = 14,
        UnsignedTinyInt = 17,
        BigInt = 20,
        Binary = 128,
        WChar = 130,
        VarChar = 200,
        VarWChar = 202,
        LongVarWChar = 203,
    }
}
