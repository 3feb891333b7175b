// Stand-in for Microsoft SQL Server (see Program.cs): one connection's session. It parses each
// batch with ScriptDom, runs the procedural statements itself (variables, IF, WHILE, EXEC, cursors,
// TRY/CATCH, transactions), hands queries and data changes to SQLite through the Translator, and
// reports results and errors through the front end's IResultSink.
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Text;
using System.Text.RegularExpressions;
using Microsoft.SqlServer.TransactSql.ScriptDom;
using Mono.Data.Sqlite;

namespace SqlServer
{
    sealed class Variable
    {
        public ColumnInfo Type;
        public object Value = DBNull.Value;
        public Cursor Cursor;
    }

    sealed class Cursor
    {
        public SelectStatement Select;
        public List<object[]> Rows;
        public int Position;
    }

    sealed class Frame
    {
        public readonly Dictionary<string, Variable> Vars = new Dictionary<string, Variable>(StringComparer.OrdinalIgnoreCase);
        public bool InProc;
        public string Procedure = "";
        public object ScopeIdentity = DBNull.Value;
        public List<string> TableVariables;
    }

    sealed class ReturnSignal : Exception { public object Value; public ReturnSignal(object v) { Value = v; } }
    sealed class BreakSignal : Exception { public bool Continue; }

    sealed partial class Session : ISession
    {
        [ThreadStatic] public static SqlError PendingError;

        readonly Engine engine;
        Database db;
        SqliteConnection conn;
        IResultSink sink;
        Frame frame = new Frame();
        readonly Dictionary<string, TableDef> temps = new Dictionary<string, TableDef>(StringComparer.OrdinalIgnoreCase);
        readonly Dictionary<string, Cursor> cursors = new Dictionary<string, Cursor>(StringComparer.OrdinalIgnoreCase);
        Dictionary<string, string> attached;
        readonly HashSet<string> usedParams = new HashSet<string>();
        // browse: SET NO_BROWSETABLE ON, as SqlClient sends it for CommandBehavior.KeyInfo; only then do results carry their base tables and keys.
        bool nocount, fmtOnly, browse, ddlInTransaction;
        object lastIdentity = DBNull.Value;
        long rowCount;
        int lastError, fetchStatus = -1, tranDepth;
        SqlError caught;
        volatile bool cancelled;

        public Session(Engine engine, Database db)
        {
            this.engine = engine;
            Connect(db);
        }

        void Connect(Database database)
        {
            // A USE while another session's connection is lent leaves that connection to it (see Request).
            if (conn != null && (db.Owner ?? this) == this) conn.Dispose();
            attached = new Dictionary<string, string>(StringComparer.OrdinalIgnoreCase);
            db = database;
            conn = Engine.Connect(db.Path);
            db.EnsureLoaded(conn);
        }

        /// <summary>A batch's or a procedure's table variables end with it.</summary>
        void EndFrame(Frame f)
        {
            if (f.TableVariables == null) return;
            foreach (var name in f.TableVariables)
            {
                temps.Remove(name);
                try { Raw("DROP TABLE IF EXISTS temp." + Q(name)); } catch (SqliteException) { }
            }
            f.TableVariables = null;
        }

        internal Database Db { get { return db; } }
        public string Database { get { return db.Name; } }
        public int TransactionDepth { get { return tranDepth > 0 ? 1 : 0; } }
        public void Cancel() { cancelled = true; }

        public void Dispose()
        {
            lock (db.Gate)
            {
                try { if (tranDepth > 0) Sql("ROLLBACK"); } catch (Exception) { }
                if (db.Owner == this) db.Owner = null;
            }
            tranDepth = 0;
            conn.Dispose();
        }

        // ---------------------------------------------------------------- requests

        public void ExecuteBatch(string sql, IResultSink sink)
        {
            Request(sink, false, sql, () =>
            {
                frame = new Frame();
                try { RunScript(sql); }
                catch (ReturnSignal) { }
                catch (BreakSignal) { }
                finally { EndFrame(frame); }
            });
        }

