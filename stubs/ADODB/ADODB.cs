// Stand-in for Microsoft ActiveX Data Objects (ADODB), a COM library not available here.
// A Jet connection (Provider=Microsoft.Jet.OLEDB.4.0;Data Source=F) opens the SQLite file F through
// Mono.Data.Sqlite, with the Jet SQL the code sends rewritten (see Jet.cs); a DSN, "DSN=..." or MSDASQL
// string opens System.Data.Odbc (unixODBC), on MariaDB with SQL Server's SQL rewritten (see MsSql.cs).
// Recordsets are buffered in memory, so RecordCount,
// MoveFirst and Filter work on any cursor, and can be saved to / opened from a plain XML file.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Data.Common;
using System.Data.Odbc;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Runtime.CompilerServices;
using System.Text.RegularExpressions;
using System.Xml;
using Mono.Data.Sqlite;

namespace ADODB
{
    /// <summary>
    /// Only some of ADO's members are declared: adOpenDynamic (2) is absent here, although ADO
    /// defines it between keyset and static.
    /// </summary>
    public enum CursorTypeEnum { adOpenUnspecified = -1, adOpenForwardOnly = 0, adOpenKeyset = 1, adOpenStatic = 3 }
    public enum LockTypeEnum { adLockUnspecified = -1, adLockReadOnly = 1, adLockOptimistic = 3 }
    public enum CursorLocationEnum { adUseServer = 2, adUseClient = 3 }
    public enum ConnectModeEnum { adModeUnknown = 0, adModeReadWrite = 3, adModeShareDenyNone = 16 }
    public enum ExecuteOptionEnum { adOptionUnspecified = -1, adAsyncFetchNonBlocking = 64 }
    public enum FieldAttributeEnum { adFldUnspecified = -1 }
    public enum ObjectStateEnum { adStateClosed = 0, adStateOpen = 1 }
    public enum PersistFormatEnum { adPersistADTG = 0, adPersistXML = 1 }
    public enum ParameterDirectionEnum { adParamInput = 1 }
    public enum DataTypeEnum
    {
        adEmpty = 0, adSmallInt = 2, adInteger = 3, adSingle = 4, adDouble = 5, adDate = 7, adBSTR = 8,
        adBoolean = 11, adDecimal = 14, adTinyInt = 16, adUnsignedTinyInt = 17, adBigInt = 20, adGUID = 72, adChar = 129, adWChar = 130, adNumeric = 131, adDBDate = 133, adDBTime = 134, adDBTimeStamp = 135,
        adVarNumeric = 139, adVarChar = 200, adLongVarChar = 201, adVarWChar = 202, adLongVarWChar = 203, adLongVarBinary = 205
    }

    public class Connection
    {
        internal DbConnection Db;
        internal bool IsJet;
        internal MsSql MsSql;  // on MariaDB, which stands in for the system database's SQL Server
        string _conStr = "";

        /// <summary>
        /// Mode is stored but never read, so Open ignores it. In ADO, Mode sets the connection's
        /// access and sharing permissions.
        /// </summary>
        public ConnectModeEnum Mode { get; set; }
        public string ConnectionString { get { return _conStr; } set { _conStr = value ?? ""; } }
        public string DefaultDatabase { get { return Db == null ? "" : Db.Database; } }
        public ObjectStateEnum State { get { return Db == null ? ObjectStateEnum.adStateClosed : ObjectStateEnum.adStateOpen; } }

