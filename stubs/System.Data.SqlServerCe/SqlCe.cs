// Stand-in for SQL Server Compact's ADO.NET provider (System.Data.SqlServerCe), which no package
// registry serves. The database files are SQLite files; every call is handed on to Mono's
// Mono.Data.Sqlite. Only the types and members the suite calls. File passwords and other SQL CE
// connection options are ignored ("File Mode = Read Only" opens the file read-only).
// The SQL CE forms the suite's SQL uses are turned into SQLite's before a command runs:
//   WITH(NOLOCK)                              dropped
//   INFORMATION_SCHEMA.TABLES                 a view of sqlite_master with a TABLE_NAME column
//   WHERE ... col = 'True' / 'False'          col IN (1, 'True') / col IN (0, 'False') (bit columns)
//   ALTER TABLE t ADD PRIMARY KEY (c)         CREATE UNIQUE INDEX on t (c)
//   CommandType.TableDirect "t"               SELECT * FROM [t]
using System.Collections;
using System.Collections.Generic;
using System.Data.Common;
using System.IO;
using System.Text.RegularExpressions;
using Mono.Data.Sqlite;

namespace System.Data.SqlServerCe
{
    /// <summary>
    /// SQL CE's provider classes are mapped onto Mono.Data.Sqlite here. An open SqlCeConnection
    /// owns one SqliteConnection until it is closed. Every ExecuteNonQuery, ExecuteScalar or
    /// ExecuteReader call builds a new SqliteCommand from the translated text and the parameters'
    /// values at that moment. That command is disposed after the call, or for a reader when the
    /// reader closes. SQLite errors come back as SqlCeException carrying the SQLite message and the
    /// original exception as inner exception, not SQL CE's native error numbers or error
    /// collection.
    /// </summary>
    public class SqlCeException : DbException
    {
        public SqlCeException(string message) : base(message) { }
        public SqlCeException(string message, Exception innerException) : base(message, innerException) { }
    }

    internal static class SqlCeSyntax
    {
        private static readonly Regex NoLock = new Regex(@"\s*WITH\s*\(\s*NOLOCK\s*\)", RegexOptions.IgnoreCase);
        private static readonly Regex Tables = new Regex(@"INFORMATION_SCHEMA\.TABLES", RegexOptions.IgnoreCase);
        private static readonly Regex BitTest = new Regex(@"(\[[^\]]+\]|\w+)\s*=\s*'(True|False)'", RegexOptions.IgnoreCase);
        private static readonly Regex AddKey = new Regex(@"^\s*ALTER\s+TABLE\s+\[?(\w+)\]?\s+ADD\s+PRIMARY\s+KEY\s*(\(.*\))\s*$", RegexOptions.IgnoreCase | RegexOptions.Singleline);
        private static readonly Regex Where = new Regex(@"\bWHERE\b", RegexOptions.IgnoreCase);

        public static string ToSqlite(string sql)
        {
            if (string.IsNullOrEmpty(sql)) return sql;
            Match key = AddKey.Match(sql);
            // The key becomes a unique index named PK_ followed by the table name. Unlike a SQL CE
            // primary key, its columns still accept NULL, and SQLite lets several rows hold NULL
            // in them.
            if (key.Success)
                return "CREATE UNIQUE INDEX [PK_" + key.Groups[1].Value + "] ON [" + key.Groups[1].Value + "] " + key.Groups[2].Value;
            sql = NoLock.Replace(sql, string.Empty);
            sql = Tables.Replace(sql, "(SELECT name COLLATE NOCASE AS TABLE_NAME FROM sqlite_master WHERE type = 'table')");
            Match where = Where.Match(sql);
            // Bit comparisons are rewritten only in a statement that starts with SELECT, and only
            // from its first WHERE onward. So "SELECT * FROM t WHERE [Active] = 'True'" ends in
            // "[Active] IN (1, 'True')". An UPDATE or DELETE, or a JOIN ON clause before the
            // WHERE, keeps col = 'True' as written, where SQL CE would compare the bit value.
            if (where.Success && sql.TrimStart().StartsWith("SELECT", StringComparison.OrdinalIgnoreCase))
            {
                string condition = BitTest.Replace(sql.Substring(where.Index), m =>
                    string.Equals(m.Groups[2].Value, "True", StringComparison.OrdinalIgnoreCase)
                        ? m.Groups[1].Value + " IN (1, 'True')" : m.Groups[1].Value + " IN (0, 'False')");
                sql = sql.Substring(0, where.Index) + condition;
            }
            return sql;
        }