        public void ExecuteRpc(string procedure, IList<RpcParameter> parameters, IResultSink sink)
        {
            var described = procedure + " " + string.Join(", ", parameters.Select(p => p.Name + "=" + (p.Value is DBNull ? "NULL" : Convert.ToString(p.Value, Types.Inv))));
            Request(sink, true, described, () =>
            {
                frame = new Frame();
                var name = procedure.Split('.').Last().Trim('[', ']');
                foreach (var p in parameters) if (p.Name.Length > 0 && !p.Name.StartsWith("@")) p.Name = "@" + p.Name;
                if (name.Equals("sp_executesql", StringComparison.OrdinalIgnoreCase))
                {
                    var args = parameters.Select(p => new Arg { Name = p.Name, Value = Types.ToDb(p.Value), Type = p.Type, Output = p.IsOutput }).ToList();
                    ExecuteSql(args, true);
                    sink.ReturnStatus(0);
                    foreach (var a in args.Skip(2).Where(a => a.Output))
                    {
                        var p = parameters.First(x => x.Name == a.Name);
                        sink.ReturnValue(new RpcParameter { Name = p.Name, Type = p.Type, IsOutput = true, Value = Types.FromDb(a.Value, p.Type) });
                    }
                }
                else
                {
                    var args = parameters.Select(p => new Arg { Name = p.Name, Value = Types.ToDb(p.Value), Type = p.Type, Output = p.IsOutput }).ToList();
                    int status = CallProcedure(name, args, true);
                    sink.ReturnStatus(status);
                    foreach (var a in args.Where(a => a.Output))
                    {
                        var p = parameters.First(x => x.Name == a.Name);
                        sink.ReturnValue(new RpcParameter { Name = p.Name, Type = p.Type, IsOutput = true, Value = Types.FromDb(a.Value, p.Type) });
                    }
                }
            });
        }

        static readonly string ErrorLog = Environment.GetEnvironmentVariable("SQLSTUB_LOG");

        /// <summary>SQLSTUB_LOG=file: each error that ends a request is written there with the start of its request.</summary>
        static void Log(SqlError e, string request)
        {
            if (ErrorLog == null) return;
            var text = Regex.Replace(request ?? "", @"\s+", " ").Trim();
            lock (typeof(Session)) File.AppendAllText(ErrorLog, e.Number + " " + e.Procedure + ": " + e.Message + " | " + (text.Length > 300 ? text.Substring(0, 300) : text) + "\n");
        }

        /// <summary>While a session's transaction is open, the requests run one at a time, the other sessions' on its connection.</summary>
        void Request(IResultSink sink, bool rpc, string request, Action run)
        {
            var database = db;
            if (database.Owner == null) { Serve(sink, rpc, request, run); return; }
            lock (database.Gate)
            {
                var owner = database.Owner;
                if (owner == null || owner == this) { Serve(sink, rpc, request, run); return; }
                var own = conn;
                var ownAttached = attached;
                conn = owner.conn; attached = owner.attached;
                try { Serve(sink, rpc, request, run); }
                finally
                {
                    if (conn == owner.conn) { conn = own; attached = ownAttached; }
                    else own.Dispose();
                }
            }
        }

        void Serve(IResultSink sink, bool rpc, string request, Action run)
        {
            this.sink = sink;
            cancelled = false;
            PendingError = null;
            var savedCurrent = Functions.Current;
            Functions.Current = this;
            try { run(); }
            catch (SqlError e)
            {
                lastError = e.Number;
                Log(e, request);
                sink.Message(e);
                sink.Done(rpc, null, true);
            }
            catch (SqliteException e)
            {
                var err = Map(e);
                lastError = err.Number;
                Log(err, request);
                sink.Message(err);
                sink.Done(rpc, null, true);
            }
            finally { Functions.Current = savedCurrent; }
        }

        void RunScript(string sql)
        {
            var script = Parse(sql);
            foreach (var batch in script.Batches)
                foreach (var st in batch.Statements) Exec(st);
        }

        static readonly TSql150Parser Parser = new TSql150Parser(true);

        public static TSqlScript Parse(string sql)
        {
            IList<ParseError> errors;
            TSqlFragment f;
            lock (Parser) f = Parser.Parse(new StringReader(sql), out errors);
            if (errors.Count > 0)
                throw new SqlError(102, errors[0].Message, 15, 1, "", errors[0].Line);
            return (TSqlScript)f;
        }

        // ---------------------------------------------------------------- SQLite access