        /// <summary>
        /// Options and, for Jet strings, UserID and Password are ignored. A Jet provider opens a
        /// SQLite file instead of an Access database. Any provider string other than Jet, SQLOLEDB
        /// or SQLNCLI goes to ODBC, where ADO would load the named OLE DB provider.
        /// </summary>
        public void Open(string ConnectionString = "", string UserID = "", string Password = "", int Options = -1)
        {
            if (!string.IsNullOrEmpty(ConnectionString)) _conStr = ConnectionString;
            var keys = ParseKeys(_conStr);
            string provider = Get(keys, "Provider");
            string source = Get(keys, "Data Source");
            if (provider.StartsWith("Microsoft.Jet", StringComparison.OrdinalIgnoreCase))
            {
                source = Jet.NativePath(source);
                if (!File.Exists(source)) throw new FileNotFoundException("Could not find file '" + source + "'.", source);
                Jet.Register();
                Db = new SqliteConnection("Data Source=" + source + ";Version=3;");
                IsJet = true;
            }
            else if (provider.StartsWith("SQLOLEDB", StringComparison.OrdinalIgnoreCase) || provider.StartsWith("SQLNCLI", StringComparison.OrdinalIgnoreCase))
                throw new InvalidOperationException("[DBNETLIB][ConnectionOpen (Connect()).]SQL Server does not exist or access denied.");
            else
            {
                var odbc = new OdbcConnectionStringBuilder();
                if (keys.Count == 0) odbc["DSN"] = _conStr;
                foreach (var k in keys)
                {
                    string n = k.Key.ToLowerInvariant();
                    if (n == "provider" || n == "persist security info" || n == "extended properties") continue;
                    if ((n == "user id" || n == "password") && k.Value.Length == 0) continue;  // an empty login leaves the DSN's
                    odbc[n == "data source" ? "DSN" : n == "user id" ? "UID" : n == "password" ? "PWD" : k.Key] = k.Value;
                }
                if (!string.IsNullOrEmpty(UserID)) odbc["UID"] = UserID;
                if (!string.IsNullOrEmpty(Password)) odbc["PWD"] = Password;
                Db = new OdbcConnection(odbc.ConnectionString);
                IsJet = false;
            }
            Db.Open();
            MsSql = Db is OdbcConnection ? MsSql.For((OdbcConnection)Db) : null;
        }

        public void Close()
        {
            if (Db == null) throw new InvalidOperationException("Operation is not allowed when the object is closed.");
            Db.Close();
            Db.Dispose();
            Db = null;
        }

        /// <summary>
        /// RecordsAffected and Options are ignored, so callers never get a row count back from this
        /// overload. ADO fills RecordsAffected through its by-reference argument.
        /// </summary>
        public Recordset Execute(string CommandText, object RecordsAffected = null, int Options = -1)
        {
            var rs = new Recordset();
            rs.Load(this, CommandText);
            return rs;
        }

        // args: the values of the ? placeholders in sql, in order (a Command's Parameters).
        internal DbCommand Command(string sql, IList<object> args = null)
        {
            if (Db == null) throw new InvalidOperationException("Operation is not allowed when the object is closed.");
            var cmd = Db.CreateCommand();
            cmd.CommandText = IsJet ? Jet.Translate(sql, args, Db) : MsSql != null ? MsSql.Translate(sql) : sql;
            foreach (var v in args ?? new object[0])
            {
                var p = cmd.CreateParameter();
                p.ParameterName = "@p" + cmd.Parameters.Count;
                p.Value = v is DateTime && IsJet ? ((DateTime)v).ToString(Jet.DateFormat, CultureInfo.InvariantCulture) : v ?? DBNull.Value;
                cmd.Parameters.Add(p);
            }
            return cmd;
        }

        static string Get(Dictionary<string, string> keys, string k) { string v; return keys.TryGetValue(k, out v) ? v : ""; }

        internal static Dictionary<string, string> ParseKeys(string s)
        {
            var d = new Dictionary<string, string>(StringComparer.OrdinalIgnoreCase);
            if (s.IndexOf('=') < 0) return d;
            foreach (string part in s.Split(';'))
            {
                int i = part.IndexOf('=');
                if (i > 0) d[part.Substring(0, i).Trim()] = part.Substring(i + 1).Trim().Trim('"');
            }
            return d;
        }
    }

