// Stand-in for Microsoft SQL Server (see Program.cs): the catalog. SQL Server's declared column
// types, identities, defaults, procedures, functions, views and constraints are kept in two tables
// inside each SQLite file, cached in memory, and shown through the INFORMATION_SCHEMA and sys views
// that the project's SQL reads.
using System;
using System.Collections.Generic;
using System.Linq;
using Mono.Data.Sqlite;

namespace SqlServer
{
    /// <summary>A column as the catalog keeps it.</summary>
    sealed class ColumnDef
    {
        public string Name, TypeName = "int", DefaultName, DefaultSql;
        public string DefaultTranslated; // DefaultSql as SQLite runs it, kept after its first use
        public int Size = -1, Precision, Scale;
        public bool Nullable = true, Identity, Unsized;

        public ColumnInfo Info()
        {
            var info = Types.FromName(TypeName, Size, Precision, Scale);
            info.Name = Name; info.Nullable = Nullable; info.Identity = Identity;
            return info;
        }
        public ColumnDef Copy() { return (ColumnDef)MemberwiseClone(); }
    }

    sealed class TableDef
    {
        public string Name;
        public List<ColumnDef> Columns = new List<ColumnDef>();
        public bool Temporary;
        public ColumnDef Column(string name) { return Columns.FirstOrDefault(c => c.Name.Equals(name, StringComparison.OrdinalIgnoreCase)); }
        public ColumnDef IdentityColumn { get { return Columns.FirstOrDefault(c => c.Identity); } }
    }

    /// <summary>A procedure, function, view or constraint: its name, SQL Server type code, table and text.</summary>
    sealed class ObjectDef
    {
        public long Id;
        public string Name, Type, Parent, Definition;
        public object Parsed; // the parsed CREATE statement, kept for the calls
    }

    /// <summary>One database: its file and its catalog, shared by the sessions open on it.</summary>
    sealed class Database
    {
        public readonly Engine Engine;
        public readonly string Name, Path;
        public readonly Dictionary<string, TableDef> Tables = new Dictionary<string, TableDef>(StringComparer.OrdinalIgnoreCase);
        public readonly Dictionary<string, ObjectDef> Objects = new Dictionary<string, ObjectDef>(StringComparer.OrdinalIgnoreCase);
        /// <summary>The session whose transaction is open, if any: SQLite's one writer. Meanwhile every session's
        /// requests run under Gate, the other sessions' on the owner's connection, so that they can write, as SQL Server
        /// lets them where no lock of the owner's is in the way.</summary>
        public Session Owner;
        public readonly object Gate = new object();
        bool loaded;

        public Database(Engine engine, string name, string path) { Engine = engine; Name = name; Path = path; }

        public void EnsureLoaded(SqliteConnection c)
        {
            lock (this) { if (!loaded) Load(c); }
        }

        public void Reload(SqliteConnection c) { lock (this) Load(c); }

        void Load(SqliteConnection c)
        {
            Catalog.CreateTables(c);
            Tables.Clear(); Objects.Clear();
            using (var cmd = new SqliteCommand("SELECT id, name, type, parent, definition FROM __tsql_objects", c))
            using (var r = cmd.ExecuteReader())
                while (r.Read())
                    Objects[r.GetString(1)] = new ObjectDef { Id = r.GetInt64(0), Name = r.GetString(1), Type = r.GetString(2), Parent = r.IsDBNull(3) ? null : r.GetString(3), Definition = r.IsDBNull(4) ? null : r.GetString(4) };
            using (var cmd = new SqliteCommand("SELECT tbl, name, type, size, prec, scale, nullable, ident, defname, deftext FROM __tsql_columns ORDER BY tbl, ord", c))
            using (var r = cmd.ExecuteReader())
                while (r.Read())
                {
                    TableDef t;
                    if (!Tables.TryGetValue(r.GetString(0), out t))
                    {
                        ObjectDef o;
                        Tables[r.GetString(0)] = t = new TableDef { Name = Objects.TryGetValue(r.GetString(0), out o) ? o.Name : r.GetString(0) };
                    }
                    t.Columns.Add(new ColumnDef
                    {
                        Name = r.GetString(1), TypeName = r.GetString(2), Size = (int)r.GetInt64(3), Precision = (int)r.GetInt64(4), Scale = (int)r.GetInt64(5),
                        Nullable = r.GetInt64(6) != 0, Identity = r.GetInt64(7) != 0,
                        DefaultName = r.IsDBNull(8) ? null : r.GetString(8), DefaultSql = r.IsDBNull(9) ? null : r.GetString(9)
                    });
                }
            loaded = true;
        }

        public ObjectDef Object(string name)
        {
            ObjectDef o;
            lock (this) return Objects.TryGetValue(name, out o) ? o : null;
        }

