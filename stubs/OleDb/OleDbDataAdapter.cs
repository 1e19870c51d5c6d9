// Stand-in for the Jet engine's OleDb provider: the data adapter and the command builder, which
// work as ADO.NET's (DbDataAdapter, DbCommandBuilder) over the stand-in's commands: Jet's [ ]
// quoting and positional ? parameters.
using System.Data.Common;

namespace System.Data.OleDb
{
    public sealed class OleDbDataAdapter : DbDataAdapter
    {
        public OleDbDataAdapter() { }

        public new OleDbCommand SelectCommand
        {
            get => (OleDbCommand)base.SelectCommand;
            set => base.SelectCommand = value;
        }

        public new OleDbCommand InsertCommand
        {
            get => (OleDbCommand)base.InsertCommand;
            set => base.InsertCommand = value;
        }

        public new OleDbCommand UpdateCommand
        {
            get => (OleDbCommand)base.UpdateCommand;
            set => base.UpdateCommand = value;
        }

        public new OleDbCommand DeleteCommand
        {
            get => (OleDbCommand)base.DeleteCommand;
            set => base.DeleteCommand = value;
        }

        /// <summary>Raised before each row is written; the command builder fills in its commands here.</summary>
        internal event EventHandler<RowUpdatingEventArgs> RowUpdating;

        protected override void OnRowUpdating(RowUpdatingEventArgs value) => RowUpdating?.Invoke(this, value);
    }

    public sealed class OleDbCommandBuilder : DbCommandBuilder
    {
        public OleDbCommandBuilder()
        {
            QuotePrefix = "[";
            QuoteSuffix = "]";
        }

        public OleDbCommandBuilder(OleDbDataAdapter adapter) : this() => DataAdapter = adapter;

        public new OleDbDataAdapter DataAdapter
        {
            get => (OleDbDataAdapter)base.DataAdapter;
            set => base.DataAdapter = value;
        }

        protected override void ApplyParameterInfo(DbParameter parameter, DataRow row, StatementType statementType, bool whereClause)
        {
            if (row["DataType"] is Type type)
                parameter.DbType = type == typeof(string) ? DbType.String
                    : type == typeof(bool) ? DbType.Boolean
                    : type == typeof(DateTime) ? DbType.DateTime
                    : type == typeof(byte) || type == typeof(short) || type == typeof(int) || type == typeof(long) ? DbType.Int32
                    : type == typeof(object) ? DbType.Object : DbType.Double;
        }

        protected override string GetParameterName(int parameterOrdinal) => "p" + parameterOrdinal;
        protected override string GetParameterName(string parameterName) => "@" + parameterName;
        protected override string GetParameterPlaceholder(int parameterOrdinal) => "?";

        void Handler(object sender, RowUpdatingEventArgs e) => RowUpdatingHandler(e);

        protected override void SetRowUpdatingHandler(DbDataAdapter adapter)
        {
            // Called with the new adapter before it becomes DataAdapter, and with the old one after.
            var jet = (OleDbDataAdapter)adapter;
            if (adapter == base.DataAdapter) jet.RowUpdating -= Handler;
            else jet.RowUpdating += Handler;
        }
    }
}