    // ADO's Command: CommandText with ? placeholders, filled in order from Parameters;
    // Recordset.Open takes it as its Source.
    public class Command
    {
        public string CommandText { get; set; } = "";
        public Connection ActiveConnection { get; set; }
        public Parameters Parameters { get; } = new Parameters();

        public Parameter CreateParameter(string Name = "", DataTypeEnum Type = DataTypeEnum.adEmpty,
            ParameterDirectionEnum Direction = ParameterDirectionEnum.adParamInput, int Size = 0, object Value = null)
        {
            return new Parameter { Name = Name, Type = Type, Direction = Direction, Size = Size, Value = Value };
        }

        // Runs CommandText with its parameters; RecordsAffected gets the number of rows an action query changed.
        public Recordset Execute(ref object RecordsAffected)
        {
            var rs = new Recordset();
            RecordsAffected = rs.Load(ActiveConnection, CommandText, Values());
            return rs;
        }

        internal List<object> Values()
        {
            return Parameters.List.Select(p => p.Value == null || p.Value is DBNull || p.Type == DataTypeEnum.adEmpty ? p.Value
                : Convert.ChangeType(p.Value, Recordset.ClrOf(p.Type), CultureInfo.CurrentCulture)).ToList();
        }
    }

    public class Parameter
    {
        public string Name { get; set; }
        public DataTypeEnum Type { get; set; }
        public ParameterDirectionEnum Direction { get; set; }
        public int Size { get; set; }
        public object Value { get; set; }
    }

    public class Parameters
    {
        internal readonly List<Parameter> List = new List<Parameter>();

        public void Append(object Object) { List.Add((Parameter)Object); }
    }

    public class Field
    {
        readonly Recordset _rs;
        internal readonly int Ordinal;
        internal Field(Recordset rs, int ordinal, string name, DataTypeEnum type, int size) { _rs = rs; Ordinal = ordinal; Name = name; Type = type; DefinedSize = size; }

        public string Name { get; }
        public DataTypeEnum Type { get; }
        public int DefinedSize { get; }
        // A decimal column's digits and those after the point, as the provider's schema gives them.
        public int Precision { get; internal set; }
        public int NumericScale { get; internal set; }
        public object Value { get { return _rs.GetValue(Ordinal); } set { _rs.SetValue(Ordinal, value); } }
    }

    public class Fields : IEnumerable
    {
        readonly Recordset _rs;
        internal readonly List<Field> List = new List<Field>();
        internal Fields(Recordset rs) { _rs = rs; }

        public int Count { get { return List.Count; } }

        [IndexerName("Item")]
        public Field this[object Index]
        {
            get
            {
                if (Index is string)
                {
                    string n = (string)Index;
                    foreach (var f in List) if (string.Equals(f.Name, n, StringComparison.OrdinalIgnoreCase)) return f;
                    throw new IndexOutOfRangeException("Item cannot be found in the collection corresponding to the requested name or ordinal.");
                }
                int i = Convert.ToInt32(Index);
                if (i < 0 || i >= List.Count) throw new IndexOutOfRangeException("Item cannot be found in the collection corresponding to the requested name or ordinal.");
                return List[i];
            }
        }

        public void Append(string Name, DataTypeEnum Type, int DefinedSize = 0, FieldAttributeEnum Attrib = FieldAttributeEnum.adFldUnspecified, object FieldValue = null)
        {
            if (_rs.IsOpen) throw new InvalidOperationException("Operation is not allowed when the object is open.");
            List.Add(new Field(_rs, List.Count, Name, Type, DefinedSize));
        }

        public IEnumerator GetEnumerator() { return List.GetEnumerator(); }
    }

    public class Recordset
    {
        readonly List<object[]> _rows = new List<object[]>();
        List<object[]> _view = new List<object[]>();
        int _pos;
        object[] _new;
        object _filter = "";
        Connection _con;
        string _source, _table;
        IList<object> _args;
        // Rows edited since the last Update, with their values as read; written back on Update.
        readonly Dictionary<object[], object[]> _edited = new Dictionary<object[], object[]>();