        public TableDef Table(string name)
        {
            TableDef t;
            lock (this) return Tables.TryGetValue(name, out t) ? t : null;
        }

        /// <summary>The columns of a table's primary key (its identity column where it has none).</summary>
        public HashSet<string> KeyColumns(TableDef t)
        {
            var keys = new HashSet<string>(StringComparer.OrdinalIgnoreCase);
            lock (this)
            {
                var pk = Objects.Values.FirstOrDefault(o => o.Type == "PK" && t.Name.Equals(o.Parent, StringComparison.OrdinalIgnoreCase));
                if (pk != null) foreach (var c in (pk.Definition ?? "").Split(',')) if (c.Length > 0) keys.Add(c);
            }
            if (keys.Count == 0 && t.IdentityColumn != null) keys.Add(t.IdentityColumn.Name);
            return keys;
        }

        public void SaveTable(SqliteConnection c, TableDef t)
        {
            lock (this)
            {
                Catalog.Exec(c, "DELETE FROM __tsql_columns WHERE tbl = @t", "@t", t.Name);
                for (int i = 0; i < t.Columns.Count; i++)
                {
                    var col = t.Columns[i];
                    Catalog.Exec(c, "INSERT INTO __tsql_columns (tbl, ord, name, type, size, prec, scale, nullable, ident, defname, deftext) VALUES (@t, @o, @n, @ty, @s, @p, @sc, @nu, @id, @dn, @dt)",
                        "@t", t.Name, "@o", i + 1, "@n", col.Name, "@ty", col.TypeName, "@s", col.Size, "@p", col.Precision, "@sc", col.Scale,
                        "@nu", col.Nullable ? 1 : 0, "@id", col.Identity ? 1 : 0, "@dn", (object)col.DefaultName ?? DBNull.Value, "@dt", (object)col.DefaultSql ?? DBNull.Value);
                }
                Tables[t.Name] = t;
                if (Object(t.Name) == null) AddObject(c, t.Name, "U", null, null);
            }
        }

        public void DropTable(SqliteConnection c, string name)
        {
            lock (this)
            {
                Catalog.Exec(c, "DELETE FROM __tsql_columns WHERE tbl = @t", "@t", name);
                Catalog.Exec(c, "DELETE FROM __tsql_objects WHERE name = @t OR parent = @t", "@t", name);
                Tables.Remove(name);
                foreach (var o in Objects.Values.Where(o => name.Equals(o.Parent, StringComparison.OrdinalIgnoreCase)).ToList()) Objects.Remove(o.Name);
                Objects.Remove(name);
            }
        }

        public ObjectDef AddObject(SqliteConnection c, string name, string type, string parent, string definition)
        {
            lock (this)
            {
                Catalog.Exec(c, "INSERT INTO __tsql_objects (name, type, parent, definition) VALUES (@n, @t, @p, @d)",
                    "@n", name, "@t", type, "@p", (object)parent ?? DBNull.Value, "@d", (object)definition ?? DBNull.Value);
                var o = new ObjectDef { Id = LastId(c), Name = name, Type = type, Parent = parent, Definition = definition };
                Objects[name] = o;
                return o;
            }
        }

        static long LastId(SqliteConnection c)
        {
            using (var cmd = new SqliteCommand("SELECT last_insert_rowid()", c)) return (long)cmd.ExecuteScalar();
        }

        public void DropObject(SqliteConnection c, string name)
        {
            lock (this)
            {
                Catalog.Exec(c, "DELETE FROM __tsql_objects WHERE name = @n", "@n", name);
                Objects.Remove(name);
            }
        }
    }

    static class Catalog
    {
        public static void CreateTables(SqliteConnection c)
        {
            Exec(c, "CREATE TABLE IF NOT EXISTS __tsql_objects (id INTEGER PRIMARY KEY AUTOINCREMENT, name TEXT NOT NULL COLLATE NOCASE, type TEXT NOT NULL, parent TEXT COLLATE NOCASE, definition TEXT)");
            Exec(c, "CREATE TABLE IF NOT EXISTS __tsql_columns (tbl TEXT NOT NULL COLLATE NOCASE, ord INTEGER, name TEXT NOT NULL COLLATE NOCASE, type TEXT, size INTEGER, prec INTEGER, scale INTEGER, nullable INTEGER, ident INTEGER, defname TEXT COLLATE NOCASE, deftext TEXT)");
        }

        public static int Exec(SqliteConnection c, string sql, params object[] args)
        {
            using (var cmd = new SqliteCommand(sql, c))
            {
                for (int i = 0; i + 1 < args.Length; i += 2) cmd.Parameters.Add(new SqliteParameter((string)args[i], args[i + 1]));
                return cmd.ExecuteNonQuery();
            }
        }

        static ColumnInfo Col(string name, SqlType type, int size = -1)
        {
            var c = new ColumnInfo { Name = name, Type = type, Size = size };
            if (type == SqlType.Int) c.Precision = 10;
            return c;
        }

