// Stand-in for the ADODB COM library (ActiveX Data Objects, Provider=sqloledb) that 004_OBVATOR, 007_SolleTro and
// 014_Warehouse read and write their data through. It gives the members those parts call, over System.Data.SqlClient:
// - Connection: the OLE DB connection string loses its Provider part before SqlClient sees it; commands and
//   recordsets opened on a connection run inside its transaction (BeginTrans/CommitTrans/RollbackTrans).
// - Recordset (and _Recordset): a client-side cursor. The rows of the query are read into a DataTable; AddNew/Update
//   write the current row back to the one table named after the query's FROM, with parameterised INSERT/UPDATE
//   (UPDATE finds the row by the table's primary key, else its identity column, else the values read). After an
//   INSERT the identity column gets its new value. Fields.Append + Open() make a disconnected recordset.
// Errors are raised where ADO raises them (closed object, no current record, row not found for updating).
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.Common;
using System.Data.SqlClient;
using System.Linq;
using System.Text.RegularExpressions;

namespace ADODB
{
    public enum CursorTypeEnum { adOpenUnspecified = -1, adOpenForwardOnly = 0, adOpenKeyset = 1, adOpenDynamic = 2, adOpenStatic = 3 }
    public enum LockTypeEnum { adLockUnspecified = -1, adLockReadOnly = 1, adLockPessimistic = 2, adLockOptimistic = 3, adLockBatchOptimistic = 4 }
    public enum CursorLocationEnum { adUseServer = 2, adUseClient = 3 }
    public enum ObjectStateEnum { adStateClosed = 0, adStateOpen = 1 }
    public enum EditModeEnum { adEditNone = 0, adEditInProgress = 1, adEditAdd = 2 }
    public enum FieldAttributeEnum { adFldUnspecified = -1, adFldIsNullable = 0x20 }
    public enum DataTypeEnum
    {
        adSmallInt = 2, adInteger = 3, adSingle = 4, adDouble = 5, adDate = 7, adBoolean = 11, adDecimal = 14, adTinyInt = 16,
        adUnsignedTinyInt = 17, adUnsignedSmallInt = 18, adUnsignedInt = 19, adBigInt = 20, adUnsignedBigInt = 21,
        adChar = 129, adVarChar = 200, adVarBinary = 204, adLongVarBinary = 205
    }

    public class Connection
    {
        SqlConnection cn;
        SqlTransaction trans;
        public CursorLocationEnum CursorLocation { get; set; } = CursorLocationEnum.adUseServer;
        public int CommandTimeout { get; set; } = 30;
        public int State { get { return cn == null ? 0 : 1; } }

        public void Open(string ConnectionString = "", string UserID = "", string Password = "", int Options = -1)
        {
            if (cn != null) throw new InvalidOperationException("Operation is not allowed when the object is open.");
            var ole = new DbConnectionStringBuilder { ConnectionString = ConnectionString };
            object provider;
            if (ole.TryGetValue("Provider", out provider) && !provider.ToString().Trim().StartsWith("sql", StringComparison.OrdinalIgnoreCase))
                throw new InvalidOperationException("Provider cannot be found. It may not be properly installed.");
            // Closing really ends the session (frmRestore closes cnnGlobal so that no session holds the database).
            var b = new SqlConnectionStringBuilder { Pooling = false };
            foreach (string k in ole.Keys)
            {
                if (k.Equals("Provider", StringComparison.OrdinalIgnoreCase)) continue;
                try { b[k] = ole[k]; } catch (ArgumentException) { } // keywords only OLE DB knows
            }
            if (!string.IsNullOrEmpty(UserID)) b.UserID = UserID;
            if (!string.IsNullOrEmpty(Password)) b.Password = Password;
            var c = new SqlConnection(b.ConnectionString);
            c.Open();
            cn = c;
        }

        public void Close()
        {
            Live();
            if (trans != null) trans.Dispose();
            trans = null;
            cn.Dispose();
            cn = null;
        }

        public Recordset Execute(string CommandText)
        {
            object n = null;
            return Execute(CommandText, ref n);
        }

        public Recordset Execute(string CommandText, ref object RecordsAffected, int Options = -1)
        {
            var rs = new Recordset();
            RecordsAffected = rs.Load(this, CommandText);
            return rs;
        }