        public Recordset() { Fields = new Fields(this); }

        public Fields Fields { get; }
        /// <summary>
        /// CursorLocation and CursorType only record the setting. Every recordset is read fully
        /// into memory on open, whichever cursor was asked for.
        /// </summary>
        public CursorLocationEnum CursorLocation { get; set; } = CursorLocationEnum.adUseServer;
        public CursorTypeEnum CursorType { get; set; } = CursorTypeEnum.adOpenForwardOnly;
        internal LockTypeEnum LockType { get; set; } = LockTypeEnum.adLockReadOnly;
        internal bool IsOpen { get; private set; }
        public ObjectStateEnum State { get { return IsOpen ? ObjectStateEnum.adStateOpen : ObjectStateEnum.adStateClosed; } }

        [IndexerName("Item")]
        public Field this[object Index] { get { return Fields[Index]; } }

        public bool EOF { get { Check(); return _new == null && _pos >= _view.Count; } }
        /// <summary>
        /// This gives the buffered row count on any cursor. In ADO, a forward-only server-side
        /// cursor returns -1.
        /// </summary>
        public int RecordCount { get { Check(); return _view.Count; } }

        public void Open(object Source = null, object ActiveConnection = null, CursorTypeEnum CursorType = CursorTypeEnum.adOpenUnspecified,
            LockTypeEnum LockType = LockTypeEnum.adLockUnspecified, int Options = -1)
        {
            if (IsOpen) throw new InvalidOperationException("Operation is not allowed when the object is open.");
            if (CursorType != CursorTypeEnum.adOpenUnspecified) this.CursorType = CursorType;
            if (LockType != LockTypeEnum.adLockUnspecified) this.LockType = LockType;
            if (ActiveConnection != null) _con = ActiveConnection as string != null ? OpenConnection((string)ActiveConnection) : (Connection)ActiveConnection;
            var command = Source as Command;
            if (command != null) { Load(_con = command.ActiveConnection, command.CommandText, command.Values()); return; }
            string src = Source as string;
            if (src == null) { IsOpen = true; _pos = 0; return; }  // a fabricated recordset: Fields.Append, then Open()
            if (_con == null)
            {
                // Without a connection, a string source is read only as this stub's own XML
                // layout, not as an ADTG or ADO XML file that ADO saved.
                if (!File.Exists(src)) throw new InvalidOperationException("The connection cannot be used to perform this operation. It is either closed or invalid in this context.");
                LoadXml(src);
                return;
            }
            Load(_con, src);
        }

        static Connection OpenConnection(string s) { var c = new Connection(); c.Open(s); return c; }

        static readonly Regex SingleTable = new Regex(@"^\s*SELECT\s.*?\sFROM\s+(\[[^\]]+\]|[\w.]+)\s*(WHERE\s.*|ORDER\s.*)?$", RegexOptions.IgnoreCase | RegexOptions.Singleline);

        internal int Load(Connection con, string sql, IList<object> args = null)
        {
            _con = con; _source = sql; _args = args;
            var single = SingleTable.Match(sql);
            _table = single.Success ? single.Groups[1].Value.Trim('[', ']') : null;
            Fields.List.Clear(); _rows.Clear(); _edited.Clear();
            using (var cmd = con.Command(sql, args))
            using (var r = cmd.ExecuteReader())
            {
                if (r.FieldCount == 0) { IsOpen = false; return r.RecordsAffected; }
                var schema = r.GetSchemaTable();
                for (int i = 0; i < r.FieldCount; i++)
                {
                    int size = Convert.ToInt32(schema.Rows[i]["ColumnSize"]);
                    Fields.List.Add(new Field(this, i, r.GetName(i), TypeOf(r.GetFieldType(i)), con.MsSql != null ? con.MsSql.Size(size, r.GetFieldType(i)) : size));
                    Fields.List[i].Precision = SchemaInt(schema.Rows[i], "NumericPrecision");
                    Fields.List[i].NumericScale = SchemaInt(schema.Rows[i], "NumericScale");
                }
                while (r.Read())
                {
                    var row = new object[r.FieldCount];
                    for (int i = 0; i < row.Length; i++)
                    {
                        try { row[i] = r.GetValue(i); }
                        catch (FormatException) { row[i] = r.GetString(i); }
                    }
                    _rows.Add(row);
                }
            }
            IsOpen = true;
            ApplyFilter();
            return -1;
        }