        internal SqlError Map(SqliteException e)
        {
            var m = e.Message;
            var pending = PendingError; PendingError = null;
            if (pending != null) return pending;
            Match x;
            if ((x = Regex.Match(m, @"no such table: (?:\w+\.)?(\S+)")).Success) return new SqlError(208, "Invalid object name '" + x.Groups[1].Value + "'.");
            if ((x = Regex.Match(m, @"no such column: (\S+)")).Success) return new SqlError(207, "Invalid column name '" + x.Groups[1].Value.Split('.').Last() + "'.");
            if ((x = Regex.Match(m, @"UNIQUE constraint failed: (\w+)\.(\w+)")).Success)
            {
                var failed = Regex.Matches(m, @"(\w+)\.(\w+)").Cast<Match>().Select(c => c.Groups[2].Value).ToList();
                var t = db.Table(x.Groups[1].Value);
                ObjectDef pk;
                lock (db) pk = db.Objects.Values.FirstOrDefault(o => o.Type == "PK" && x.Groups[1].Value.Equals(o.Parent, StringComparison.OrdinalIgnoreCase));
                bool isPk = t != null && db.KeyColumns(t).SetEquals(failed);
                return isPk
                    ? new SqlError(2627, "Violation of PRIMARY KEY constraint '" + (pk != null ? pk.Name : "PK_" + x.Groups[1].Value) + "'. Cannot insert duplicate key in object 'dbo." + x.Groups[1].Value + "'.", 14)
                    : new SqlError(2601, "Cannot insert duplicate key row in object 'dbo." + x.Groups[1].Value + "' with unique index.", 14);
            }
            if ((x = Regex.Match(m, @"NOT NULL constraint failed: (\w+)\.(\w+)")).Success)
                return new SqlError(515, "Cannot insert the value NULL into column '" + x.Groups[2].Value + "', table '" + db.Name + ".dbo." + x.Groups[1].Value + "'; column does not allow nulls. INSERT fails.");
            if (m.Contains("database is locked") || m.Contains("busy"))
                return new SqlError(1222, "Lock request time out period exceeded.");
            return new SqlError(50000, "SQLite: " + m.Replace("\r", " ").Replace("\n", " "));
        }

        SqliteCommand Command(string sql)
        {
            var cmd = new SqliteCommand(sql, conn);
            foreach (var p in usedParams)
            {
                Variable v;
                object value = DBNull.Value;
                if (frame.Vars.TryGetValue(p, out v)) value = v.Value;
                cmd.Parameters.Add(new SqliteParameter("@" + p.Substring(1).ToLowerInvariant(), value ?? DBNull.Value));
            }
            return cmd;
        }

        void CheckPending()
        {
            var p = PendingError;
            if (p != null) { PendingError = null; throw p; }
        }

        internal int Sql(string sql)
        {
            using (var cmd = Command(sql))
            {
                try { var n = cmd.ExecuteNonQuery(); CheckPending(); return n; }
                catch (SqliteException e) { throw Map(e); }
            }
        }

        /// <summary>Runs a data change as one statement: all of it or none of it.</summary>
        int Change(string sql)
        {
            using (var cmd = Command(sql))
            {
                Raw("SAVEPOINT tsql_statement");
                try
                {
                    var n = cmd.ExecuteNonQuery();
                    CheckPending();
                    Raw("RELEASE tsql_statement");
                    return n;
                }
                catch (Exception e)
                {
                    Raw("ROLLBACK TO tsql_statement"); Raw("RELEASE tsql_statement");
                    PendingError = null;
                    if (e is SqliteException) throw Map((SqliteException)e);
                    throw;
                }
            }
        }

        void Raw(string sql) { using (var cmd = new SqliteCommand(sql, conn)) cmd.ExecuteNonQuery(); }

        List<object[]> Rows(string sql, int columns)
        {
            var rows = new List<object[]>();
            using (var cmd = Command(sql))
            {
                try
                {
                    using (var r = cmd.ExecuteReader())
                        while (r.Read())
                        {
                            if (cancelled) throw new SqlError(3617, "Query was cancelled.", 25);
                            var row = new object[r.FieldCount];
                            for (int i = 0; i < row.Length; i++) row[i] = r.IsDBNull(i) ? DBNull.Value : Raw(r, i);
                            rows.Add(row);
                        }
                    CheckPending();
                }
                catch (SqliteException e) { throw Map(e); }
            }
            return rows;
        }

        /// <summary>A value as SQLite holds it (long, double, string, byte[]), whatever the column declares.</summary>
        static object Raw(SqliteDataReader r, int i)
        {
            var v = r.GetValue(i);
            if (v is long || v is double || v is string || v is byte[]) return v;
            if (v is int || v is short || v is byte || v is bool) return Convert.ToInt64(v);
            if (v is decimal || v is float) return Convert.ToDouble(v);
            if (v is DateTime) return ((DateTime)v).ToString(Types.DateFormat, Types.Inv);
            return v.ToString();
        }