        /// <summary>The file a SQL CE connection string names, and whether it asks for read-only access.</summary>
        public static string DataSource(string connectionString, out bool readOnly)
        {
            var builder = new DbConnectionStringBuilder { ConnectionString = connectionString ?? string.Empty };
            object mode;
            readOnly = builder.TryGetValue("File Mode", out mode) && string.Equals(Convert.ToString(mode).Trim(), "Read Only", StringComparison.OrdinalIgnoreCase);
            object source;
            if (!builder.TryGetValue("Data Source", out source) || string.IsNullOrWhiteSpace(Convert.ToString(source)))
                throw new ArgumentException("The connection string names no Data Source.");
            string file = Convert.ToString(source).Trim();
            // Where the path separator is '/', backslashes become slashes, so a Windows-style
            // relative path such as Data\x.sdf names the file Data/x.sdf.
            return Path.DirectorySeparatorChar == '/' ? file.Replace('\\', '/') : file;
        }

        public static SqlCeException Wrap(SqliteException ex) { return new SqlCeException(ex.Message, ex); }
    }

    public sealed class SqlCeEngine : IDisposable
    {
        public SqlCeEngine(string connectionString) { LocalConnectionString = connectionString; }

        public string LocalConnectionString { get; set; }

        /// <summary>Creates the empty database file; like SQL CE, refuses a file that already exists.</summary>
        public void CreateDatabase()
        {
            bool readOnly;
            string file = SqlCeSyntax.DataSource(LocalConnectionString, out readOnly);
            if (File.Exists(file)) throw new SqlCeException("File already exists. Try using a different database name. [ File name = " + file + " ]");
            SqliteConnection.CreateFile(file);
        }

        public void Dispose() { }
    }

    public sealed class SqlCeConnection : DbConnection
    {
        private string _connectionString = string.Empty;
        internal SqliteConnection Inner;

        public SqlCeConnection() { }
        public SqlCeConnection(string connectionString) { ConnectionString = connectionString; }

        public override string ConnectionString
        {
            get { return _connectionString; }
            set
            {
                if (Inner != null) throw new InvalidOperationException("The connection string cannot be changed while the connection is open.");
                _connectionString = value ?? string.Empty;
            }
        }

        public override string Database { get { return string.Empty; } }
        public override string DataSource { get { bool ro; return SqlCeSyntax.DataSource(_connectionString, out ro); } }
        public override string ServerVersion { get { return Inner == null ? string.Empty : Inner.ServerVersion; } }
        public override ConnectionState State { get { return Inner == null ? ConnectionState.Closed : Inner.State; } }

        /// <summary>Opens an existing database file; a missing file, or one that is not a database, throws SqlCeException.</summary>
        public override void Open()
        {
            if (Inner != null) throw new InvalidOperationException("The connection is already open.");
            bool readOnly;
            string file = SqlCeSyntax.DataSource(_connectionString, out readOnly);
            if (!File.Exists(file)) throw new SqlCeException("The database file cannot be found. Check the path to the database. [ Data Source = " + file + " ]");
            var builder = new DbConnectionStringBuilder();
            builder["Data Source"] = file;
            builder["Version"] = "3";
            builder["FailIfMissing"] = "True";
            if (readOnly) builder["Read Only"] = "True";
            var inner = new SqliteConnection(builder.ConnectionString);
            try
            {
                inner.Open();
                using (var check = inner.CreateCommand())
                {
                    check.CommandText = "SELECT COUNT(*) FROM sqlite_master";
                    check.ExecuteScalar();
                }
            }
            catch (SqliteException ex)
            {
                inner.Dispose();
                throw SqlCeSyntax.Wrap(ex);
            }
            Inner = inner;
            OnStateChange(new StateChangeEventArgs(ConnectionState.Closed, ConnectionState.Open));
        }

        public override void Close()
        {
            if (Inner == null) return;
            Inner.Dispose();
            Inner = null;
            OnStateChange(new StateChangeEventArgs(ConnectionState.Open, ConnectionState.Closed));
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing) Close();
            base.Dispose(disposing);
        }

        public override void ChangeDatabase(string databaseName) { throw new NotSupportedException(); }