        static int SchemaInt(System.Data.DataRow row, string column)
        {
            return row.Table.Columns.Contains(column) && !(row[column] is DBNull) ? Convert.ToInt32(row[column]) : 0;
        }

        internal static DataTypeEnum TypeOf(Type t)
        {
            if (t == null) return DataTypeEnum.adVarWChar;
            switch (System.Type.GetTypeCode(t))
            {
                case TypeCode.Boolean: return DataTypeEnum.adBoolean;
                case TypeCode.Byte: return DataTypeEnum.adUnsignedTinyInt;
                case TypeCode.SByte: return DataTypeEnum.adTinyInt;
                case TypeCode.Int16: return DataTypeEnum.adSmallInt;
                case TypeCode.Int32: return DataTypeEnum.adInteger;
                case TypeCode.Int64: return DataTypeEnum.adBigInt;
                case TypeCode.Single: return DataTypeEnum.adSingle;
                case TypeCode.Double: return DataTypeEnum.adDouble;
                case TypeCode.Decimal: return DataTypeEnum.adNumeric;
                case TypeCode.DateTime: return DataTypeEnum.adDate;
                case TypeCode.String: return DataTypeEnum.adVarWChar;
            }
            if (t == typeof(Guid)) return DataTypeEnum.adGUID;
            if (t == typeof(byte[])) return DataTypeEnum.adLongVarBinary;
            return DataTypeEnum.adVarWChar;
        }

        internal static Type ClrOf(DataTypeEnum t)
        {
            switch (t)
            {
                case DataTypeEnum.adSmallInt: case DataTypeEnum.adTinyInt: case DataTypeEnum.adUnsignedTinyInt:
                case DataTypeEnum.adInteger: return typeof(int);
                case DataTypeEnum.adBigInt: return typeof(long);
                case DataTypeEnum.adSingle: return typeof(float);
                case DataTypeEnum.adDouble: return typeof(double);
                case DataTypeEnum.adDecimal: case DataTypeEnum.adNumeric: case DataTypeEnum.adVarNumeric: return typeof(decimal);
                case DataTypeEnum.adDate: case DataTypeEnum.adDBDate: case DataTypeEnum.adDBTime: case DataTypeEnum.adDBTimeStamp: return typeof(DateTime);
                case DataTypeEnum.adBoolean: return typeof(bool);
                default: return typeof(string);
            }
        }

        void Check() { if (!IsOpen) throw new InvalidOperationException("Operation is not allowed when the object is closed."); }

        object[] Current
        {
            get
            {
                Check();
                if (_new != null) return _new;
                if (_pos < 0 || _pos >= _view.Count) throw new InvalidOperationException("Either BOF or EOF is True, or the current record has been deleted. Requested operation requires a current record.");
                return _view[_pos];
            }
        }

        internal object GetValue(int i) { return Current[i] ?? DBNull.Value; }

        /// <summary>
        /// Assigning a value never fails because of the lock type. On a read-only or multi-table
        /// recordset the change stays in the buffer only. ADO instead raises an error when a field
        /// of a read-only recordset is assigned.
        /// </summary>
        internal void SetValue(int i, object v)
        {
            var row = Current;
            if (_new == null && !_edited.ContainsKey(row)) _edited[row] = (object[])row.Clone();
            if (v == null || v is DBNull) { row[i] = DBNull.Value; return; }
            var t = ClrOf(Fields.List[i].Type);
            row[i] = t == typeof(string) || v.GetType() == t ? v : Convert.ChangeType(v, t, CultureInfo.CurrentCulture);
        }

