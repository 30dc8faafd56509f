// Stand-in for Microsoft ADO Extensions (ADOX), a COM library not available here: the catalog of
// tables, views, columns and procedures of an open ADODB connection, read from SQLite's schema
// or from the ODBC driver's catalog functions.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Data.Odbc;
using System.Reflection;
using System.Runtime.CompilerServices;
using ADODB;

namespace ADOX
{
    public class Catalog
    {
        ADODB.Connection _con;
        Tables _tables;
        Procedures _procs;

        public object ActiveConnection
        {
            get { return _con; }
            set
            {
                if (value is string) { _con = new ADODB.Connection(); _con.Open((string)value); }
                else _con = (ADODB.Connection)value;
                _tables = null; _procs = null;
            }
        }

        public Tables Tables { get { return _tables ?? (_tables = new Tables(Load())); } }
        public Procedures Procedures { get { return _procs ?? (_procs = new Procedures(LoadProcedures())); } }

        List<Table> Load()
        {
            var list = new List<Table>();
            // A closed or missing connection throws InvalidOperationException with ADO's message
            // here, where ADOX raises a COMException.
            if (_con == null || _con.Db == null) throw new InvalidOperationException("Operation is not allowed when the object is closed.");
            if (_con.IsJet)
            {
                using (var cmd = _con.Db.CreateCommand())
                {
                    cmd.CommandText = "SELECT name, type FROM sqlite_master WHERE type IN ('table','view') ORDER BY name";
                    using (var r = cmd.ExecuteReader())
                        while (r.Read())
                        {
                            string name = r.GetString(0);
                            string type = r.GetString(1) == "view" ? "VIEW" : name.StartsWith("sqlite_", StringComparison.OrdinalIgnoreCase) ? "SYSTEM TABLE" : "TABLE";
                            list.Add(new Table(this, name, type));
                        }
                }
            }
            else
                using (var r = OdbcCatalog("SQLTABLES", Database, null, null, null))
                    while (r.Read()) list.Add(new Table(this, Convert.ToString(r["TABLE_NAME"]), Convert.ToString(r["TABLE_TYPE"])));
            return list;
        }

        internal List<Column> LoadColumns(string table)
        {
            var list = new List<Column>();
            if (_con.IsJet)
            {
                using (var cmd = _con.Db.CreateCommand())
                {
                    cmd.CommandText = "PRAGMA table_info(\"" + table.Replace("\"", "\"\"") + "\")";
                    using (var r = cmd.ExecuteReader())
                        while (r.Read())
                        {
                            string type = r.IsDBNull(2) ? "" : r.GetString(2);
                            int size = 0;
                            int p = type.IndexOf('(');
                            if (p > 0) int.TryParse(type.Substring(p + 1).TrimEnd(')').Split(',')[0], out size);
                            list.Add(new Column(r.GetString(1), TypeOfName(type), size));
                        }
                }
            }
            else
            {
                using (var r = OdbcCatalog("SQLCOLUMNS", Database, null, table, null))
                    while (r.Read())
                    {
                        int size;
                        int.TryParse(Convert.ToString(r["COLUMN_SIZE"]), out size);
                        list.Add(new Column(Convert.ToString(r["COLUMN_NAME"]), TypeOfName(Convert.ToString(r["TYPE_NAME"])), size));
                    }
            }
            return list;
        }

        List<Procedure> LoadProcedures()
        {
            var list = new List<Procedure>();
            if (_con == null || _con.Db == null) throw new InvalidOperationException("Operation is not allowed when the object is closed.");
            // On a SQLite-backed Jet database the list is always empty here, while ADOX over Jet
            // lists the stored action and parameter queries; only the ODBC path fills it.
            if (!_con.IsJet)
                using (var r = OdbcCatalog("SQLPROCEDURES", null, null, null))
                    while (r.Read()) list.Add(new Procedure(Convert.ToString(r["PROCEDURE_NAME"])));
            return list;
        }

        // MariaDB lists every database's tables that the user may see; SQL Server, that it stands in
        // for, lists the current database's.
        string Database { get { return _con.MsSql != null ? _con.Db.Database : null; } }