        const string Objects = "(SELECT o.id AS object_id, o.name AS name, o.type AS type, 1 AS schema_id, COALESCE(p.id, 0) AS parent_object_id, o.definition AS definition, o.parent AS parent FROM __tsql_objects o LEFT JOIN __tsql_objects p ON p.name = o.parent AND p.type = 'U')";
        const string Columns = "(SELECT o.id AS object_id, c.name AS name, c.ord AS column_id, COALESCE(d.id, 0) AS default_object_id, c.nullable AS is_nullable, c.ident AS is_identity, c.tbl AS tbl, c.type AS type, c.size AS size, c.prec AS prec, c.scale AS scale, c.deftext AS deftext FROM __tsql_columns c JOIN __tsql_objects o ON o.name = c.tbl AND o.type = 'U' LEFT JOIN __tsql_objects d ON d.name = c.defname AND d.type = 'D')";

        /// <summary>The SQLite text and the columns of a system view that the project's SQL reads, or null.</summary>
        public static Tuple<string, List<ColumnInfo>> SystemView(string schema, string name, string database)
        {
            string db = "'" + database.Replace("'", "''") + "'";
            var s = SqlType.NVarChar; var i = SqlType.Int;
            string key = ((schema ?? "").ToLowerInvariant() == "information_schema" ? "information_schema." : (schema ?? "").ToLowerInvariant() == "sys" ? "sys." : "") + name.ToLowerInvariant();
            switch (key)
            {
                case "information_schema.columns":
                    return V("SELECT " + db + " AS TABLE_CATALOG, 'dbo' AS TABLE_SCHEMA, tbl AS TABLE_NAME, name AS COLUMN_NAME, column_id AS ORDINAL_POSITION, deftext AS COLUMN_DEFAULT, CASE WHEN is_nullable THEN 'YES' ELSE 'NO' END AS IS_NULLABLE, type AS DATA_TYPE, CASE WHEN size >= 0 AND type LIKE '%char%' THEN size WHEN type LIKE '%char%' THEN -1 END AS CHARACTER_MAXIMUM_LENGTH, CASE WHEN type IN ('decimal','numeric') THEN prec END AS NUMERIC_PRECISION, CASE WHEN type IN ('decimal','numeric') THEN scale END AS NUMERIC_SCALE FROM " + Columns,
                        Col("TABLE_CATALOG", s, 128), Col("TABLE_SCHEMA", s, 128), Col("TABLE_NAME", s, 128), Col("COLUMN_NAME", s, 128), Col("ORDINAL_POSITION", i), Col("COLUMN_DEFAULT", s, 4000), Col("IS_NULLABLE", SqlType.VarChar, 3), Col("DATA_TYPE", s, 128), Col("CHARACTER_MAXIMUM_LENGTH", i), Col("NUMERIC_PRECISION", SqlType.TinyInt), Col("NUMERIC_SCALE", i));
                case "information_schema.tables":
                    return V("SELECT " + db + " AS TABLE_CATALOG, 'dbo' AS TABLE_SCHEMA, name AS TABLE_NAME, CASE type WHEN 'U' THEN 'BASE TABLE' ELSE 'VIEW' END AS TABLE_TYPE FROM __tsql_objects WHERE type IN ('U','V')",
                        Col("TABLE_CATALOG", s, 128), Col("TABLE_SCHEMA", s, 128), Col("TABLE_NAME", s, 128), Col("TABLE_TYPE", SqlType.VarChar, 10));
                case "information_schema.views":
                    return V("SELECT " + db + " AS TABLE_CATALOG, 'dbo' AS TABLE_SCHEMA, name AS TABLE_NAME, definition AS VIEW_DEFINITION FROM __tsql_objects WHERE type = 'V'",
                        Col("TABLE_CATALOG", s, 128), Col("TABLE_SCHEMA", s, 128), Col("TABLE_NAME", s, 128), Col("VIEW_DEFINITION", s, 4000));
                case "information_schema.routines":
                    return V("SELECT " + db + " AS SPECIFIC_CATALOG, 'dbo' AS SPECIFIC_SCHEMA, name AS SPECIFIC_NAME, " + db + " AS ROUTINE_CATALOG, 'dbo' AS ROUTINE_SCHEMA, name AS ROUTINE_NAME, CASE type WHEN 'P' THEN 'PROCEDURE' ELSE 'FUNCTION' END AS ROUTINE_TYPE, definition AS ROUTINE_DEFINITION FROM __tsql_objects WHERE type IN ('P','FN','IF','TF')",
                        Col("SPECIFIC_CATALOG", s, 128), Col("SPECIFIC_SCHEMA", s, 128), Col("SPECIFIC_NAME", s, 128), Col("ROUTINE_CATALOG", s, 128), Col("ROUTINE_SCHEMA", s, 128), Col("ROUTINE_NAME", s, 128), Col("ROUTINE_TYPE", s, 20), Col("ROUTINE_DEFINITION", s, 4000));
                case "information_schema.table_constraints":
                    return V("SELECT " + db + " AS CONSTRAINT_CATALOG, 'dbo' AS CONSTRAINT_SCHEMA, name AS CONSTRAINT_NAME, " + db + " AS TABLE_CATALOG, 'dbo' AS TABLE_SCHEMA, parent AS TABLE_NAME, CASE type WHEN 'PK' THEN 'PRIMARY KEY' WHEN 'UQ' THEN 'UNIQUE' WHEN 'F' THEN 'FOREIGN KEY' ELSE 'CHECK' END AS CONSTRAINT_TYPE FROM __tsql_objects WHERE type IN ('PK','UQ','F','C')",
                        Col("CONSTRAINT_CATALOG", s, 128), Col("CONSTRAINT_SCHEMA", s, 128), Col("CONSTRAINT_NAME", s, 128), Col("TABLE_CATALOG", s, 128), Col("TABLE_SCHEMA", s, 128), Col("TABLE_NAME", s, 128), Col("CONSTRAINT_TYPE", SqlType.VarChar, 11));
                case "sys.objects": case "sysobjects": case "sys.sysobjects":
                    return V("SELECT object_id, name, type, schema_id, parent_object_id, object_id AS id, type AS xtype FROM " + Objects,
                        Col("object_id", i), Col("name", s, 128), Col("type", SqlType.VarChar, 2), Col("schema_id", i), Col("parent_object_id", i), Col("id", i), Col("xtype", SqlType.VarChar, 2));
                case "sys.tables": case "sys.views": case "sys.procedures":
                    return V("SELECT object_id, name, type, schema_id, parent_object_id FROM " + Objects + " WHERE type " + (name.ToLowerInvariant() == "tables" ? "= 'U'" : name.ToLowerInvariant() == "views" ? "= 'V'" : "= 'P'"),
                        Col("object_id", i), Col("name", s, 128), Col("type", SqlType.VarChar, 2), Col("schema_id", i), Col("parent_object_id", i));
                case "sys.columns": case "sys.all_columns": case "syscolumns": case "sys.syscolumns":
                    return V("SELECT object_id, name, column_id, default_object_id, is_nullable, is_identity, object_id AS id FROM " + Columns,
                        Col("object_id", i), Col("name", s, 128), Col("column_id", i), Col("default_object_id", i), Col("is_nullable", SqlType.Bit), Col("is_identity", SqlType.Bit), Col("id", i));
                case "sys.foreign_key_columns":
                    return V("SELECT f.id AS constraint_object_id, t.id AS parent_object_id, c.ord AS parent_column_id FROM __tsql_objects f JOIN __tsql_objects t ON t.name = f.parent AND t.type = 'U' JOIN __tsql_columns c ON c.tbl = f.parent AND c.name = f.definition WHERE f.type = 'F'",
                        Col("constraint_object_id", i), Col("parent_object_id", i), Col("parent_column_id", i));
                case "sys.schemas":
                    return V("SELECT 1 AS schema_id, 'dbo' AS name", Col("schema_id", i), Col("name", s, 128));
                case "sys.default_constraints":
                    return V("SELECT object_id, name, parent_object_id, (SELECT c.column_id FROM " + Columns + " c WHERE c.default_object_id = o.object_id) AS parent_column_id, (SELECT c.deftext FROM " + Columns + " c WHERE c.default_object_id = o.object_id) AS definition FROM " + Objects + " o WHERE type = 'D'",
                        Col("object_id", i), Col("name", s, 128), Col("parent_object_id", i), Col("parent_column_id", i), Col("definition", s, 4000));
                case "sys.indexes": case "sysindexes": case "sys.sysindexes":
                    return V("SELECT o.id AS object_id, m.name AS name, 2 AS index_id, 0 AS is_primary_key FROM sqlite_master m JOIN __tsql_objects o ON o.name = m.tbl_name AND o.type = 'U' WHERE m.type = 'index' AND m.name NOT LIKE 'sqlite%' UNION ALL SELECT parent_object_id, name, 1, type = 'PK' FROM " + Objects + " WHERE type IN ('PK','UQ')",
                        Col("object_id", i), Col("name", s, 128), Col("index_id", i), Col("is_primary_key", SqlType.Bit));
                case "sys.databases": case "sysdatabases": case "sys.sysdatabases":
                    return null; // built by the session, which knows the databases
            }
            return null;
        }

        static Tuple<string, List<ColumnInfo>> V(string sql, params ColumnInfo[] cols) { return Tuple.Create(sql, cols.ToList()); }
    }
}