        public void MoveNext() { Check(); Update(); if (_pos >= _view.Count) throw new InvalidOperationException("Either BOF or EOF is True, or the current record has been deleted. Requested operation requires a current record."); _pos++; }
        public void MoveFirst() { Check(); Update(); _pos = 0; }

        public void AddNew()
        {
            Check(); Update();
            _new = new object[Fields.Count];
            for (int i = 0; i < _new.Length; i++) _new[i] = DBNull.Value;
        }

        // A pending new or edited record is written to the source table (when the recordset was
        // opened on one table with a lock that allows it) and kept in the buffer.
        public void Update()
        {
            if (_new != null)
            {
                if (Writable) Write("INSERT", _new, null);
                _rows.Add(_new);
                var added = _new;
                _new = null;
                ApplyFilter();
                _pos = Math.Max(0, _view.IndexOf(added));
                return;
            }
            foreach (var e in _edited.ToList())
            {
                if (Writable) Write("UPDATE", e.Key, e.Value);
                _edited.Remove(e.Key);
            }
        }

        bool Writable { get { return _con != null && _table != null && LockType != LockTypeEnum.adLockReadOnly; } }

        // Parameterised INSERT / UPDATE on the source table; an edited row is found by its
        // values as read (the key columns, where the table declares them).
        void Write(string verb, object[] row, object[] orig)
        {
            var cmd = _con.Db.CreateCommand();
            var sql = new System.Text.StringBuilder();
            Func<object, string> param = v =>
            {
                var p = cmd.CreateParameter();
                p.ParameterName = "@p" + cmd.Parameters.Count;
                p.Value = v is DateTime && _con.IsJet ? ((DateTime)v).ToString(Jet.DateFormat, CultureInfo.InvariantCulture) : v ?? DBNull.Value;
                cmd.Parameters.Add(p);
                return _con.IsJet ? p.ParameterName : "?";
            };
            Func<string, string> name = n => _con.IsJet || _con.MsSql != null ? "[" + n + "]" : n;
            if (verb == "INSERT")
            {
                var cols = Fields.List.Where(f => !(row[f.Ordinal] is DBNull)).ToList();
                sql.Append("INSERT INTO ").Append(name(_table)).Append(" (").Append(string.Join(",", cols.Select(f => name(f.Name))))
                   .Append(") VALUES (").Append(string.Join(",", cols.Select(f => param(row[f.Ordinal])))).Append(")");
            }
            else
            {
                var changed = Fields.List.Where(f => !Equals(row[f.Ordinal], orig[f.Ordinal])).ToList();
                if (changed.Count == 0) return;
                sql.Append("UPDATE ").Append(name(_table)).Append(" SET ").Append(string.Join(",", changed.Select(f => name(f.Name) + "=" + param(row[f.Ordinal]))));
                var keys = KeyColumns();
                var where = Fields.List.Where(f => keys.Count == 0 ? !(orig[f.Ordinal] is byte[]) : keys.Contains(f.Name)).ToList();
                sql.Append(" WHERE ").Append(string.Join(" AND ", where.Select(f => orig[f.Ordinal] is DBNull ? name(f.Name) + " IS NULL" : name(f.Name) + "=" + param(orig[f.Ordinal]))));
            }
            cmd.CommandText = _con.MsSql != null ? _con.MsSql.Translate(sql.ToString()) : sql.ToString();
            using (cmd) cmd.ExecuteNonQuery();
        }