        object Scalar(string sql)
        {
            var rows = Rows(sql, 1);
            return rows.Count == 0 ? DBNull.Value : rows[0][0];
        }

        // ---------------------------------------------------------------- what the Translator asks

        internal string Param(string name)
        {
            var key = name.ToLowerInvariant();
            if (!frame.Vars.ContainsKey(key)) throw new SqlError(137, "Must declare the scalar variable \"" + name + "\".");
            usedParams.Add(key);
            return "@" + key.Substring(1);
        }

        internal ColumnInfo VariableType(string name)
        {
            Variable v;
            return frame.Vars.TryGetValue(name, out v) ? Types.Copy(v.Type, "") : null;
        }

        internal Ex Global(string name)
        {
            switch (name.ToUpperInvariant())
            {
                case "@@ROWCOUNT": return new Ex(rowCount.ToString(Types.Inv), Types.Of(SqlType.Int));
                case "@@ERROR": return new Ex(lastError.ToString(Types.Inv), Types.Of(SqlType.Int));
                case "@@TRANCOUNT": return new Ex(tranDepth.ToString(Types.Inv), Types.Of(SqlType.Int));
                case "@@FETCH_STATUS": return new Ex(fetchStatus.ToString(Types.Inv), Types.Of(SqlType.Int));
                case "@@IDENTITY": return new Ex(lastIdentity is DBNull ? "NULL" : lastIdentity.ToString(), Types.Of(SqlType.Decimal));
                case "@@SCOPE_IDENTITY": return new Ex(frame.ScopeIdentity is DBNull ? "NULL" : frame.ScopeIdentity.ToString(), Types.Of(SqlType.Decimal));
                case "@@SPID": return new Ex(GetHashCode() % 1000 + 51 + "", Types.Of(SqlType.SmallInt));
                case "@@VERSION": return new Ex("'Microsoft SQL Server 2019 (stand-in on SQLite)'", Types.Of(SqlType.NVarChar, 300));
                case "@@SERVERNAME": return new Ex("'" + Environment.MachineName + "'", Types.Of(SqlType.NVarChar, 128));
                case "@@DATEFIRST": return new Ex("7", Types.Of(SqlType.TinyInt));
                case "@@NESTLEVEL": return new Ex(frame.InProc ? "1" : "0", Types.Of(SqlType.Int));
            }
            throw new SqlError(137, "Must declare the scalar variable \"" + name + "\".");
        }

        internal Ex ErrorFunction(string name)
        {
            var e = caught;
            if (e == null) return new Ex("NULL", Types.Of(name == "ERROR_MESSAGE" || name == "ERROR_PROCEDURE" ? SqlType.NVarChar : SqlType.Int, 4000));
            switch (name)
            {
                case "ERROR_MESSAGE": return new Ex("'" + e.Message.Replace("'", "''") + "'", Types.Of(SqlType.NVarChar, 4000));
                case "ERROR_NUMBER": return new Ex(e.Number.ToString(), Types.Of(SqlType.Int));
                case "ERROR_SEVERITY": return new Ex(e.Class.ToString(), Types.Of(SqlType.Int));
                case "ERROR_STATE": return new Ex(e.State.ToString(), Types.Of(SqlType.Int));
                case "ERROR_LINE": return new Ex(e.Line.ToString(), Types.Of(SqlType.Int));
                default: return new Ex("'" + e.Procedure.Replace("'", "''") + "'", Types.Of(SqlType.NVarChar, 128));
            }
        }

        internal TableDef TempTable(string name)
        {
            TableDef t;
            return temps.TryGetValue(name, out t) ? t : null;
        }

        internal Database DatabaseFor(string name)
        {
            if (string.IsNullOrEmpty(name) || name.Equals(db.Name, StringComparison.OrdinalIgnoreCase)) return db;
            if (!engine.DatabaseExists(name)) throw new SqlError(911, "Database '" + name + "' does not exist. Make sure that the name is entered correctly.");
            var other = engine.GetDatabase(name);
            using (var c = Engine.Connect(other.Path)) other.EnsureLoaded(c);
            return other;
        }

        internal string Attach(Database other)
        {
            string alias;
            if (attached.TryGetValue(other.Name, out alias)) return alias;
            alias = "\"db_" + other.Name.Replace("\"", "") + "\"";
            Raw("ATTACH DATABASE '" + other.Path.Replace("'", "''") + "' AS " + alias);
            attached[other.Name] = alias;
            return alias;
        }