        public int BeginTrans()
        {
            trans = Live().BeginTransaction();
            return 1;
        }

        public void CommitTrans() { Trans().Commit(); trans = null; }

        public void RollbackTrans() { Trans().Rollback(); trans = null; }

        SqlTransaction Trans()
        {
            Live();
            if (trans == null) throw new InvalidOperationException("No transaction is active.");
            return trans;
        }

        SqlConnection Live()
        {
            if (cn == null) throw new InvalidOperationException("Operation is not allowed when the object is closed.");
            return cn;
        }

        internal SqlCommand Command(string sql)
        {
            return new SqlCommand(sql, Live(), trans) { CommandTimeout = CommandTimeout };
        }
    }

    public interface _Recordset
    {
        Fields Fields { get; }
        int RecordCount { get; }
        Field this[object Index] { get; }
        void Open(object Source = null, object ActiveConnection = null, CursorTypeEnum CursorType = CursorTypeEnum.adOpenUnspecified,
            LockTypeEnum LockType = LockTypeEnum.adLockUnspecified, int Options = -1);
        void AddNew();
        void Update();
        void MoveFirst();
        void MoveNext();
        void Close();
    }

    public class Recordset : _Recordset
    {
        internal DataTable Table;   // the open cursor's rows; null while closed
        internal DataTable Appended; // columns from Fields.Append, waiting for Open()
        int pos;
        Connection conn;            // null for a disconnected recordset
        string source, baseTable;
        DataTable schema;           // the base table's columns, key and identity (read at the first write)

        public Recordset() { Fields = new Fields(this); }

        public Fields Fields { get; private set; }
        public Field this[object Index] { get { return Fields[Index]; } }
        public int RecordCount { get { return Opened().Rows.Count; } }
        public int State { get { return Table == null ? 0 : 1; } }
        // True past the last row (and on an empty cursor).
        public bool EOF { get { return pos >= Opened().Rows.Count; } }

        public void Open(object Source = null, object ActiveConnection = null, CursorTypeEnum CursorType = CursorTypeEnum.adOpenUnspecified,
            LockTypeEnum LockType = LockTypeEnum.adLockUnspecified, int Options = -1)
        {
            if (Table != null) throw new InvalidOperationException("Operation is not allowed when the object is open.");
            if (Source == null)
            {
                Table = Appended ?? new DataTable();
                Appended = null;
                pos = 0;
                return;
            }
            Load((Connection)ActiveConnection, Convert.ToString(Source));
        }

        // Runs sql; a first result set with columns becomes the open cursor. Returns the rows affected.
        internal int Load(Connection c, string sql)
        {
            using (var cmd = c.Command(sql))
            using (var r = cmd.ExecuteReader())
            {
                if (r.FieldCount > 0)
                {
                    var t = new DataTable();
                    new Filler().Load(t, r);
                    Table = t; conn = c; source = sql; pos = 0; schema = null;
                }
                r.Close();
                return r.RecordsAffected;
            }
        }

        class Filler : DataAdapter
        {
            public int Load(DataTable t, IDataReader r) { return Fill(t, r); }
        }

        public void Close()
        {
            Opened();
            Table = null; conn = null; schema = null;
        }

        // Runs the open cursor's query again; the cursor stands at its first row.
        public void Requery()
        {
            Opened();
            if (conn == null) { pos = 0; return; }
            var c = conn;
            Table = null;
            Load(c, source);
        }

        public EditModeEnum EditMode
        {
            get
            {
                if (Table == null || pos < 0 || pos >= Table.Rows.Count) return EditModeEnum.adEditNone;
                var state = Table.Rows[pos].RowState;
                return state == DataRowState.Added ? EditModeEnum.adEditAdd
                    : state == DataRowState.Modified ? EditModeEnum.adEditInProgress : EditModeEnum.adEditNone;
            }
        }

        // Drops the changes to the current row that are not saved yet; a new row is removed.
        public void CancelUpdate()
        {
            var row = Row;
            if (row.RowState == DataRowState.Added) { Table.Rows.Remove(row); pos = Math.Max(0, Table.Rows.Count - 1); }
            else row.RejectChanges();
        }

        public void MoveFirst()
        {
            Save();
            if (Opened().Rows.Count == 0) throw NoRecord();
            pos = 0;
        }