        HashSet<string> KeyColumns()
        {
            var keys = new HashSet<string>(StringComparer.OrdinalIgnoreCase);
            if (!_con.IsJet) return keys;
            using (var cmd = _con.Db.CreateCommand())
            {
                cmd.CommandText = "PRAGMA table_info([" + _table + "])";
                using (var r = cmd.ExecuteReader())
                    while (r.Read()) if (Convert.ToInt64(r["pk"]) > 0) keys.Add(Convert.ToString(r["name"]));
            }
            keys.RemoveWhere(k => !Fields.List.Any(f => string.Equals(f.Name, k, StringComparison.OrdinalIgnoreCase)));
            return keys;
        }

        public void Requery()
        {
            Check();
            if (_con == null || _source == null) { _pos = 0; return; }
            Load(_con, _source, _args);
        }

        public void Close()
        {
            Check();
            IsOpen = false;
            _new = null;
            _rows.Clear(); _view.Clear(); _edited.Clear();
        }

        public object Filter
        {
            get { return _filter; }
            // Only string criteria filter rows. Any non-string value, such as a FilterGroupEnum
            // constant or an array of bookmarks, shows all rows, while ADO applies those filters.
            set { Check(); Update(); _filter = value ?? ""; ApplyFilter(); }
        }

        void ApplyFilter()
        {
            string f = _filter as string;
            if (string.IsNullOrWhiteSpace(f)) { _view = new List<object[]>(_rows); }
            else
            {
                var test = FilterParser.Parse(f, this);
                _view = _rows.Where(test).ToList();
            }
            _pos = 0;
        }

        internal int Ordinal(string name) { return Fields[name.Trim().Trim('[', ']')].Ordinal; }

        /// <summary>
        /// PersistFormat is ignored: both formats write the same plain XML of fields and rows, not
        /// ADTG or ADO's rowset schema.
        /// </summary>
        public void Save(string Destination = "", PersistFormatEnum PersistFormat = PersistFormatEnum.adPersistADTG)
        {
            Check(); Update();
            var doc = new XmlDocument();
            var root = doc.AppendChild(doc.CreateElement("recordset"));
            foreach (Field f in Fields.List)
            {
                var e = (XmlElement)root.AppendChild(doc.CreateElement("field"));
                e.SetAttribute("name", f.Name);
                e.SetAttribute("type", ((int)f.Type).ToString(CultureInfo.InvariantCulture));
                e.SetAttribute("size", f.DefinedSize.ToString(CultureInfo.InvariantCulture));
            }
            foreach (var row in _rows)
            {
                var r = root.AppendChild(doc.CreateElement("row"));
                foreach (var v in row)
                {
                    var e = (XmlElement)r.AppendChild(doc.CreateElement("v"));
                    if (v == null || v is DBNull) e.SetAttribute("null", "1");
                    else if (v is DateTime) e.InnerText = ((DateTime)v).ToString("yyyy-MM-ddTHH:mm:ss.fff", CultureInfo.InvariantCulture);
                    else e.InnerText = Convert.ToString(v, CultureInfo.InvariantCulture);
                }
            }
            doc.Save(Destination);
        }

        void LoadXml(string path)
        {
            var doc = new XmlDocument();
            doc.Load(path);
            Fields.List.Clear(); _rows.Clear();
            foreach (XmlElement e in doc.DocumentElement.SelectNodes("field"))
                Fields.List.Add(new Field(this, Fields.Count, e.GetAttribute("name"),
                    (DataTypeEnum)int.Parse(e.GetAttribute("type"), CultureInfo.InvariantCulture), int.Parse(e.GetAttribute("size"), CultureInfo.InvariantCulture)));
            foreach (XmlElement r in doc.DocumentElement.SelectNodes("row"))
            {
                var row = new object[Fields.Count];
                int i = 0;
                foreach (XmlElement e in r.SelectNodes("v"))
                {
                    if (i >= row.Length) break;
                    var t = ClrOf(Fields.List[i].Type);
                    row[i] = e.GetAttribute("null") == "1" ? (object)DBNull.Value
                        : t == typeof(DateTime) ? DateTime.Parse(e.InnerText, CultureInfo.InvariantCulture)
                        : Convert.ChangeType(e.InnerText, t, CultureInfo.InvariantCulture);
                    i++;
                }
                for (; i < row.Length; i++) row[i] = DBNull.Value;
                _rows.Add(row);
            }
            IsOpen = true;
            ApplyFilter();
        }
    }

