// Stand-in for Microsoft SQL Server (see Program.cs): the engine. It keeps one SQLite file per
// database in its data folder (through Mono.Data.Sqlite), parses each T-SQL batch with ScriptDom,
// runs the procedural statements itself and hands queries and data changes to SQLite as SQL of its
// own. SQL Server's catalog (declared types, procedures, functions, views, constraints) is kept in
// tables of its own inside each SQLite file.
using System;
using System.Collections.Generic;
using System.IO;
using Mono.Data.Sqlite;

namespace SqlServer
{
    public sealed class Engine : IEngine
    {
        readonly string dataFolder;
        readonly Dictionary<string, Database> databases = new Dictionary<string, Database>(StringComparer.OrdinalIgnoreCase);

        static Engine() { Functions.Register(); }

        public Engine(string dataFolder)
        {
            this.dataFolder = Path.GetFullPath(dataFolder);
            Directory.CreateDirectory(this.dataFolder);
        }

        internal string PathOf(string name) { return Path.Combine(dataFolder, name + ".sqlite"); }

        public bool DatabaseExists(string name)
        {
            return string.Equals(name, "master", StringComparison.OrdinalIgnoreCase) || File.Exists(PathOf(name));
        }

        /// <summary>Creates the database from a T-SQL script of GO-separated batches; the first error stops it.</summary>
        public void CreateDatabase(string name, string scriptPath)
        {
            if (!DatabaseExists(name)) CreateEmpty(name);
            var sink = new ErrorSink();
            using (var session = Open(name))
            {
                foreach (var batch in SplitBatches(File.ReadAllText(scriptPath)))
                {
                    session.ExecuteBatch(batch, sink);
                    if (sink.Error != null)
                    {
                        var start = batch.Trim().Split('\n')[0].Trim();
                        throw new SqlError(sink.Error.Number, scriptPath + ": " + sink.Error.Message + " (line " + sink.Error.Line + " of the batch that starts \"" + start + "\")", sink.Error.Class);
                    }
                }
            }
        }

        internal void CreateEmpty(string name)
        {
            using (var c = Connect(PathOf(name))) Catalog.CreateTables(c);
        }

        internal void DropDatabase(string name)
        {
            lock (databases) databases.Remove(name);
            SqliteConnection.ClearAllPools();
            foreach (var suffix in new[] { "", "-wal", "-shm" })
                if (File.Exists(PathOf(name) + suffix)) File.Delete(PathOf(name) + suffix);
        }

        /// <summary>Splits a script at lines holding only GO.</summary>
        public static IEnumerable<string> SplitBatches(string script)
        {
            var sb = new System.Text.StringBuilder();
            foreach (var line in script.Replace("\r\n", "\n").Split('\n'))
            {
                if (line.Trim().Equals("GO", StringComparison.OrdinalIgnoreCase))
                {
                    if (sb.ToString().Trim().Length > 0) yield return sb.ToString();
                    sb.Clear();
                }
                else sb.Append(line).Append('\n');
            }
            if (sb.ToString().Trim().Length > 0) yield return sb.ToString();
        }

        public ISession Open(string database)
        {
            return new Session(this, GetDatabase(database));
        }

        internal Database GetDatabase(string name)
        {
            if (string.IsNullOrEmpty(name)) name = "master";
            lock (databases)
            {
                Database db;
                if (databases.TryGetValue(name, out db) && File.Exists(db.Path)) return db;
                if (!File.Exists(PathOf(name)))
                {
                    if (!name.Equals("master", StringComparison.OrdinalIgnoreCase))
                        throw new SqlError(4060, "Cannot open database \"" + name + "\" requested by the login. The login failed.", 11);
                    CreateEmpty("master");
                }
                db = new Database(this, NameOnDisk(name), PathOf(name));
                databases[name] = db;
                return db;
            }
        }

        string NameOnDisk(string name)
        {
            foreach (var f in Directory.GetFiles(dataFolder, "*.sqlite"))
                if (Path.GetFileNameWithoutExtension(f).Equals(name, StringComparison.OrdinalIgnoreCase))
                    return Path.GetFileNameWithoutExtension(f);
            return name;
        }

        internal IEnumerable<string> DatabaseNames()
        {
            var names = new List<string> { "master" };
            foreach (var f in Directory.GetFiles(dataFolder, "*.sqlite"))
            {
                var n = Path.GetFileNameWithoutExtension(f);
                if (!n.Equals("master", StringComparison.OrdinalIgnoreCase)) names.Add(n);
            }
            return names;
        }

        internal static SqliteConnection Connect(string path)
        {
            var c = new SqliteConnection("Data Source=" + path + ";Version=3;Pooling=False;Journal Mode=WAL;Synchronous=Normal;Default Timeout=15");
            c.Open();
            foreach (var pragma in new[] { "PRAGMA journal_mode=WAL", "PRAGMA busy_timeout=15000", "PRAGMA legacy_alter_table=ON", "PRAGMA foreign_keys=OFF" })
                using (var cmd = new SqliteCommand(pragma, c)) cmd.ExecuteNonQuery();
            return c;
        }

        sealed class ErrorSink : IResultSink
        {
            public SqlError Error;
            public void Columns(IList<ColumnInfo> columns) { }
            public void Row(object[] values) { }
            public void Done(bool inProc, long? rowCount, bool error) { }
            public void Message(SqlError message) { if (message.Class > 10 && Error == null) Error = message; }
            public void ReturnStatus(int status) { }
            public void ReturnValue(RpcParameter parameter) { }
            public void DatabaseChanged(string oldName, string newName) { }
        }
    }
}