        public void MoveNext()
        {
            Save();
            if (pos >= Opened().Rows.Count) throw NoRecord();
            pos++;
        }

        public void AddNew()
        {
            Save();
            var r = Opened().NewRow();
            Table.Rows.Add(r);
            pos = Table.Rows.Count - 1;
        }

        public void Update()
        {
            Opened();
            Save();
        }

        internal DataTable Opened()
        {
            if (Table == null) throw new InvalidOperationException("Operation is not allowed when the object is closed.");
            return Table;
        }

        internal DataRow Row
        {
            get
            {
                if (pos < 0 || pos >= Opened().Rows.Count) throw NoRecord();
                return Table.Rows[pos];
            }
        }

        static Exception NoRecord()
        {
            return new InvalidOperationException("Either BOF or EOF is True, or the current record has been deleted. Requested operation requires a current record.");
        }

        // Writes a new or changed current row (ADO saves it on Update and when the cursor moves on).
        void Save()
        {
            if (Table == null || pos < 0 || pos >= Table.Rows.Count) return;
            var row = Table.Rows[pos];
            if (row.RowState == DataRowState.Unchanged) return;
            if (conn != null) Write(row);
            row.AcceptChanges();
        }

        void Write(DataRow row)
        {
            if (schema == null)
            {
                baseTable = BaseTable(source);
                if (baseTable == null) throw new InvalidOperationException("Insufficient base table information for updating or refreshing.");
                schema = new DataTable();
                using (var da = new SqlDataAdapter(conn.Command("SELECT * FROM " + baseTable))) da.FillSchema(schema, SchemaType.Source);
            }
            // Columns of the cursor that are columns of the base table (not expressions or other tables' columns).
            var cols = Table.Columns.Cast<DataColumn>().Where(c => schema.Columns.Contains(c.ColumnName)).ToList();
            Func<DataColumn, DataColumn> baseCol = c => schema.Columns[c.ColumnName];
            var identity = cols.FirstOrDefault(c => baseCol(c).AutoIncrement);
            using (var cmd = conn.Command(null))
            {
                if (row.RowState == DataRowState.Added)
                {
                    var set = cols.Where(c => c != identity && row[c] != DBNull.Value).ToList();
                    cmd.CommandText = "INSERT INTO " + baseTable + (set.Count == 0 ? " DEFAULT VALUES" :
                        " (" + string.Join(",", set.Select(c => Quote(baseCol(c)))) + ") VALUES (" +
                        string.Join(",", set.Select(c => Param(cmd, c, row[c]))) + ")") + "; SELECT SCOPE_IDENTITY()";
                    var id = cmd.ExecuteScalar();
                    if (identity != null && id != null && id != DBNull.Value) row[identity] = id;
                    return;
                }
                var changed = cols.Where(c => !Equals(row[c, DataRowVersion.Original], row[c])).ToList();
                if (changed.Count == 0) return;
                var keys = cols.Where(c => schema.PrimaryKey.Contains(baseCol(c))).ToList();
                if (keys.Count == 0 || keys.Count < schema.PrimaryKey.Length)
                    keys = identity != null ? new List<DataColumn> { identity } : cols.Where(c => c.DataType != typeof(byte[])).ToList();
                if (keys.Count == 0) throw new InvalidOperationException("Insufficient key column information for updating or refreshing.");
                var sets = string.Join(",", changed.Select(c => Quote(baseCol(c)) + "=" + Param(cmd, c, row[c])));
                var where = string.Join(" AND ", keys.Select(c => row[c, DataRowVersion.Original] == DBNull.Value
                    ? Quote(baseCol(c)) + " IS NULL" : Quote(baseCol(c)) + "=" + Param(cmd, c, row[c, DataRowVersion.Original])));
                cmd.CommandText = "UPDATE " + baseTable + " SET " + sets + " WHERE " + where;
                if (cmd.ExecuteNonQuery() == 0)
                    throw new InvalidOperationException("Row cannot be located for updating. Some values may have been changed since it was last read.");
            }
        }

        static string Quote(DataColumn c) { return "[" + c.ColumnName.Replace("]", "]]") + "]"; }

        static string Param(SqlCommand cmd, DataColumn c, object value)
        {
            var p = cmd.Parameters.AddWithValue("@p" + cmd.Parameters.Count, value);
            if (value == DBNull.Value && c.DataType == typeof(byte[])) p.SqlDbType = SqlDbType.VarBinary;
            return p.ParameterName;
        }