        internal Tuple<string, List<ColumnInfo>> SystemView(string schema, string name, string dbName)
        {
            var lower = name.ToLowerInvariant();
            if (lower == "sysdatabases" || lower == "databases" && "sys".Equals(schema, StringComparison.OrdinalIgnoreCase))
            {
                var names = engine.DatabaseNames().ToList();
                var sql = string.Join(" UNION ALL ", names.Select((n, i) => "SELECT '" + n.Replace("'", "''") + "' AS name, " + (i + 1) + " AS dbid, " + (i + 1) + " AS database_id"));
                return Tuple.Create(sql, new List<ColumnInfo> { Types.Of(SqlType.NVarChar, 128), Types.Of(SqlType.SmallInt), Types.Of(SqlType.Int) }
                    .Select((c, i) => { c.Name = new[] { "name", "dbid", "database_id" }[i]; return c; }).ToList());
            }
            if (lower == "sysprocesses" || lower == "dm_exec_requests")
            {
                var spid = Global("@@SPID").Sql;
                var cols = new[] { "spid", "session_id", "status", "hostname", "loginame", "cpu", "start_time", "sql_handle" };
                var sql = "SELECT " + spid + " AS spid, " + spid + " AS session_id, 'runnable' AS status, '" + Environment.MachineName.Replace("'", "") + "' AS hostname, 'sa' AS loginame, 0 AS cpu, TSQL_GETDATE() AS start_time, NULL AS sql_handle";
                var types = new[] { SqlType.SmallInt, SqlType.SmallInt, SqlType.NVarChar, SqlType.NVarChar, SqlType.NVarChar, SqlType.Int, SqlType.DateTime, SqlType.VarBinary };
                return Tuple.Create(sql, cols.Select((c, i) => { var ci = Types.Of(types[i], 128); ci.Name = c; return ci; }).ToList());
            }
            var target = DatabaseFor(dbName);
            var view = Catalog.SystemView(schema, name, target.Name);
            if (view != null && target != db)
            {
                var prefix = Attach(target) + ".";
                var sql = Regex.Replace(view.Item1, @"\b(FROM|JOIN) (__tsql_objects|__tsql_columns|sqlite_master)\b", "$1 " + prefix + "$2");
                return Tuple.Create(sql, view.Item2);
            }
            return view;
        }

        internal Query ViewQuery(Database owner, ObjectDef view)
        {
            var create = (ViewStatementBody)Parsed(view);
            var q = Nested(() => new Translator(this).Select(create.SelectStatement));
            if (create.Columns.Count > 0)
            {
                var names = create.Columns.Select(c => c.Value).ToList();
                q.Sql = "SELECT " + string.Join(", ", q.Columns.Select((c, i) => "_v." + Q(OutName(c, i)) + " AS " + Q(names[i]))) + " FROM (" + q.Sql + ") AS _v";
                q.Columns = q.Columns.Select((c, i) => Types.Copy(c, names[i])).ToList();
            }
            return q;
        }

        static string OutName(ColumnInfo c, int i) { return c.Name.Length > 0 ? c.Name : "_c" + (i + 1); }
        static string Q(string name) { return "\"" + name.Replace("\"", "\"\"") + "\""; }

        /// <summary>Translation of an object's body: no variables of the caller are visible.</summary>
        T Nested<T>(Func<T> f)
        {
            var saved = frame;
            frame = new Frame { InProc = true };
            try { return f(); }
            finally { frame = saved; }
        }

        internal TSqlStatement Parsed(ObjectDef o)
        {
            if (o.Parsed == null)
            {
                var script = Parse(o.Definition);
                o.Parsed = script.Batches[0].Statements[0];
            }
            return (TSqlStatement)o.Parsed;
        }

        internal Query InlineFunction(string name, List<string> args, Translator caller)
        {
            var fn = db.Object(name);
            if (fn == null || fn.Type != "IF" && fn.Type != "TF")
                throw new SqlError(208, "Invalid object name '" + name + "'.");
            var create = (FunctionStatementBody)Parsed(fn);
            var subs = new Dictionary<string, string>();
            for (int i = 0; i < create.Parameters.Count; i++)
            {
                var p = create.Parameters[i];
                var t = Types.Def(p.DataType).Info();
                string arg = i < args.Count ? args[i] : null;
                if (arg == null || arg == "DEFAULT")
                {
                    if (p.Value == null) throw new SqlError(313, "An insufficient number of arguments were supplied for the procedure or function " + name + ".");
                    arg = new Translator(this).Expr(p.Value).Sql;
                }
                if (Types.IsDate(t.Type)) arg = "TSQL_DATE(" + arg + ")";
                subs[p.VariableName.Value.ToLowerInvariant()] = arg;
            }
            if (create.ReturnType is SelectFunctionReturnType)
            {
                var saved = frame;
                frame = new Frame { InProc = true };
                foreach (var p in create.Parameters) frame.Vars[p.VariableName.Value] = new Variable { Type = Types.Def(p.DataType).Info() };
                try { return new Translator(this, subs).Select(((SelectFunctionReturnType)create.ReturnType).SelectStatement); }
                finally { frame = saved; }
            }
            throw new SqlError(40000, "The SQL Server stand-in does not support multi-statement table functions here: " + name);
        }