        public new SqlCeTransaction BeginTransaction() { return (SqlCeTransaction)BeginDbTransaction(IsolationLevel.Unspecified); }

        protected override DbTransaction BeginDbTransaction(IsolationLevel isolationLevel)
        {
            if (Inner == null) throw new InvalidOperationException("BeginTransaction requires an open and available Connection.");
            return new SqlCeTransaction(this, Inner.BeginTransaction());
        }

        public new SqlCeCommand CreateCommand() { return new SqlCeCommand { Connection = this }; }
        protected override DbCommand CreateDbCommand() { return CreateCommand(); }
    }

    public sealed class SqlCeTransaction : DbTransaction
    {
        private readonly SqlCeConnection _connection;
        internal readonly SqliteTransaction Inner;

        internal SqlCeTransaction(SqlCeConnection connection, SqliteTransaction inner) { _connection = connection; Inner = inner; }

        public override IsolationLevel IsolationLevel { get { return Inner.IsolationLevel; } }
        protected override DbConnection DbConnection { get { return _connection; } }
        public override void Commit() { Inner.Commit(); }
        public override void Rollback() { Inner.Rollback(); }

        protected override void Dispose(bool disposing)
        {
            if (disposing) Inner.Dispose();
            base.Dispose(disposing);
        }
    }

    public sealed class SqlCeParameter : DbParameter
    {
        private DbType? _dbType;
        private string _sourceColumn = string.Empty;

        public SqlCeParameter() { }
        public SqlCeParameter(string parameterName, object value) { ParameterName = parameterName; Value = value; }

        public override DbType DbType { get { return _dbType ?? DbType.Object; } set { _dbType = value; } }
        internal bool HasDbType { get { return _dbType.HasValue; } }
        public override void ResetDbType() { _dbType = null; }
        public override ParameterDirection Direction { get; set; } = ParameterDirection.Input;
        public override bool IsNullable { get; set; }
        public override string ParameterName { get; set; }
        public override int Size { get; set; }
        public override string SourceColumn { get { return _sourceColumn; } set { _sourceColumn = value ?? string.Empty; } }
        public override bool SourceColumnNullMapping { get; set; }
        public override DataRowVersion SourceVersion { get; set; } = DataRowVersion.Current;
        public override object Value { get; set; }
    }

    public sealed class SqlCeParameterCollection : DbParameterCollection
    {
        private readonly List<SqlCeParameter> _items = new List<SqlCeParameter>();

        internal SqlCeParameterCollection() { }

        public SqlCeParameter Add(SqlCeParameter value) { _items.Add(value); return value; }

        public SqlCeParameter AddWithValue(string parameterName, object value) { return Add(new SqlCeParameter(parameterName, value)); }

        public override int Count { get { return _items.Count; } }
        public override object SyncRoot { get { return ((ICollection)_items).SyncRoot; } }
        public override int Add(object value) { _items.Add((SqlCeParameter)value); return _items.Count - 1; }
        public override void AddRange(Array values) { foreach (object value in values) Add(value); }
        public override void Clear() { _items.Clear(); }
        public override bool Contains(object value) { return _items.Contains(value as SqlCeParameter); }
        public override bool Contains(string value) { return IndexOf(value) >= 0; }
        public override void CopyTo(Array array, int index) { ((ICollection)_items).CopyTo(array, index); }
        public override IEnumerator GetEnumerator() { return _items.GetEnumerator(); }
        public override int IndexOf(object value) { return _items.IndexOf(value as SqlCeParameter); }

        public override int IndexOf(string parameterName)
        {
            string name = (parameterName ?? string.Empty).TrimStart('@');
            return _items.FindIndex(p => string.Equals((p.ParameterName ?? string.Empty).TrimStart('@'), name, StringComparison.OrdinalIgnoreCase));
        }

        public override void Insert(int index, object value) { _items.Insert(index, (SqlCeParameter)value); }
        public override void Remove(object value) { _items.Remove(value as SqlCeParameter); }
        public override void RemoveAt(int index) { _items.RemoveAt(index); }
        public override void RemoveAt(string parameterName) { _items.RemoveAt(IndexOf(parameterName)); }
        protected override DbParameter GetParameter(int index) { return _items[index]; }
        protected override DbParameter GetParameter(string parameterName) { return _items[IndexOf(parameterName)]; }
        protected override void SetParameter(int index, DbParameter value) { _items[index] = (SqlCeParameter)value; }
        protected override void SetParameter(string parameterName, DbParameter value) { _items[IndexOf(parameterName)] = (SqlCeParameter)value; }
    }

    public sealed class SqlCeCommand : DbCommand
    {
        private readonly SqlCeParameterCollection _parameters = new SqlCeParameterCollection();
        private string _commandText = string.Empty;

        public SqlCeCommand() { }
        public SqlCeCommand(string commandText) { CommandText = commandText; }
        public SqlCeCommand(string commandText, SqlCeConnection connection) { CommandText = commandText; Connection = connection; }

        public override string CommandText { get { return _commandText; } set { _commandText = value ?? string.Empty; } }
        public override int CommandTimeout { get; set; }
        public override CommandType CommandType { get; set; } = CommandType.Text;
        public override bool DesignTimeVisible { get; set; }
        public override UpdateRowSource UpdatedRowSource { get; set; } = UpdateRowSource.Both;
        public new SqlCeConnection Connection { get; set; }
        protected override DbConnection DbConnection { get { return Connection; } set { Connection = (SqlCeConnection)value; } }
        public new SqlCeTransaction Transaction { get; set; }
        protected override DbTransaction DbTransaction { get { return Transaction; } set { Transaction = (SqlCeTransaction)value; } }
        public new SqlCeParameterCollection Parameters { get { return _parameters; } }
        protected override DbParameterCollection DbParameterCollection { get { return _parameters; } }

        public override void Cancel() { }
        public override void Prepare() { }
        protected override DbParameter CreateDbParameter() { return new SqlCeParameter(); }

        /// <summary>The SQLite command for this one run: translated text, the parameters' current values.</summary>
        private SqliteCommand CreateInner()
        {
            if (Connection == null || Connection.Inner == null)
                throw new InvalidOperationException("The command requires an open and available Connection.");
            SqliteCommand command = Connection.Inner.CreateCommand();
            command.CommandText = CommandType == CommandType.TableDirect ? "SELECT * FROM [" + _commandText + "]" : SqlCeSyntax.ToSqlite(_commandText);
            if (Transaction != null) command.Transaction = Transaction.Inner;
            foreach (SqlCeParameter parameter in _parameters)
            {
                SqliteParameter inner = command.CreateParameter();
                inner.ParameterName = parameter.ParameterName;
                if (parameter.HasDbType) inner.DbType = parameter.DbType;
                inner.Value = parameter.Value ?? DBNull.Value;
                command.Parameters.Add(inner);
            }
            return command;
        }

        public override int ExecuteNonQuery()
        {
            using (SqliteCommand command = CreateInner())
            {
                try { return command.ExecuteNonQuery(); }
                catch (SqliteException ex) { throw SqlCeSyntax.Wrap(ex); }
            }
        }

        public override object ExecuteScalar()
        {
            using (SqliteCommand command = CreateInner())
            {
                try { return command.ExecuteScalar(); }
                catch (SqliteException ex) { throw SqlCeSyntax.Wrap(ex); }
            }
        }

        public new SqlCeDataReader ExecuteReader() { return ExecuteReader(CommandBehavior.Default); }

        public new SqlCeDataReader ExecuteReader(CommandBehavior behavior)
        {
            SqliteCommand command = CreateInner();
            try { return new SqlCeDataReader(command.ExecuteReader(behavior), command); }
            catch (SqliteException ex) { command.Dispose(); throw SqlCeSyntax.Wrap(ex); }
            catch { command.Dispose(); throw; }
        }

        protected override DbDataReader ExecuteDbDataReader(CommandBehavior behavior) { return ExecuteReader(behavior); }

        /// <summary>A result set over the table a TableDirect command names.</summary>
        public SqlCeResultSet ExecuteResultSet(ResultSetOptions options)
        {
            // Unlike SQL CE, which also opens result sets over a SELECT text command, only
            // TableDirect is accepted here. The column names come from a schema-only read of
            // SELECT * on the table, and they fix the ordinals that CreateRecord and Insert use.
            if (CommandType != CommandType.TableDirect) throw new NotSupportedException("Result sets are opened here only on TableDirect commands.");
            var columns = new List<string>();
            using (SqlCeDataReader reader = ExecuteReader(CommandBehavior.SchemaOnly))
                for (int i = 0; i < reader.FieldCount; i++) columns.Add(reader.GetName(i));
            return new SqlCeResultSet(this, options, columns);
        }
    }

    public sealed class SqlCeDataReader : DbDataReader
    {
        private readonly SqliteDataReader _inner;
        private readonly SqliteCommand _command;

        internal SqlCeDataReader(SqliteDataReader inner, SqliteCommand command) { _inner = inner; _command = command; }

        public override int Depth { get { return _inner.Depth; } }
        public override int FieldCount { get { return _inner.FieldCount; } }
        public override bool HasRows { get { return _inner.HasRows; } }
        public override bool IsClosed { get { return _inner.IsClosed; } }
        public override int RecordsAffected { get { return _inner.RecordsAffected; } }
        public override object this[int ordinal] { get { return GetValue(ordinal); } }
        public override object this[string name] { get { return GetValue(GetOrdinal(name)); } }

        public override void Close()
        {
            if (!_inner.IsClosed) _inner.Close();
            _command.Dispose();
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing) Close();
            base.Dispose(disposing);
        }

        public override bool Read() { return _inner.Read(); }
        public override bool NextResult() { return _inner.NextResult(); }
        public override DataTable GetSchemaTable() { return _inner.GetSchemaTable(); }
        public override IEnumerator GetEnumerator() { return new DbEnumerator(this, false); }
        public override string GetName(int ordinal) { return _inner.GetName(ordinal); }
        public override int GetOrdinal(string name) { return _inner.GetOrdinal(name); }
        public override string GetDataTypeName(int ordinal) { return _inner.GetDataTypeName(ordinal); }
        public override Type GetFieldType(int ordinal) { return _inner.GetFieldType(ordinal); }
        public override object GetValue(int ordinal) { return _inner.GetValue(ordinal); }
        public override int GetValues(object[] values) { return _inner.GetValues(values); }
        public override bool IsDBNull(int ordinal) { return _inner.IsDBNull(ordinal); }
        public override bool GetBoolean(int ordinal) { return _inner.GetBoolean(ordinal); }
        public override byte GetByte(int ordinal) { return _inner.GetByte(ordinal); }
        public override long GetBytes(int ordinal, long dataOffset, byte[] buffer, int bufferOffset, int length) { return _inner.GetBytes(ordinal, dataOffset, buffer, bufferOffset, length); }
        public override char GetChar(int ordinal) { return _inner.GetChar(ordinal); }
        public override long GetChars(int ordinal, long dataOffset, char[] buffer, int bufferOffset, int length) { return _inner.GetChars(ordinal, dataOffset, buffer, bufferOffset, length); }
        public override DateTime GetDateTime(int ordinal) { return _inner.GetDateTime(ordinal); }
        public override decimal GetDecimal(int ordinal) { return _inner.GetDecimal(ordinal); }
        public override double GetDouble(int ordinal) { return _inner.GetDouble(ordinal); }
        public override float GetFloat(int ordinal) { return _inner.GetFloat(ordinal); }
        public override Guid GetGuid(int ordinal) { return _inner.GetGuid(ordinal); }
        public override short GetInt16(int ordinal) { return _inner.GetInt16(ordinal); }
        public override int GetInt32(int ordinal) { return _inner.GetInt32(ordinal); }
        public override long GetInt64(int ordinal) { return _inner.GetInt64(ordinal); }
        public override string GetString(int ordinal) { return _inner.GetString(ordinal); }
    }

    public sealed class SqlCeDataAdapter : DbDataAdapter
    {
        internal event Action<RowUpdatingEventArgs> RowUpdatingHandlers;

        public SqlCeDataAdapter() { }
        public SqlCeDataAdapter(SqlCeCommand selectCommand) { SelectCommand = selectCommand; }
        public SqlCeDataAdapter(string selectCommandText, SqlCeConnection selectConnection) : this(new SqlCeCommand(selectCommandText, selectConnection)) { }

        public new SqlCeCommand SelectCommand { get { return (SqlCeCommand)base.SelectCommand; } set { base.SelectCommand = value; } }
        public new SqlCeCommand InsertCommand { get { return (SqlCeCommand)base.InsertCommand; } set { base.InsertCommand = value; } }
        public new SqlCeCommand UpdateCommand { get { return (SqlCeCommand)base.UpdateCommand; } set { base.UpdateCommand = value; } }
        public new SqlCeCommand DeleteCommand { get { return (SqlCeCommand)base.DeleteCommand; } set { base.DeleteCommand = value; } }

        protected override void OnRowUpdating(RowUpdatingEventArgs value)
        {
            RowUpdatingHandlers?.Invoke(value);
        }
    }

    /// <summary>Builds the INSERT/UPDATE/DELETE commands for a SqlCeDataAdapter from its SELECT's schema.</summary>
    public sealed class SqlCeCommandBuilder : DbCommandBuilder
    {
        public SqlCeCommandBuilder() { QuotePrefix = "["; QuoteSuffix = "]"; }
        public SqlCeCommandBuilder(SqlCeDataAdapter adapter) : this() { DataAdapter = adapter; }

        public new SqlCeDataAdapter DataAdapter { get { return (SqlCeDataAdapter)base.DataAdapter; } set { base.DataAdapter = value; } }
        public new SqlCeCommand GetInsertCommand() { return (SqlCeCommand)base.GetInsertCommand(); }

        protected override void ApplyParameterInfo(DbParameter parameter, DataRow row, StatementType statementType, bool whereClause) { }
        protected override string GetParameterName(int parameterOrdinal) { return "@p" + parameterOrdinal; }
        protected override string GetParameterName(string parameterName) { return "@" + parameterName; }
        protected override string GetParameterPlaceholder(int parameterOrdinal) { return "@p" + parameterOrdinal; }

        protected override void SetRowUpdatingHandler(DbDataAdapter adapter)
        {
            var ceAdapter = (SqlCeDataAdapter)adapter;
            // Called with the old adapter when it is let go, then with the new one before it is kept.
            if (adapter == base.DataAdapter) ceAdapter.RowUpdatingHandlers -= RowUpdatingHandler;
            else ceAdapter.RowUpdatingHandlers += RowUpdatingHandler;
        }
    }

    [Flags]
    public enum ResultSetOptions { None = 0, Updatable = 1, Scrollable = 2, Sensitive = 4, Insensitive = 8 }

    /// <summary>Inserts records into the table of a TableDirect command.</summary>
    public sealed class SqlCeResultSet : IDisposable
    {
        private readonly SqlCeCommand _command;
        private readonly ResultSetOptions _options;
        private readonly List<string> _columns;

        internal SqlCeResultSet(SqlCeCommand command, ResultSetOptions options, List<string> columns)
        {
            _command = command; _options = options; _columns = columns;
        }

        public SqlCeUpdatableRecord CreateRecord() { return new SqlCeUpdatableRecord(_columns.Count); }

        /// <summary>Inserts the fields set on the record; fields left unset take the column default.</summary>
        public void Insert(SqlCeUpdatableRecord record)
        {
            if ((_options & ResultSetOptions.Updatable) == 0) throw new InvalidOperationException("The result set is not updatable.");
            var names = new List<string>();
            var marks = new List<string>();
            using (var insert = new SqlCeCommand { Connection = _command.Connection, Transaction = _command.Transaction })
            {
                for (int i = 0; i < _columns.Count; i++)
                {
                    if (!record.IsSet(i)) continue;
                    names.Add("[" + _columns[i] + "]");
                    marks.Add("@p" + i);
                    insert.Parameters.AddWithValue("@p" + i, record.GetValue(i));
                }
                insert.CommandText = names.Count == 0
                    ? "INSERT INTO [" + _command.CommandText + "] DEFAULT VALUES"
                    : "INSERT INTO [" + _command.CommandText + "] (" + string.Join(", ", names) + ") VALUES (" + string.Join(", ", marks) + ")";
                insert.ExecuteNonQuery();
            }
        }

        public void Close() { }
        public void Dispose() { Close(); }
    }

    public sealed class SqlCeUpdatableRecord
    {
        private readonly object[] _values;
        private readonly bool[] _set;

        internal SqlCeUpdatableRecord(int fieldCount) { _values = new object[fieldCount]; _set = new bool[fieldCount]; }

        public void SetString(int ordinal, string value) { _values[ordinal] = (object)value ?? DBNull.Value; _set[ordinal] = true; }
        internal bool IsSet(int ordinal) { return _set[ordinal]; }
        internal object GetValue(int ordinal) { return _values[ordinal]; }
    }
}