        // The table after the query's outermost FROM, e.g. "select ID,Name from Dept where ..." gives "Dept".
        static string BaseTable(string sql)
        {
            int depth = 0;
            bool quoted = false;
            for (int i = 0; i < sql.Length; i++)
            {
                char ch = sql[i];
                if (ch == '\'') quoted = !quoted;
                else if (quoted) continue;
                else if (ch == '(') depth++;
                else if (ch == ')') depth--;
                else if (depth == 0 && string.Compare(sql, i, "from", 0, 4, StringComparison.OrdinalIgnoreCase) == 0
                    && (i == 0 || !IsWord(sql[i - 1])) && (i + 4 == sql.Length || !IsWord(sql[i + 4])))
                {
                    var m = Regex.Match(sql.Substring(i + 4), @"^\s*((\[[^\]]+\]|[\w#]+)(\s*\.\s*(\[[^\]]+\]|[\w#]+))*)");
                    return m.Success ? m.Groups[1].Value : null;
                }
            }
            return null;
        }

        static bool IsWord(char c) { return char.IsLetterOrDigit(c) || c == '_' || c == '@' || c == '#' || c == '[' || c == ']'; }
    }

    public class Fields
    {
        readonly Recordset rs;
        internal Fields(Recordset rs) { this.rs = rs; }

        public Field this[object Index]
        {
            get
            {
                var t = rs.Opened();
                DataColumn c = null;
                var name = Index as string;
                if (name != null) c = t.Columns[name];
                else
                {
                    int i = Convert.ToInt32(Index);
                    if (i >= 0 && i < t.Columns.Count) c = t.Columns[i];
                }
                if (c == null) throw new IndexOutOfRangeException("Item cannot be found in the collection corresponding to the requested name or ordinal.");
                return new Field(rs, c);
            }
        }

        // Count (with Field.Name) lets the report engine's stand-in walk the fields of a recordset it is handed.
        public int Count { get { return rs.Opened().Columns.Count; } }

        public void Append(string Name, DataTypeEnum Type, int DefinedSize = 0, FieldAttributeEnum Attrib = FieldAttributeEnum.adFldUnspecified)
        {
            if (rs.Table != null) throw new InvalidOperationException("Operation is not allowed when the object is open.");
            if (rs.Appended == null) rs.Appended = new DataTable();
            rs.Appended.Columns.Add(Name, ClrType(Type));
        }

        static Type ClrType(DataTypeEnum t)
        {
            switch (t)
            {
                case DataTypeEnum.adBoolean: return typeof(bool);
                case DataTypeEnum.adTinyInt: return typeof(sbyte);
                case DataTypeEnum.adUnsignedTinyInt: return typeof(byte);
                case DataTypeEnum.adSmallInt: return typeof(short);
                case DataTypeEnum.adUnsignedSmallInt: return typeof(ushort);
                case DataTypeEnum.adInteger: return typeof(int);
                case DataTypeEnum.adUnsignedInt: return typeof(uint);
                case DataTypeEnum.adBigInt: return typeof(long);
                case DataTypeEnum.adUnsignedBigInt: return typeof(ulong);
                case DataTypeEnum.adSingle: return typeof(float);
                case DataTypeEnum.adDouble: return typeof(double);
                case DataTypeEnum.adDecimal: return typeof(decimal);
                case DataTypeEnum.adDate: return typeof(DateTime);
                case DataTypeEnum.adVarBinary:
                case DataTypeEnum.adLongVarBinary: return typeof(byte[]);
                default: return typeof(string);
            }
        }
    }

    public class Field
    {
        readonly Recordset rs;
        readonly DataColumn col;
        internal Field(Recordset rs, DataColumn col) { this.rs = rs; this.col = col; }

        public string Name { get { return col.ColumnName; } }

        // Reads and writes the recordset's current row, as an ADO Field does. An enum goes in as its number, as COM
        // passes it (CheckState.Checked is 1).
        public object Value
        {
            get { return rs.Row[col]; }
            set { rs.Row[col] = value is Enum ? Convert.ChangeType(value, Enum.GetUnderlyingType(value.GetType())) : value ?? DBNull.Value; }
        }
    }
}