        // The ODBC catalog functions (SQLTables, SQLColumns, SQLProcedures). System.Data.Odbc runs them
        // for GetSchema, which Mono cannot serve (its metadata resource is missing), so they are called
        // through the same internal method GetSchema uses.
        OdbcDataReader OdbcCatalog(string api, params string[] args)
        {
            var cmd = ((OdbcConnection)_con.Db).CreateCommand();
            var method = typeof(OdbcCommand).GetMethod("ExecuteReaderFromSQLMethod", BindingFlags.NonPublic | BindingFlags.Instance);
            var apiType = typeof(OdbcCommand).Assembly.GetType("System.Data.Odbc.ODBC32+SQL_API");
            return (OdbcDataReader)method.Invoke(cmd, new object[] { args, Enum.Parse(apiType, api) });
        }

        static DataTypeEnum TypeOfName(string t)
        {
            t = t.ToUpperInvariant();
            if (t.Contains("BIGINT") || t.Contains("INT8")) return DataTypeEnum.adBigInt;
            if (t.Contains("SMALLINT") || t.Contains("INT2")) return DataTypeEnum.adSmallInt;
            if (t.Contains("TINYINT")) return DataTypeEnum.adTinyInt;
            if (t.Contains("INT") || t.Contains("COUNTER")) return DataTypeEnum.adInteger;
            if (t.Contains("BOOL") || t.Contains("BIT") || t.Contains("YESNO")) return DataTypeEnum.adBoolean;
            if (t.Contains("REAL") || t.Contains("FLOAT") || t.Contains("DOUBLE")) return DataTypeEnum.adDouble;
            if (t.Contains("DEC") || t.Contains("NUMERIC") || t.Contains("MONEY")) return DataTypeEnum.adNumeric;
            if (t.Contains("DATE") || t.Contains("TIME")) return DataTypeEnum.adDBTimeStamp;
            if (t.Contains("BLOB") || t.Contains("BINARY") || t.Contains("BYTEA") || t.Contains("IMAGE")) return DataTypeEnum.adLongVarBinary;
            if (t.Contains("TEXT") || t.Contains("MEMO") || t.Contains("CLOB")) return DataTypeEnum.adLongVarWChar;
            return DataTypeEnum.adVarWChar;
        }
    }

    public class Table
    {
        readonly Catalog _cat;
        Columns _cols;
        public Table() { }
        internal Table(Catalog cat, string name, string type) { _cat = cat; Name = name; Type = type; }
        public string Name { get; set; }
        public string Type { get; }
        public Columns Columns { get { return _cols ?? (_cols = new Columns(_cat == null ? new List<Column>() : _cat.LoadColumns(Name))); } }
    }

    public class Column
    {
        public Column() { }
        internal Column(string name, DataTypeEnum type, int size) { Name = name; Type = type; DefinedSize = size; }
        public string Name { get; set; }
        public DataTypeEnum Type { get; set; }
        public int DefinedSize { get; set; }
    }

    public class Procedure
    {
        internal Procedure(string name) { Name = name; }
        public string Name { get; }
    }

    /// <summary>
    /// Unlike ADOX's collections, these have no Append, Delete or Refresh; each list is read on
    /// first use and kept until ActiveConnection is set again.
    /// </summary>
    public class NamedList<T> : IEnumerable
    {
        readonly List<T> _list;
        readonly Func<T, string> _name;
        internal NamedList(List<T> list, Func<T, string> name) { _list = list; _name = name; }
        public int Count { get { return _list.Count; } }

        [IndexerName("Item")]
        public T this[object Item]
        {
            get
            {
                if (Item is string)
                {
                    var found = _list.Find(x => string.Equals(_name(x), (string)Item, StringComparison.OrdinalIgnoreCase));
                    // An unknown name throws IndexOutOfRangeException with ADO's message here,
                    // where ADOX raises a COMException; a bad ordinal gives the list's
                    // ArgumentOutOfRangeException.
                    if (found == null) throw new IndexOutOfRangeException("Item cannot be found in the collection corresponding to the requested name or ordinal.");
                    return found;
                }
                return _list[Convert.ToInt32(Item)];
            }
        }

        public IEnumerator GetEnumerator() { return _list.GetEnumerator(); }
    }

    public class Tables : NamedList<Table> { internal Tables(List<Table> l) : base(l, t => t.Name) { } }
    public class Columns : NamedList<Column> { internal Columns(List<Column> l) : base(l, c => c.Name) { } }
    public class Procedures : NamedList<Procedure> { internal Procedures(List<Procedure> l) : base(l, p => p.Name) { } }
}