        internal ColumnInfo FunctionReturnType(ObjectDef fn)
        {
            var create = (FunctionStatementBody)Parsed(fn);
            var r = create.ReturnType as ScalarFunctionReturnType;
            return r == null ? null : Types.Def(r.DataType).Info();
        }

        internal string DefaultValue(ColumnDef col)
        {
            if (col.DefaultTranslated != null) return col.DefaultTranslated;
            var script = Parse("SELECT " + col.DefaultSql);
            var sel = (SelectStatement)script.Batches[0].Statements[0];
            var e = ((SelectScalarExpression)((QuerySpecification)sel.QueryExpression).SelectElements[0]).Expression;
            var saved = frame;
            frame = new Frame();
            try { return col.DefaultTranslated = new Translator(this).Coerced(new Translator(this).Expr(e), col.Info()); }
            finally { frame = saved; }
        }

        internal object ObjectId(string name, string type)
        {
            var parts = name.Split('.').Select(p => p.Trim('[', ']')).ToList();
            var n = parts.Last();
            if (n.StartsWith("#")) return temps.ContainsKey(n) ? (object)(long)(Math.Abs(n.GetHashCode()) % 100000 + 1) : DBNull.Value;
            var target = parts.Count >= 3 && parts[0].Length > 0 ? DatabaseFor(parts[0]) : db;
            var o = target.Object(n);
            if (o == null) return DBNull.Value;
            if (type != null && !o.Type.Equals(type.Trim(), StringComparison.OrdinalIgnoreCase)) return DBNull.Value;
            return o.Id;
        }

        internal object ColLength(string table, string column)
        {
            var t = TempTable(table.Split('.').Last()) ?? db.Table(table.Split('.').Last().Trim('[', ']'));
            var c = t == null ? null : t.Column(column);
            if (c == null) return DBNull.Value;
            var info = c.Info();
            switch (info.Type)
            {
                case SqlType.Bit: case SqlType.TinyInt: return 1L;
                case SqlType.SmallInt: return 2L;
                case SqlType.Int: case SqlType.Real: return 4L;
                case SqlType.BigInt: case SqlType.Float: case SqlType.Money: case SqlType.DateTime: return 8L;
                case SqlType.Decimal: return info.Precision <= 9 ? 5L : info.Precision <= 19 ? 9L : 17L;
                case SqlType.NVarChar: case SqlType.NText: return c.Size < 0 ? -1L : 2L * c.Size;
                case SqlType.UniqueIdentifier: return 16L;
                default: return (long)c.Size;
            }
        }

        internal object CallScalarFunction(string name, object[] args)
        {
            var fn = db.Object(name);
            if (fn == null) throw new SqlError(4121, "Cannot find the user-defined function \"dbo." + name + "\".");
            var create = (FunctionStatementBody)Parsed(fn);
            var rt = ((ScalarFunctionReturnType)create.ReturnType).DataType;
            var saved = frame; var savedParams = usedParams.ToList();
            frame = new Frame { InProc = true, Procedure = fn.Name };
            try
            {
                for (int i = 0; i < create.Parameters.Count; i++)
                {
                    var p = create.Parameters[i];
                    var t = Types.Def(p.DataType).Info();
                    object v = i < args.Length ? args[i] : p.Value != null ? Evaluate(p.Value) : DBNull.Value;
                    frame.Vars[p.VariableName.Value] = new Variable { Type = t, Value = Types.Coerce(v, t) };
                }
                try { ExecList(create.StatementList.Statements); }
                catch (ReturnSignal r) { return Types.Coerce(r.Value, Types.Def(rt).Info()); }
                return DBNull.Value;
            }
            finally
            {
                EndFrame(frame);
                frame = saved;
                usedParams.Clear(); foreach (var p in savedParams) usedParams.Add(p);
            }
        }
    }
}