    // ADO's Filter criteria: Field op Value clauses joined by AND / OR, with parentheses;
    // op is =, <>, <, >, <=, >= or LIKE (with * or % as wildcard).
    static class FilterParser
    {
        static readonly Regex Tok = new Regex(@"\s*(\(|\)|'(?:[^']|'')*'|#[^#]*#|<=|>=|<>|=|<|>|\[[^\]]+\]|[^\s()=<>']+)", RegexOptions.Compiled);

        internal static Func<object[], bool> Parse(string filter, Recordset rs)
        {
            var toks = Tok.Matches(filter).Cast<Match>().Select(m => m.Groups[1].Value).ToList();
            int p = 0;
            var f = Or(toks, ref p, rs);
            if (p != toks.Count) throw new ArgumentException("Arguments are of the wrong type, are out of acceptable range, or are in conflict with one another.");
            return f;
        }

        static Func<object[], bool> Or(List<string> t, ref int p, Recordset rs)
        {
            var l = And(t, ref p, rs);
            while (p < t.Count && t[p].Equals("OR", StringComparison.OrdinalIgnoreCase)) { p++; var a = l; var b = And(t, ref p, rs); l = r => a(r) || b(r); }
            return l;
        }

        static Func<object[], bool> And(List<string> t, ref int p, Recordset rs)
        {
            var l = Term(t, ref p, rs);
            while (p < t.Count && t[p].Equals("AND", StringComparison.OrdinalIgnoreCase)) { p++; var a = l; var b = Term(t, ref p, rs); l = r => a(r) && b(r); }
            return l;
        }

        static Func<object[], bool> Term(List<string> t, ref int p, Recordset rs)
        {
            if (t[p] == "(") { p++; var e = Or(t, ref p, rs); p++; return e; }
            int col = rs.Ordinal(t[p++]);
            string op = t[p++].ToUpperInvariant();
            string lit = t[p++];
            object val;
            if (lit.StartsWith("'")) val = lit.Substring(1, lit.Length - 2).Replace("''", "'");
            else if (lit.StartsWith("#")) val = DateTime.Parse(lit.Trim('#'), CultureInfo.InvariantCulture);
            else if (lit.Equals("NULL", StringComparison.OrdinalIgnoreCase)) val = DBNull.Value;
            else val = double.Parse(lit, CultureInfo.InvariantCulture);
            if (op == "LIKE")
            {
                var re = new Regex("^" + Regex.Escape((string)val).Replace("\\*", ".*").Replace("%", ".*").Replace("_", ".") + "$", RegexOptions.IgnoreCase | RegexOptions.Singleline);
                return r => !(r[col] is DBNull) && re.IsMatch(Convert.ToString(r[col], CultureInfo.InvariantCulture));
            }
            return r =>
            {
                object v = r[col];
                if (v is DBNull || val is DBNull) return (op == "=") == (v is DBNull && val is DBNull);
                int c;
                if (val is string) c = string.Compare(Convert.ToString(v, CultureInfo.InvariantCulture), (string)val, StringComparison.OrdinalIgnoreCase);
                else if (val is DateTime) c = Convert.ToDateTime(v, CultureInfo.InvariantCulture).CompareTo(val);
                else c = Convert.ToDouble(v, CultureInfo.InvariantCulture).CompareTo(val);
                switch (op) { case "=": return c == 0; case "<>": return c != 0; case "<": return c < 0; case ">": return c > 0; case "<=": return c <= 0; default: return c >= 0; }
            };
        }
    }
}
