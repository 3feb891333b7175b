// Stand-in for Microsoft SQL Server (see Program.cs): the statements a session runs itself:
// variables, control of flow, procedures and EXEC, cursors, errors, transactions, and the DDL that
// keeps SQL Server's catalog beside the SQLite tables.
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
    /// <summary>An argument of a procedure call: by name or by position, and whether it comes back.</summary>
    sealed class Arg
    {
        public string Name = "";
        public object Value = DBNull.Value;
        public ColumnInfo Type;
        public bool Output, IsDefault;
        public Action<object> Back;
    }

    sealed partial class Session
    {
        static readonly string CheckLog = Environment.GetEnvironmentVariable("SQLSTUB_CHECK");

        void ExecList(IEnumerable<TSqlStatement> list)
        {
            foreach (var st in list) Exec(st);
        }

        void Exec(TSqlStatement st)
        {
            if (cancelled) throw new SqlError(3617, "Query was cancelled.", 25);
            usedParams.Clear();
            try { ExecCore(st); }
            catch (SqlError e) when (e.Line == 1 && st.StartLine > 1 && !(e is null))
            {
                throw new SqlError(e.Number, e.Message, e.Class, e.State, e.Procedure.Length > 0 ? e.Procedure : frame.Procedure, st.StartLine);
            }
        }

        void ExecCore(TSqlStatement st)
        {
            // SET FMTONLY ON: queries describe their columns and nothing runs
            if (fmtOnly && !(st is SelectStatement || st is PredicateSetStatement || st is SetCommandStatement || st is DeclareVariableStatement)) return;
            switch (st)
            {
                case SelectStatement sel: SelectStmt(sel); return;
                case InsertStatement ins: InsertStmt(ins); return;
                case UpdateStatement upd: { TableDef t; var sql = new Translator(this).Update(upd.UpdateSpecification, out t); Counted(Change(sql)); return; }
                case DeleteStatement del: { TableDef t; var sql = new Translator(this).Delete(del.DeleteSpecification, out t); Counted(Change(sql)); return; }
                case DeclareVariableStatement dv:
                    foreach (var d in dv.Declarations)
                    {
                        var v = new Variable { Type = Types.Def(d.DataType).Info() };
                        if (d.DataType is SqlDataTypeReference && ((SqlDataTypeReference)d.DataType).SqlDataTypeOption == SqlDataTypeOption.Cursor) v.Type = null;
                        frame.Vars[d.VariableName.Value] = v;
                        if (d.Value != null) v.Value = Types.Coerce(Evaluate(d.Value), v.Type);
                    }
                    return;
                case DeclareTableVariableStatement dtv:
                    CreateTable(dtv.Body.VariableName.Value, dtv.Body.Definition, true);
                    frame.Vars[dtv.Body.VariableName.Value] = new Variable();
                    (frame.TableVariables ?? (frame.TableVariables = new List<string>())).Add(dtv.Body.VariableName.Value);
                    return;
                case SetVariableStatement sv: SetVariable(sv); return;
                case IfStatement ifs:
                    if (Predicate(ifs.Predicate)) Exec(ifs.ThenStatement);
                    else if (ifs.ElseStatement != null) Exec(ifs.ElseStatement);
                    return;
                case WhileStatement ws:
                    while (Predicate(ws.Predicate))
                    {
                        try { Exec(ws.Statement); }
                        catch (BreakSignal b) { if (!b.Continue) break; }
                    }
                    return;
                case BreakStatement _: throw new BreakSignal();
                case ContinueStatement _: throw new BreakSignal { Continue = true };
                case BeginEndBlockStatement be: ExecList(be.StatementList.Statements); return;
                case ReturnStatement rs: throw new ReturnSignal(rs.Expression != null ? Evaluate(rs.Expression) : DBNull.Value);
                case ExecuteStatement ex: ExecuteStmt(ex); return;
                case PrintStatement ps: sink.Message(new SqlError(0, Functions.ToText(Evaluate(ps.Expression), null) ?? "", 0)); return;
                case TryCatchStatement tc:
                    {
                        int depth = tranDepth;
                        try
                        {
                            try { ExecList(tc.TryStatements.Statements); }
                            catch (SqliteException e) { throw Map(e); }
                        }
                        catch (SqlError e)
                        {
                            var saved = caught; caught = e; lastError = e.Number;
                            try { ExecList(tc.CatchStatements.Statements); }
                            finally { caught = saved; }
                        }
                        return;
                    }
                case RaiseErrorStatement re: RaiseError(re); return;
                case ThrowStatement th:
                    if (th.ErrorNumber == null) { if (caught != null) throw caught; throw new SqlError(10704, "To rethrow an error, a THROW statement must be used inside a CATCH block."); }
                    throw new SqlError(Convert.ToInt32(Evaluate(th.ErrorNumber)), Functions.ToText(Evaluate(th.Message), null), 16, (byte)Convert.ToInt32(Evaluate(th.State)), frame.Procedure);
                case BeginTransactionStatement _: BeginTransaction(); return;
                case CommitTransactionStatement _: CommitTransaction(); return;
                case RollbackTransactionStatement rb: if (rb.Name != null && savepoints.Contains(rb.Name.Value)) { Raw("ROLLBACK TO \"sp_" + rb.Name.Value + "\""); return; } RollbackTransaction(); return;
                case SaveTransactionStatement sts: Raw("SAVEPOINT \"sp_" + sts.Name.Value + "\""); savepoints.Add(sts.Name.Value); return;
                case PredicateSetStatement pss:
                    if ((pss.Options & SetOptions.NoCount) != 0) nocount = pss.IsOn;
                    if ((pss.Options & SetOptions.FmtOnly) != 0) fmtOnly = pss.IsOn;
                    if ((pss.Options & SetOptions.NoBrowsetable) != 0) browse = pss.IsOn;
                    return;
                case SetCommandStatement _: case SetIdentityInsertStatement _: case SetTransactionIsolationLevelStatement _: case SetRowCountStatement _: case WaitForStatement _: case SetOnOffStatement _:
                    return;
                case UseStatement use: Use(use.DatabaseName.Value); return;
                case CreateTableStatement ct: CreateTableStmt(ct); return;
                case AlterTableAddTableElementStatement ata: AlterAdd(ata); return;
                case AlterTableAlterColumnStatement aac: AlterColumn(aac); return;
                case AlterTableDropTableElementStatement atd: AlterDrop(atd); return;
                case AlterTableConstraintModificationStatement _: return;
                case DropTableStatement dt: foreach (var o in dt.Objects) DropTable(o, dt.IsIfExists); return;
                case DropViewStatement dv2: foreach (var o in dv2.Objects) DropObject(o, "V", dv2.IsIfExists); return;
                case DropProcedureStatement dp: foreach (var o in dp.Objects) DropObject(o, "P", dp.IsIfExists); return;
                case DropFunctionStatement df: foreach (var o in df.Objects) DropObject(o, "F", df.IsIfExists); return;
                case ViewStatementBody vs: CreateView(vs); return;
                case ProcedureStatementBody ps2: CreateRoutine(ps2.ProcedureReference.Name, "P", ps2, ps2 is AlterProcedureStatement, ps2 is CreateOrAlterProcedureStatement); return;
                case FunctionStatementBody fs:
                    CreateRoutine(fs.Name, fs.ReturnType is ScalarFunctionReturnType ? "FN" : fs.ReturnType is SelectFunctionReturnType ? "IF" : "TF", fs, fs is AlterFunctionStatement, fs is CreateOrAlterFunctionStatement);
                    return;
                case CreateIndexStatement ci: CreateIndex(ci); return;
                case DropIndexStatement di:
                    foreach (var c in di.DropIndexClauses.OfType<DropIndexClause>())
                    {
                        if (!IndexExists(c.Index.Value)) { if (di.IsIfExists) continue; throw new SqlError(3701, "Cannot drop the index '" + c.Index.Value + "', because it does not exist or you do not have permission."); }
                        Sql("DROP INDEX " + Q(c.Index.Value)); DdlDone();
                    }
                    return;
                case DbccStatement dbcc: Dbcc(dbcc); return;
                case BackupDatabaseStatement bk: Backup(bk); return;
                case RestoreStatement rst: Restore(rst); return;
                case CreateDatabaseStatement cd:
                    if (engine.DatabaseExists(cd.DatabaseName.Value)) throw new SqlError(1801, "Database '" + cd.DatabaseName.Value + "' already exists. Choose a different database name.");
                    engine.CreateEmpty(cd.DatabaseName.Value); return;
                case DropDatabaseStatement ddb:
                    foreach (var n in ddb.Databases)
                    {
                        if (!engine.DatabaseExists(n.Value)) { if (ddb.IsIfExists) continue; throw new SqlError(3701, "Cannot drop the database '" + n.Value + "', because it does not exist or you do not have permission."); }
                        if (n.Value.Equals(db.Name, StringComparison.OrdinalIgnoreCase)) throw new SqlError(3702, "Cannot drop database \"" + n.Value + "\" because it is currently in use.");
                        engine.DropDatabase(n.Value);
                    }
                    return;
                case TruncateTableStatement tt:
                    {
                        var t = TableFor(tt.TableName);
                        Sql("DELETE FROM " + TableSql(t));
                        Sql("DELETE FROM sqlite_sequence WHERE name = '" + t.Name.Replace("'", "''") + "'");
                        return;
                    }
                case DeclareCursorStatement dc: cursors[dc.Name.Value] = new Cursor { Select = dc.CursorDefinition.Select }; return;
                case OpenCursorStatement oc: { var c = CursorFor(oc.Cursor); var q = new Translator(this).Select(c.Select); c.Rows = Rows(q.Sql, q.Columns.Count); c.Position = 0; return; }
                case FetchCursorStatement fc: Fetch(fc); return;
                case CloseCursorStatement cc: { var c = CursorFor(cc.Cursor); c.Rows = null; return; }
                case DeallocateCursorStatement dac: { var c = dac.Cursor; if (c.Name.ValueExpression == null) cursors.Remove(c.Name.Identifier.Value); return; }
                case GoToStatement _: case LabelStatement _: throw NotSupported(st);
            }
            if (st.GetType().Name.StartsWith("Set")) return; // session options (TEXTSIZE, LANGUAGE, ANSI_…) change nothing here
            throw NotSupported(st);
        }

        readonly HashSet<string> savepoints = new HashSet<string>(StringComparer.OrdinalIgnoreCase);

        static SqlError NotSupported(TSqlFragment f) { return new SqlError(40000, "The SQL Server stand-in does not support " + f.GetType().Name + ": " + Translator.Text(f)); }

        void Counted(int n)
        {
            rowCount = n;
            lastError = 0;
            sink.Done(frame.InProc, nocount ? (long?)null : n, false);
        }

        // ---------------------------------------------------------------- values

        internal object Evaluate(ScalarExpression e)
        {
            var saved = usedParams.ToList();
            usedParams.Clear();
            var x = new Translator(this).Expr(e);
            var v = Scalar("SELECT " + x.Sql);
            usedParams.Clear(); foreach (var p in saved) usedParams.Add(p);
            return v;
        }

        ColumnInfo TypeOf(ScalarExpression e)
        {
            try { return new Translator(this).Expr(e).Type; } catch (SqlError) { return null; }
        }

        bool Predicate(BooleanExpression b)
        {
            usedParams.Clear();
            var sql = new Translator(this).Bool(b);
            var v = Scalar("SELECT CASE WHEN " + sql + " THEN 1 ELSE 0 END");
            return v is long && (long)v == 1;
        }

        Variable Var(string name)
        {
            Variable v;
            if (!frame.Vars.TryGetValue(name, out v)) throw new SqlError(137, "Must declare the scalar variable \"" + name + "\".");
            return v;
        }

        void SetVariable(SetVariableStatement sv)
        {
            var v = Var(sv.Variable.Name);
            if (sv.CursorDefinition != null) { v.Cursor = new Cursor { Select = sv.CursorDefinition.Select }; return; }
            object value;
            if (sv.AssignmentKind == AssignmentKind.Equals) value = Evaluate(sv.Expression);
            else
            {
                usedParams.Clear();
                var t = new Translator(this);
                var op = sv.AssignmentKind == AssignmentKind.AddEquals ? "+" : sv.AssignmentKind == AssignmentKind.SubtractEquals ? "-" : sv.AssignmentKind == AssignmentKind.MultiplyEquals ? "*" : "/";
                value = Scalar("SELECT " + t.Arith(t.Expr(sv.Variable), t.Expr(sv.Expression), op).Sql);
            }
            v.Value = Types.Coerce(value, v.Type);
        }

        void RaiseError(RaiseErrorStatement re)
        {
            var first = Evaluate(re.FirstParameter);
            var severity = Convert.ToInt32(Evaluate(re.SecondParameter));
            var state = Convert.ToInt32(Evaluate(re.ThirdParameter));
            var args = re.OptionalParameters.Select(p => Evaluate(p)).ToList();
            string msg; int number = 50000;
            if (first is long) { number = (int)(long)first; msg = "Error " + number + "."; }
            else msg = Format(Functions.ToText(first, null) ?? "", args);
            var err = new SqlError(number, msg, (byte)Math.Max(0, Math.Min(25, severity)), (byte)Math.Max(1, state), frame.Procedure);
            if (severity <= 10) { sink.Message(err); return; }
            throw err;
        }

        static string Format(string fmt, List<object> args)
        {
            int k = 0;
            return Regex.Replace(fmt, @"%[-+ 0#]*(\d+|\*)?(\.\d+)?(l|h|I64)?[disuxXo]", m => k < args.Count ? Functions.ToText(args[k++], null) ?? "(null)" : "(null)");
        }

        // ---------------------------------------------------------------- SELECT and INSERT

        void SelectStmt(SelectStatement sel)
        {
            var t = new Translator(this);
            if (sel.Into != null) { SelectInto(sel, t); return; }
            var q = t.Select(sel);
            if (fmtOnly) { if (q.Assign == null) Send(q.Columns, new List<object[]>()); return; }
            var rows = Rows(q.Sql, q.Columns.Count);
            rowCount = rows.Count; lastError = 0;
            if (q.Assign != null)
            {
                if (rows.Count > 0)
                {
                    var last = rows[rows.Count - 1];
                    for (int i = 0; i < q.Assign.Count; i++) { var v = Var(q.Assign[i]); v.Value = Types.Coerce(last[i], v.Type); }
                }
                return;
            }
            Send(q.Columns, rows);
        }

        /// <summary>A result set to the client, each column with its SQL Server type (from the query, or from the values).</summary>
        internal void Send(List<ColumnInfo> columns, List<object[]> rows)
        {
            var cols = columns.Select((c, i) =>
            {
                ColumnInfo info = c == null || c.Size == -2 ? null : Types.Keep(c, c.Name);
                if (info == null)
                {
                    var first = rows.Select(r => r[i]).FirstOrDefault(v => !(v is DBNull));
                    info = first == null ? Types.Of(SqlType.NVarChar, 4000) : Types.OfValue(first);
                    if (info.Type == SqlType.Int && rows.Any(r => r[i] is long && ((long)r[i] > int.MaxValue || (long)r[i] < int.MinValue))) info.Type = SqlType.BigInt;
                    if (info.Type == SqlType.NVarChar && rows.Any(r => r[i] is string && ((string)r[i]).Length > 4000)) info.Size = -1;
                }
                info.Name = c == null ? "" : c.Name;
                if (info.BaseTable.Length == 0) info.Nullable = true;
                if (Types.IsString(info.Type) && info.Type != SqlType.UniqueIdentifier)
                {
                    if (info.Size == 0) info.Size = 1;
                    int max = info.Type == SqlType.VarChar ? 8000 : 4000;
                    if (info.Size > max) info.Size = -1;
                    if (info.Size > 0 && rows.Any(r => r[i] is string && ((string)r[i]).Length > info.Size)) info.Size = rows.Max(r => r[i] is string ? ((string)r[i]).Length : 0) > max ? -1 : max;
                }
                if (info.Type == SqlType.Decimal && info.Precision == 0) info.Precision = 38;
                return info;
            }).ToList();
            if (!browse) cols.ForEach(c => { c.BaseTable = ""; c.Key = false; });
            sink.Columns(cols);
            foreach (var r in rows) sink.Row(r.Select((v, i) => Types.FromDb(v, cols[i])).ToArray());
            sink.Done(frame.InProc, nocount ? (long?)null : rows.Count, false);
        }

        void SelectInto(SelectStatement sel, Translator t)
        {
            var into = sel.Into;
            var q = t.Select(sel);
            var name = into.BaseIdentifier.Value;
            var table = new TableDef { Name = name, Temporary = name.StartsWith("#") };
            for (int i = 0; i < q.Columns.Count; i++)
            {
                var c = q.Columns[i] ?? new ColumnInfo { Type = SqlType.NVarChar };
                table.Columns.Add(new ColumnDef { Name = OutName(c, i), TypeName = NameOf(c), Size = c.Size == -2 ? -1 : c.Size, Precision = c.Precision, Scale = c.Scale });
            }
            if (!table.Temporary && (db.Table(name) != null || db.Object(name) != null)) throw new SqlError(2714, "There is already an object named '" + name + "' in the database.");
            if (table.Temporary && temps.ContainsKey(name)) throw new SqlError(2714, "There is already an object named '" + name + "' in the database.");
            Sql("CREATE " + (table.Temporary ? "TEMP " : "") + "TABLE " + Q(name) + " (" + string.Join(", ", table.Columns.Select(c => Q(c.Name) + " " + Types.Affinity(c.Info().Type))) + ")");
            if (table.Temporary) temps[name] = table; else db.SaveTable(conn, table);
            var n = Change("INSERT INTO " + TableSql(table) + " " + q.Sql);
            Counted(n);
        }

        internal static string NameOf(ColumnInfo c) { return Types.NameOf(c); }

        void InsertStmt(InsertStatement ins)
        {
            var spec = ins.InsertSpecification;
            if (spec.InsertSource is ExecuteInsertSource)
            {
                var target = TableFor(((NamedTableReference)spec.Target).SchemaObject);
                var capture = new CaptureSink();
                var saved = sink; sink = capture;
                try { ExecuteSpec(((ExecuteInsertSource)spec.InsertSource).Execute); }
                finally { sink = saved; }
                var cols = spec.Columns.Count > 0 ? spec.Columns.Select(c => target.Column(c.MultiPartIdentifier.Identifiers.Last().Value)).ToList() : target.Columns.Where(c => !c.Identity).ToList();
                int count = 0;
                foreach (var row in capture.Rows)
                {
                    var sb = new StringBuilder("INSERT INTO " + TableSql(target) + " (" + string.Join(", ", cols.Select(c => Q(c.Name))) + ") VALUES (" + string.Join(", ", cols.Select((c, i) => "@__v" + i)) + ")");
                    using (var cmd = new SqliteCommand(sb.ToString(), conn))
                    {
                        for (int i = 0; i < cols.Count; i++) cmd.Parameters.Add(new SqliteParameter("@__v" + i, Types.Coerce(row[i], cols[i].Info())));
                        try { count += cmd.ExecuteNonQuery(); } catch (SqliteException e) { throw Map(e); }
                    }
                }
                Counted(count);
                return;
            }
            TableDef table; bool identity;
            var sql = new Translator(this).Insert(spec, out table, out identity);
            sql = WithDefaults(sql, spec, table);
            var n = Change(sql);
            if (identity && n > 0) { lastIdentity = Scalar("SELECT last_insert_rowid()"); frame.ScopeIdentity = lastIdentity; }
            Counted(n);
        }

        /// <summary>Columns left out of an INSERT get their DEFAULT, which the engine keeps (SQLite's tables have none).</summary>
        string WithDefaults(string sql, InsertSpecification spec, TableDef table)
        {
            var named = spec.Columns.Select(c => c.MultiPartIdentifier.Identifiers.Last().Value).ToList();
            if (spec.Columns.Count == 0 && !(spec.InsertSource is ValuesInsertSource && ((ValuesInsertSource)spec.InsertSource).IsDefaultValues)) return sql;
            var missing = table.Columns.Where(c => c.DefaultSql != null && !c.Identity && !named.Any(n => n.Equals(c.Name, StringComparison.OrdinalIgnoreCase))).ToList();
            if (missing.Count == 0) return sql;
            var defaults = missing.Select(DefaultValue).ToList();
            var head = "INSERT INTO " + TableSql(table);
            if (sql.EndsWith(" DEFAULT VALUES")) return head + " (" + string.Join(", ", missing.Select(c => Q(c.Name))) + ") VALUES (" + string.Join(", ", defaults) + ")";
            int open = sql.IndexOf(" (", head.Length - 1, StringComparison.Ordinal);
            int close = sql.IndexOf(") ", open, StringComparison.Ordinal);
            var cols = sql.Substring(open + 2, close - open - 2) + ", " + string.Join(", ", missing.Select(c => Q(c.Name)));
            var rest = sql.Substring(close + 2);
            var vals = spec.InsertSource as ValuesInsertSource;
            if (vals != null)
            {
                // each row of VALUES (…) gets the defaults appended
                var t = new Translator(this);
                var rowsSql = vals.RowValues.Select(r => "(" + string.Join(", ", r.ColumnValues.Select((v, i) => t.Value(t.Expr(v), table.Column(named[i])))) + ", " + string.Join(", ", defaults) + ")");
                return head + " (" + cols + ") VALUES " + string.Join(", ", rowsSql);
            }
            return head + " (" + cols + ") SELECT _d.*, " + string.Join(", ", defaults) + " FROM (" + rest + ") AS _d";
        }

        sealed class CaptureSink : IResultSink
        {
            public readonly List<object[]> Rows = new List<object[]>();
            public void Columns(IList<ColumnInfo> columns) { }
            public void Row(object[] values) { Rows.Add(values); }
            public void Done(bool inProc, long? rowCount, bool error) { }
            public void Message(SqlError message) { }
            public void ReturnStatus(int status) { }
            public void ReturnValue(RpcParameter parameter) { }
            public void DatabaseChanged(string oldName, string newName) { }
        }

        // ---------------------------------------------------------------- cursors

        Cursor CursorFor(CursorId id)
        {
            if (id.Name.ValueExpression is VariableReference)
            {
                var v = Var(((VariableReference)id.Name.ValueExpression).Name);
                if (v.Cursor == null) throw new SqlError(16950, "The variable '" + ((VariableReference)id.Name.ValueExpression).Name + "' does not currently have a cursor allocated to it.");
                return v.Cursor;
            }
            Cursor c;
            if (!cursors.TryGetValue(id.Name.Identifier.Value, out c)) throw new SqlError(16916, "A cursor with the name '" + id.Name.Identifier.Value + "' does not exist.");
            return c;
        }

        void Fetch(FetchCursorStatement fc)
        {
            var c = CursorFor(fc.Cursor);
            if (c.Rows == null) throw new SqlError(16917, "Cursor is not open.");
            if (c.Position >= c.Rows.Count) { fetchStatus = -1; return; }
            var row = c.Rows[c.Position++];
            fetchStatus = 0;
            for (int i = 0; i < fc.IntoVariables.Count && i < row.Length; i++) { var v = Var(fc.IntoVariables[i].Name); v.Value = Types.Coerce(row[i], v.Type); }
        }

        // ---------------------------------------------------------------- procedures

        void ExecuteStmt(ExecuteStatement ex)
        {
            ExecuteSpec(ex.ExecuteSpecification);
        }

        void ExecuteSpec(ExecuteSpecification spec)
        {
            var strings = spec.ExecutableEntity as ExecutableStringList;
            if (strings != null)
            {
                var sql = string.Concat(strings.Strings.Select(s => Functions.ToText(Evaluate(s), null)));
                var saved = frame;
                frame = new Frame { InProc = saved.InProc, Procedure = saved.Procedure };
                try { RunScript(sql); } finally { frame = saved; }
                return;
            }
            var proc = (ExecutableProcedureReference)spec.ExecutableEntity;
            var name = proc.ProcedureReference.ProcedureReference != null ? proc.ProcedureReference.ProcedureReference.Name.BaseIdentifier.Value : Functions.ToText(Evaluate(proc.ProcedureReference.ProcedureVariable), null);
            var args = new List<Arg>();
            foreach (var p in proc.Parameters)
            {
                var a = new Arg { Name = p.Variable != null ? p.Variable.Name : "", Output = p.IsOutput };
                var val = p.ParameterValue;
                if (val is DefaultLiteral || (val is Literal && ((Literal)val).LiteralType == LiteralType.Default)) a.IsDefault = true;
                else if (val is IdentifierLiteral) a.Value = ((IdentifierLiteral)val).Value; // EXEC p @x = "text": a quoted word is a string
                else if (val is ColumnReferenceExpression && ((ColumnReferenceExpression)val).MultiPartIdentifier != null && ((ColumnReferenceExpression)val).MultiPartIdentifier.Count == 1)
                    a.Value = ((ColumnReferenceExpression)val).MultiPartIdentifier.Identifiers[0].Value; // EXEC p abc: a bare word is a string
                else a.Value = Evaluate(val);
                a.Type = TypeOf(val);
                if (p.IsOutput && val is VariableReference)
                {
                    var target = Var(((VariableReference)val).Name);
                    a.Back = v => target.Value = Types.Coerce(v, target.Type);
                }
                args.Add(a);
            }
            int status;
            if (name.Equals("sp_executesql", StringComparison.OrdinalIgnoreCase)) { ExecuteSql(args, frame.InProc); status = 0; }
            else status = CallProcedure(name, args, frame.InProc);
            foreach (var a in args) if (a.Output && a.Back != null) a.Back(a.Value);
            if (spec.Variable != null) { var v = Var(spec.Variable.Name); v.Value = Types.Coerce((long)status, v.Type); }
        }

        /// <summary>sp_executesql: the statement, the declarations of its parameters, then their values.</summary>
        void ExecuteSql(List<Arg> args, bool inProc)
        {
            if (args.Count == 0) throw new SqlError(201, "Procedure or function 'sp_executesql' expects parameter '@statement', which was not supplied.");
            var stmtArg = args.FirstOrDefault(a => a.Name.Equals("@statement", StringComparison.OrdinalIgnoreCase)) ?? args[0];
            var sql = Functions.ToText(stmtArg.Value, null) ?? "";
            var rest = args.Where(a => a != stmtArg).ToList();
            var declArg = rest.FirstOrDefault(a => a.Name.Equals("@params", StringComparison.OrdinalIgnoreCase)) ?? (rest.Count > 0 && rest[0].Name.Length == 0 || rest.Count > 0 && !rest[0].Name.StartsWith("@") ? rest[0] : rest.FirstOrDefault(a => a.Name.Equals("@params", StringComparison.OrdinalIgnoreCase)));
            if (declArg == null && rest.Count > 0 && args.IndexOf(rest[0]) == 1 && rest[0].Value is string && ((string)rest[0].Value).TrimStart().StartsWith("@")) declArg = rest[0];
            var values = rest.Where(a => a != declArg).ToList();
            var saved = frame;
            var f = new Frame { InProc = inProc, Procedure = saved.Procedure };
            var decls = declArg == null ? new List<Tuple<string, ColumnInfo, bool>>() : Declarations(Functions.ToText(declArg.Value, null) ?? "");
            for (int i = 0; i < decls.Count; i++)
            {
                var d = decls[i];
                var a = values.FirstOrDefault(x => x.Name.Equals(d.Item1, StringComparison.OrdinalIgnoreCase)) ?? (i < values.Count && values[i].Name.Length == 0 ? values[i] : null);
                f.Vars[d.Item1] = new Variable { Type = d.Item2, Value = a == null ? DBNull.Value : Types.Coerce(a.Value, d.Item2) };
            }
            frame = f;
            try { RunScript(sql); }
            catch (ReturnSignal) { }
            finally
            {
                EndFrame(f);
                frame = saved;
                foreach (var d in decls)
                {
                    var a = values.FirstOrDefault(x => x.Name.Equals(d.Item1, StringComparison.OrdinalIgnoreCase));
                    if (a != null && a.Output) a.Value = f.Vars[d.Item1].Value;
                }
            }
        }

        static List<Tuple<string, ColumnInfo, bool>> Declarations(string text)
        {
            var list = new List<Tuple<string, ColumnInfo, bool>>();
            var parts = new List<string>(); int depth = 0; var cur = new StringBuilder();
            foreach (var ch in text)
            {
                if (ch == '(') depth++; if (ch == ')') depth--;
                if (ch == ',' && depth == 0) { parts.Add(cur.ToString()); cur.Clear(); } else cur.Append(ch);
            }
            if (cur.ToString().Trim().Length > 0) parts.Add(cur.ToString());
            foreach (var p in parts)
            {
                var m = Regex.Match(p.Trim(), @"^(@\S+)\s+(?:AS\s+)?\[?(\w+)\]?\s*(?:\(\s*(max|\d+)\s*(?:,\s*(\d+))?\s*\))?\s*(OUTPUT|OUT)?\s*(READONLY)?$", RegexOptions.IgnoreCase);
                if (!m.Success) throw new SqlError(102, "Incorrect syntax near '" + p.Trim() + "'.", 15);
                int size = m.Groups[3].Success ? (m.Groups[3].Value.Equals("max", StringComparison.OrdinalIgnoreCase) ? -1 : int.Parse(m.Groups[3].Value)) : -1;
                int scale = m.Groups[4].Success ? int.Parse(m.Groups[4].Value) : 0;
                var t = Types.FromName(m.Groups[2].Value, size, m.Groups[3].Success && size > 0 ? size : 18, scale);
                list.Add(Tuple.Create(m.Groups[1].Value, t, m.Groups[5].Success));
            }
            return list;
        }

        internal int CallProcedure(string name, List<Arg> args, bool inProc)
        {
            var o = db.Object(name);
            if (o == null && name.StartsWith("sp_", StringComparison.OrdinalIgnoreCase)) return SystemProcedure(name, args);
            if (o == null || o.Type != "P") throw new SqlError(2812, "Could not find stored procedure '" + name + "'.");
            var create = (ProcedureStatementBody)Parsed(o);
            var f = new Frame { InProc = true, Procedure = o.Name };
            var bound = new Dictionary<string, Arg>(StringComparer.OrdinalIgnoreCase);
            int position = 0;
            foreach (var a in args)
            {
                if (a.Name.Length == 0)
                {
                    if (position >= create.Parameters.Count) throw new SqlError(8144, "Procedure or function " + o.Name + " has too many arguments specified.");
                    bound[create.Parameters[position++].VariableName.Value] = a;
                }
                else
                {
                    var p = create.Parameters.FirstOrDefault(x => x.VariableName.Value.Equals(a.Name, StringComparison.OrdinalIgnoreCase));
                    if (p == null) throw new SqlError(8145, a.Name + " is not a parameter for procedure " + o.Name + ".");
                    bound[p.VariableName.Value] = a;
                }
            }
            var saved = frame;
            frame = f;
            try
            {
                foreach (var p in create.Parameters)
                {
                    var t = Types.Def(p.DataType).Info();
                    Arg a;
                    object v;
                    if (bound.TryGetValue(p.VariableName.Value, out a) && !a.IsDefault) v = a.Value;
                    else if (p.Value != null) { frame = saved; try { v = Evaluate(p.Value); } finally { frame = f; } }
                    else throw new SqlError(201, "Procedure or function '" + o.Name + "' expects parameter '" + p.VariableName.Value + "', which was not supplied.", 16, 4, o.Name);
                    f.Vars[p.VariableName.Value] = new Variable { Type = t, Value = Types.Coerce(v, t) };
                }
                bool savedNocount = nocount;
                int status = 0;
                try { ExecList(create.StatementList.Statements); }
                catch (ReturnSignal r) { status = r.Value is DBNull ? 0 : Convert.ToInt32(r.Value); }
                catch (SqlError e) when (e.Procedure.Length == 0)
                {
                    throw new SqlError(e.Number, e.Message, e.Class, e.State, o.Name, e.Line);
                }
                finally { nocount = savedNocount; }
                foreach (var p in create.Parameters)
                {
                    Arg a;
                    if (bound.TryGetValue(p.VariableName.Value, out a) && a.Output) a.Value = f.Vars[p.VariableName.Value].Value;
                }
                return status;
            }
            finally { EndFrame(f); frame = saved; }
        }

        int SystemProcedure(string name, List<Arg> args)
        {
            switch (name.ToLowerInvariant())
            {
                case "sp_who": case "sp_who2":
                    {
                        var spid = Global("@@SPID").Sql;
                        var cols = new List<ColumnInfo> { Types.Of(SqlType.SmallInt), Types.Of(SqlType.NVarChar, 30), Types.Of(SqlType.NVarChar, 128), Types.Of(SqlType.NVarChar, 128), Types.Of(SqlType.NVarChar, 128) };
                        var names = new[] { "spid", "status", "loginame", "hostname", "dbname" };
                        for (int i = 0; i < cols.Count; i++) cols[i].Name = names[i];
                        Send(cols, new List<object[]> { new object[] { long.Parse(spid), "runnable", "sa", Environment.MachineName, db.Name } });
                        return 0;
                    }
                case "sp_helptext":
                    {
                        // the text of a procedure, function or view, one row a line
                        var objName = args.Count > 0 ? (Functions.ToText(args[0].Value, null) ?? "") : "";
                        var o = db.Object(objName.Split('.').Last().Trim('[', ']'));
                        if (o == null || o.Definition == null) throw new SqlError(15009, "The object '" + objName + "' does not exist in database '" + db.Name + "' or is invalid for this operation.", 16, 1, name);
                        var col = Types.Of(SqlType.NVarChar, 255); col.Name = "Text";
                        Send(new List<ColumnInfo> { col }, Regex.Split(o.Definition, "(?<=\n)").Where(l => l.Length > 0).Select(l => new object[] { l }).ToList());
                        return 0;
                    }
                case "sp_msforeachtable":
                    {
                        // each user table's name, as [dbo].[name], in place of '?' in @command1
                        var command = args.FirstOrDefault(a => a.Name.Equals("@command1", StringComparison.OrdinalIgnoreCase)) ?? args.FirstOrDefault();
                        var text = command == null ? "" : Functions.ToText(command.Value, null);
                        foreach (var t in db.Tables.Values.Select(x => x.Name).OrderBy(x => x).ToList())
                        {
                            var saved = frame;
                            frame = new Frame { InProc = true, Procedure = name };
                            try { RunScript(text.Replace("?", "[dbo].[" + t + "]")); } finally { frame = saved; }
                        }
                        return 0;
                    }
                case "sp_rename":
                    {
                        var from = Functions.ToText(args[0].Value, null); var to = Functions.ToText(args[1].Value, null);
                        var parts = from.Split('.');
                        if (parts.Length == 1) Sql("ALTER TABLE " + Q(parts[0]) + " RENAME TO " + Q(to));
                        else
                        {
                            var t = db.Table(parts[parts.Length - 2]);
                            if (t == null) throw new SqlError(15248, "Either the parameter @objname is ambiguous or the claimed @objtype (column) is wrong.");
                            Sql("ALTER TABLE " + Q(t.Name) + " RENAME COLUMN " + Q(parts.Last()) + " TO " + Q(to));
                            t.Column(parts.Last()).Name = to;
                            db.SaveTable(conn, t);
                        }
                        DdlDone();
                        return 0;
                    }
            }
            throw new SqlError(2812, "Could not find stored procedure '" + name + "'.");
        }

        // ---------------------------------------------------------------- transactions

        public void BeginTransaction()
        {
            if (tranDepth == 0)
            {
                Raw("BEGIN IMMEDIATE");
                lock (db.Gate) if (db.Owner == null) db.Owner = this;
            }
            tranDepth++;
        }

        public void CommitTransaction()
        {
            if (tranDepth == 0) throw new SqlError(3902, "The COMMIT TRANSACTION request has no corresponding BEGIN TRANSACTION.");
            if (--tranDepth == 0) { EndTransaction("COMMIT"); ddlInTransaction = false; savepoints.Clear(); }
        }

        void EndTransaction(string sql)
        {
            lock (db.Gate)
            {
                Raw(sql);
                if (db.Owner == this) db.Owner = null;
            }
        }

        public void RollbackTransaction()
        {
            if (tranDepth == 0) throw new SqlError(3903, "The ROLLBACK TRANSACTION request has no corresponding BEGIN TRANSACTION.");
            tranDepth = 0;
            EndTransaction("ROLLBACK");
            savepoints.Clear();
            if (ddlInTransaction) { db.Reload(conn); ddlInTransaction = false; }
        }

        void DdlDone() { if (tranDepth > 0) ddlInTransaction = true; }

        void Use(string name)
        {
            if (!engine.DatabaseExists(name)) throw new SqlError(911, "Database '" + name + "' does not exist. Make sure that the name is entered correctly.");
            if (tranDepth > 0) throw new SqlError(3902, "USE is not allowed in a transaction.");
            var old = db.Name;
            Connect(engine.GetDatabase(name));
            temps.Clear();
            sink.DatabaseChanged(old, db.Name);
        }

        // ---------------------------------------------------------------- DDL

        TableDef TableFor(SchemaObjectName so)
        {
            var name = so.BaseIdentifier.Value;
            var t = name.StartsWith("#") ? TempTable(name) : db.Table(name);
            if (t == null) throw new SqlError(name.StartsWith("#") ? 208 : 4902, name.StartsWith("#") ? "Invalid object name '" + name + "'." : "Cannot find the object \"" + name + "\" because it does not exist or you do not have permissions.");
            return t;
        }

        static string TableSql(TableDef t) { return (t.Temporary ? "temp." : "") + Q(t.Name); }

        void CreateTableStmt(CreateTableStatement ct)
        {
            CreateTable(ct.SchemaObjectName.BaseIdentifier.Value, ct.Definition, ct.SchemaObjectName.BaseIdentifier.Value.StartsWith("#"));
        }

        void CreateTable(string name, TableDefinition def, bool temporary)
        {
            if (temporary ? temps.ContainsKey(name) : db.Object(name) != null)
                throw new SqlError(2714, "There is already an object named '" + name + "' in the database.");
            var t = new TableDef { Name = name, Temporary = temporary };
            var constraints = new List<Tuple<string, string, List<string>>>(); // name, type, columns
            foreach (var cd in def.ColumnDefinitions)
            {
                var c = ColumnFrom(cd, t.Name, constraints);
                t.Columns.Add(c);
            }
            foreach (var tc in def.TableConstraints) TableConstraint(tc, t, constraints);
            var ident = t.IdentityColumn;
            var parts = new List<string>();
            foreach (var c in t.Columns)
            {
                var info = c.Info();
                var sb = new StringBuilder(Q(c.Name) + " ");
                if (c.Identity) sb.Append("INTEGER PRIMARY KEY AUTOINCREMENT");
                else { sb.Append(Types.Affinity(info.Type)); if (!c.Nullable) sb.Append(" NOT NULL"); }
                parts.Add(sb.ToString());
            }
            foreach (var k in constraints.Where(k => k.Item2 == "PK" || k.Item2 == "UQ"))
            {
                if (ident != null && k.Item3.Count == 1 && k.Item3[0].Equals(ident.Name, StringComparison.OrdinalIgnoreCase)) continue;
                parts.Add((k.Item2 == "PK" && ident == null ? "PRIMARY KEY (" : "UNIQUE (") + string.Join(", ", k.Item3.Select(Q)) + ")");
            }
            Sql("CREATE " + (temporary ? "TEMP " : "") + "TABLE " + Q(name) + " (" + string.Join(", ", parts) + ")");
            if (temporary) { temps[name] = t; return; }
            db.SaveTable(conn, t);
            SaveConstraints(t, constraints);
            DdlDone();
        }

        void SaveConstraints(TableDef t, List<Tuple<string, string, List<string>>> constraints)
        {
            foreach (var k in constraints)
                db.AddObject(conn, k.Item1 ?? AutoName(k.Item2, t.Name, k.Item3.FirstOrDefault() ?? ""), k.Item2, t.Name, string.Join(",", k.Item3));
        }

        static string AutoName(string type, string table, string column)
        {
            var suffix = Guid.NewGuid().ToString("N").Substring(0, 16).ToUpperInvariant();
            return type + "__" + Cut(table, 9) + (type == "D" ? "__" + Cut(column, 5) : "") + "__" + suffix;
        }

        static string Cut(string s, int n) { return s.Length > n ? s.Substring(0, n) : s; }

        ColumnDef ColumnFrom(ColumnDefinition cd, string table, List<Tuple<string, string, List<string>>> constraints)
        {
            var c = cd.DataType != null ? Types.Def(cd.DataType) : new ColumnDef { TypeName = "int" };
            c.Name = cd.ColumnIdentifier.Value;
            c.Identity = cd.IdentityOptions != null;
            if (c.Identity) c.Nullable = false;
            foreach (var k in cd.Constraints)
            {
                if (k is NullableConstraintDefinition) c.Nullable = ((NullableConstraintDefinition)k).Nullable;
                else if (k is UniqueConstraintDefinition)
                {
                    var u = (UniqueConstraintDefinition)k;
                    if (u.IsPrimaryKey) c.Nullable = false;
                    constraints.Add(Tuple.Create(u.ConstraintIdentifier?.Value, u.IsPrimaryKey ? "PK" : "UQ", new List<string> { c.Name }));
                }
                else if (k is DefaultConstraintDefinition) SetDefault(c, (DefaultConstraintDefinition)k, table);
                else if (k is ForeignKeyConstraintDefinition) constraints.Add(Tuple.Create(k.ConstraintIdentifier?.Value, "F", new List<string> { c.Name }));
                else if (k is CheckConstraintDefinition) constraints.Add(Tuple.Create(k.ConstraintIdentifier?.Value, "C", new List<string> { c.Name }));
            }
            if (cd.DefaultConstraint != null) SetDefault(c, cd.DefaultConstraint, table);
            return c;
        }

        void SetDefault(ColumnDef c, DefaultConstraintDefinition d, string table)
        {
            c.DefaultTranslated = null;
            c.DefaultSql = "(" + Translator.Text(d.Expression) + ")";
            while (c.DefaultSql.StartsWith("((") && c.DefaultSql.EndsWith("))") && Balanced(c.DefaultSql.Substring(1, c.DefaultSql.Length - 2))) c.DefaultSql = c.DefaultSql.Substring(1, c.DefaultSql.Length - 2);
            c.DefaultSql = "(" + c.DefaultSql + ")";
            c.DefaultName = d.ConstraintIdentifier != null ? d.ConstraintIdentifier.Value : AutoName("DF", table, c.Name);
        }

        static bool Balanced(string s)
        {
            int depth = 0;
            for (int i = 0; i < s.Length; i++) { if (s[i] == '(') depth++; else if (s[i] == ')' && --depth == 0 && i < s.Length - 1) return false; }
            return depth == 0;
        }

        void TableConstraint(ConstraintDefinition tc, TableDef t, List<Tuple<string, string, List<string>>> constraints)
        {
            if (tc is UniqueConstraintDefinition)
            {
                var u = (UniqueConstraintDefinition)tc;
                var cols = u.Columns.Select(c => c.Column.MultiPartIdentifier.Identifiers.Last().Value).ToList();
                foreach (var cn in cols) { var c = t.Column(cn); if (c == null) throw new SqlError(1911, "Column name '" + cn + "' does not exist in the target table or view."); if (u.IsPrimaryKey) c.Nullable = false; }
                constraints.Add(Tuple.Create(u.ConstraintIdentifier?.Value, u.IsPrimaryKey ? "PK" : "UQ", cols));
            }
            else if (tc is DefaultConstraintDefinition)
            {
                var d = (DefaultConstraintDefinition)tc;
                var c = t.Column(d.Column.Value);
                if (c == null) throw new SqlError(1752, "Column '" + d.Column.Value + "' in table '" + t.Name + "' is invalid for creating a default constraint.");
                if (c.DefaultName != null) throw new SqlError(1781, "Column already has a DEFAULT bound to it.");
                SetDefault(c, d, t.Name);
            }
            else if (tc is ForeignKeyConstraintDefinition) constraints.Add(Tuple.Create(tc.ConstraintIdentifier?.Value, "F", ((ForeignKeyConstraintDefinition)tc).Columns.Select(c => c.Value).ToList()));
            else if (tc is CheckConstraintDefinition) constraints.Add(Tuple.Create(tc.ConstraintIdentifier?.Value, "C", new List<string>()));
        }

        void AlterAdd(AlterTableAddTableElementStatement ata)
        {
            var t = TableFor(ata.SchemaObjectName);
            var constraints = new List<Tuple<string, string, List<string>>>();
            var added = new List<ColumnDef>();
            foreach (var cd in ata.Definition.ColumnDefinitions)
            {
                if (t.Column(cd.ColumnIdentifier.Value) != null)
                    throw new SqlError(2705, "Column names in each table must be unique. Column name '" + cd.ColumnIdentifier.Value + "' in table '" + t.Name + "' is specified more than once.");
                var c = ColumnFrom(cd, t.Name, constraints);
                if (c.Identity) throw new SqlError(40000, "The SQL Server stand-in does not add IDENTITY columns to existing tables.");
                Sql("ALTER TABLE " + TableSql(t) + " ADD COLUMN " + Q(c.Name) + " " + Types.Affinity(c.Info().Type));
                t.Columns.Add(c);
                added.Add(c);
                bool withValues = cd.DefaultConstraint != null && cd.DefaultConstraint.WithValues || cd.Constraints.OfType<DefaultConstraintDefinition>().Any(d => d.WithValues);
                if (c.DefaultSql != null && (!c.Nullable || withValues)) Sql("UPDATE " + TableSql(t) + " SET " + Q(c.Name) + " = " + DefaultValue(c));
                else if (!c.Nullable && Convert.ToInt64(Scalar("SELECT count(*) FROM " + TableSql(t))) > 0)
                    throw new SqlError(4901, "ALTER TABLE only allows columns to be added that can contain nulls, or have a DEFAULT definition specified, or the column being added is an identity or timestamp column, or alternatively if none of the previous conditions are satisfied the table must be empty to allow addition of this column. Column '" + c.Name + "' cannot be added to non-empty table '" + t.Name + "' because it does not satisfy these conditions.");
            }
            foreach (var tc in ata.Definition.TableConstraints)
            {
                if (tc.ConstraintIdentifier != null && db.Object(tc.ConstraintIdentifier.Value) != null)
                    throw new SqlError(2714, "There is already an object named '" + tc.ConstraintIdentifier.Value + "' in the database.");
                TableConstraint(tc, t, constraints);
                var u = tc as UniqueConstraintDefinition;
                if (u != null)
                {
                    var k = constraints.Last();
                    var ident = t.IdentityColumn;
                    if (u.IsPrimaryKey && t.Temporary == false && db.Objects.Values.Any(o => o.Type == "PK" && t.Name.Equals(o.Parent, StringComparison.OrdinalIgnoreCase)))
                        throw new SqlError(1779, "Table '" + t.Name + "' already has a primary key defined on it.");
                    if (!(ident != null && k.Item3.Count == 1 && k.Item3[0].Equals(ident.Name, StringComparison.OrdinalIgnoreCase)))
                        Sql("CREATE UNIQUE INDEX " + Q("__" + (k.Item1 ?? t.Name + "_" + k.Item3[0])) + " ON " + Q(t.Name) + " (" + string.Join(", ", k.Item3.Select(Q)) + ")");
                }
            }
            if (!t.Temporary) { db.SaveTable(conn, t); SaveConstraints(t, constraints); DdlDone(); }
        }

        void AlterColumn(AlterTableAlterColumnStatement aac)
        {
            var t = TableFor(aac.SchemaObjectName);
            var c = t.Column(aac.ColumnIdentifier.Value);
            if (c == null) throw new SqlError(4924, "ALTER TABLE ALTER COLUMN failed because column '" + aac.ColumnIdentifier.Value + "' does not exist in table '" + t.Name + "'.");
            if (aac.DataType == null) return; // ADD/DROP ROWGUIDCOL and the like
            var n = Types.Def(aac.DataType);
            var oldAffinity = Types.Affinity(c.Info().Type);
            c.TypeName = n.TypeName; c.Size = n.Size; c.Precision = n.Precision; c.Scale = n.Scale;
            if (aac.AlterTableAlterColumnOption == AlterTableAlterColumnOption.NoOptionDefined || aac.AlterTableAlterColumnOption == AlterTableAlterColumnOption.Null || aac.AlterTableAlterColumnOption == AlterTableAlterColumnOption.NotNull)
                c.Nullable = aac.AlterTableAlterColumnOption != AlterTableAlterColumnOption.NotNull;
            if (Types.Affinity(c.Info().Type) != oldAffinity)
            {
                if (Types.IsDate(c.Info().Type)) Sql("UPDATE " + TableSql(t) + " SET " + Q(c.Name) + " = TSQL_DATE(" + Q(c.Name) + ")");
                Rebuild(t);
            }
            if (!t.Temporary) { db.SaveTable(conn, t); DdlDone(); }
        }

        /// <summary>Recreates a table's SQLite columns from the catalog, keeping its rows and indexes.</summary>
        void Rebuild(TableDef t)
        {
            var indexes = new List<string>();
            using (var cmd = new SqliteCommand("SELECT sql FROM " + (t.Temporary ? "sqlite_temp_master" : "sqlite_master") + " WHERE type = 'index' AND tbl_name = @t AND sql IS NOT NULL", conn))
            {
                cmd.Parameters.Add(new SqliteParameter("@t", t.Name));
                using (var r = cmd.ExecuteReader()) while (r.Read()) indexes.Add(r.GetString(0));
            }
            var tmp = "__rebuild_" + t.Name;
            var cols = string.Join(", ", t.Columns.Select(c => Q(c.Name) + " " + (c.Identity ? "INTEGER PRIMARY KEY AUTOINCREMENT" : Types.Affinity(c.Info().Type))));
            var names = string.Join(", ", t.Columns.Select(c => Q(c.Name)));
            Sql("CREATE " + (t.Temporary ? "TEMP " : "") + "TABLE " + Q(tmp) + " (" + cols + ")");
            Sql("INSERT INTO " + Q(tmp) + " (" + names + ") SELECT " + names + " FROM " + TableSql(t));
            Sql("DROP TABLE " + TableSql(t));
            Sql("ALTER TABLE " + Q(tmp) + " RENAME TO " + Q(t.Name));
            foreach (var ix in indexes) Sql(ix);
        }

        void AlterDrop(AlterTableDropTableElementStatement atd)
        {
            var t = TableFor(atd.SchemaObjectName);
            foreach (var el in atd.AlterTableDropTableElements)
            {
                var name = el.Name.Value;
                if (el.TableElementType == TableElementType.Column)
                {
                    var c = t.Column(name);
                    if (c == null) { if (el.IsIfExists) continue; throw new SqlError(4924, "ALTER TABLE DROP COLUMN failed because column '" + name + "' does not exist in table '" + t.Name + "'."); }
                    if (c.DefaultName != null) throw new SqlError(5074, "The object '" + c.DefaultName + "' is dependent on column '" + c.Name + "'.");
                    var dependent = db.Objects.Values.FirstOrDefault(o => (o.Type == "PK" || o.Type == "UQ" || o.Type == "F") && t.Name.Equals(o.Parent, StringComparison.OrdinalIgnoreCase) && (o.Definition ?? "").Split(',').Contains(c.Name, StringComparer.OrdinalIgnoreCase));
                    if (dependent != null) throw new SqlError(5074, "The object '" + dependent.Name + "' is dependent on column '" + c.Name + "'.");
                    try { Sql("ALTER TABLE " + TableSql(t) + " DROP COLUMN " + Q(c.Name)); }
                    catch (SqlError e) when (e.Message.Contains("SQLite"))
                    {
                        var ix = IndexOn(t, c.Name);
                        throw new SqlError(5074, "The index '" + (ix ?? "") + "' is dependent on column '" + c.Name + "'.");
                    }
                    t.Columns.Remove(c);
                }
                else
                {
                    var col = t.Columns.FirstOrDefault(c => name.Equals(c.DefaultName, StringComparison.OrdinalIgnoreCase));
                    if (col != null) { col.DefaultName = null; col.DefaultSql = null; col.DefaultTranslated = null; }
                    else
                    {
                        var o = db.Object(name);
                        if (o == null || !t.Name.Equals(o.Parent, StringComparison.OrdinalIgnoreCase))
                        {
                            if (el.IsIfExists) continue;
                            throw new SqlError(3728, "'" + name + "' is not a constraint.");
                        }
                        if (IndexExists("__" + name)) Sql("DROP INDEX " + Q("__" + name));
                    }
                    db.DropObject(conn, name);
                }
            }
            if (!t.Temporary) { db.SaveTable(conn, t); DdlDone(); }
        }

        string IndexOn(TableDef t, string column)
        {
            using (var cmd = new SqliteCommand("SELECT name, sql FROM sqlite_master WHERE type = 'index' AND tbl_name = @t", conn))
            {
                cmd.Parameters.Add(new SqliteParameter("@t", t.Name));
                using (var r = cmd.ExecuteReader())
                    while (r.Read()) if (!r.IsDBNull(1) && r.GetString(1).IndexOf("\"" + column + "\"", StringComparison.OrdinalIgnoreCase) >= 0) return r.GetString(0);
            }
            return null;
        }

        bool IndexExists(string name)
        {
            using (var cmd = new SqliteCommand("SELECT count(*) FROM sqlite_master WHERE type = 'index' AND name = @n COLLATE NOCASE", conn))
            {
                cmd.Parameters.Add(new SqliteParameter("@n", name));
                return Convert.ToInt64(cmd.ExecuteScalar()) > 0;
            }
        }

        void DropTable(SchemaObjectName so, bool ifExists)
        {
            var name = so.BaseIdentifier.Value;
            if (name.StartsWith("#"))
            {
                if (!temps.ContainsKey(name)) { if (ifExists) return; throw new SqlError(3701, "Cannot drop the table '" + name + "', because it does not exist or you do not have permission."); }
                Sql("DROP TABLE temp." + Q(name)); temps.Remove(name); return;
            }
            var t = db.Table(name);
            if (t == null) { if (ifExists) return; throw new SqlError(3701, "Cannot drop the table '" + name + "', because it does not exist or you do not have permission."); }
            Sql("DROP TABLE " + Q(t.Name));
            db.DropTable(conn, t.Name);
            DdlDone();
        }

        void DropObject(SchemaObjectName so, string type, bool ifExists)
        {
            var name = so.BaseIdentifier.Value;
            var o = db.Object(name);
            bool fits = o != null && (type == "F" ? o.Type == "FN" || o.Type == "IF" || o.Type == "TF" : o.Type == type);
            if (!fits)
            {
                if (ifExists) return;
                var what = type == "V" ? "view" : type == "P" ? "procedure" : "function";
                throw new SqlError(3701, "Cannot drop the " + what + " '" + name + "', because it does not exist or you do not have permission.");
            }
            db.DropObject(conn, o.Name);
            DdlDone();
        }

        void CreateView(ViewStatementBody vs)
        {
            var name = vs.SchemaObjectName.BaseIdentifier.Value;
            var existing = db.Object(name);
            bool alter = vs is AlterViewStatement || vs is CreateOrAlterViewStatement;
            if (existing != null && !alter) throw new SqlError(2714, "There is already an object named '" + name + "' in the database.");
            if (existing == null && vs is AlterViewStatement) throw new SqlError(208, "Invalid object name '" + name + "'.");
            var text = Definition(vs);
            var o = new ObjectDef { Name = name, Type = "V", Definition = text, Parsed = vs };
            // SQL Server checks a view's names when it is created
            Nested(() => new Translator(this).Select(vs.SelectStatement));
            if (existing != null) db.DropObject(conn, existing.Name);
            var saved = db.AddObject(conn, name, "V", null, text);
            saved.Parsed = vs;
            DdlDone();
        }

        static string Definition(TSqlFragment f)
        {
            var sb = new StringBuilder();
            for (int i = f.FirstTokenIndex; i <= f.LastTokenIndex; i++) sb.Append(f.ScriptTokenStream[i].Text);
            return sb.ToString();
        }

        void CreateRoutine(SchemaObjectName so, string type, TSqlStatement st, bool alter, bool createOrAlter)
        {
            var name = so.BaseIdentifier.Value;
            var existing = db.Object(name);
            if (existing != null && !alter && !createOrAlter) throw new SqlError(2714, "There is already an object named '" + name + "' in the database.");
            if (existing == null && alter) throw new SqlError(208, "Invalid object name '" + name + "'.");
            var text = Definition(st);
            if (type == "IF")
            {
                var fs = (FunctionStatementBody)st;
                // like a view, an inline function's names are checked when it is created
                var saved = frame;
                frame = new Frame { InProc = true };
                foreach (var p in fs.Parameters) frame.Vars[p.VariableName.Value] = new Variable { Type = Types.Def(p.DataType).Info() };
                try { new Translator(this).Select(((SelectFunctionReturnType)fs.ReturnType).SelectStatement); }
                finally { frame = saved; }
            }
            if (existing != null) db.DropObject(conn, existing.Name);
            var o = db.AddObject(conn, name, type, null, text);
            o.Parsed = st;
            DdlDone();
            if (CheckLog != null && type != "IF") Check(o);
        }

        /// <summary>SQLSTUB_CHECK=file: each procedure's statements are translated at CREATE and what fails is logged there.</summary>
        void Check(ObjectDef o)
        {
            var body = o.Parsed as ProcedureStatementBody;
            var fn = o.Parsed as FunctionStatementBody;
            var parameters = body != null ? body.Parameters : fn.Parameters;
            var statements = body != null ? body.StatementList?.Statements : fn.StatementList?.Statements;
            if (statements == null) return;
            var saved = frame;
            frame = new Frame { InProc = true, Procedure = o.Name };
            try
            {
                foreach (var p in parameters) frame.Vars[p.VariableName.Value] = new Variable { Type = Types.Def(p.DataType).Info() };
                CheckList(statements);
            }
            catch (Exception e) { File.AppendAllText(CheckLog, o.Name + ": " + e.Message + "\n"); }
            finally { frame = saved; }
        }

        void CheckList(IEnumerable<TSqlStatement> list)
        {
            foreach (var st in list)
            {
                var t = new Translator(this);
                switch (st)
                {
                    case DeclareVariableStatement dv: foreach (var d in dv.Declarations) frame.Vars[d.VariableName.Value] = new Variable { Type = Types.Def(d.DataType).Info() }; break;
                    case SelectStatement s when s.Into == null: t.Select(s); break;
                    case InsertStatement i when !(i.InsertSpecification.InsertSource is ExecuteInsertSource): { TableDef td; bool id; t.Insert(i.InsertSpecification, out td, out id); break; }
                    case UpdateStatement u: { TableDef td; t.Update(u.UpdateSpecification, out td); break; }
                    case DeleteStatement d: { TableDef td; t.Delete(d.DeleteSpecification, out td); break; }
                    case IfStatement i: t.Bool(i.Predicate); CheckList(new[] { i.ThenStatement }); if (i.ElseStatement != null) CheckList(new[] { i.ElseStatement }); break;
                    case WhileStatement w: t.Bool(w.Predicate); CheckList(new[] { w.Statement }); break;
                    case BeginEndBlockStatement b: CheckList(b.StatementList.Statements); break;
                    case SetVariableStatement sv when sv.Expression != null: t.Expr(sv.Expression); break;
                    case ReturnStatement r when r.Expression != null: t.Expr(r.Expression); break;
                    case TryCatchStatement tc: CheckList(tc.TryStatements.Statements); CheckList(tc.CatchStatements.Statements); break;
                }
            }
        }

        void CreateIndex(CreateIndexStatement ci)
        {
            var t = TableFor(ci.OnName);
            var name = ci.Name.Value;
            if (IndexExists(name) || db.Object(name) != null && (db.Object(name).Type == "PK" || db.Object(name).Type == "UQ"))
                throw new SqlError(1913, "The operation failed because an index or statistics with name '" + name + "' already exists on table '" + t.Name + "'.");
            foreach (var c in ci.Columns)
            {
                var cn = c.Column.MultiPartIdentifier.Identifiers.Last().Value;
                if (t.Column(cn) == null) throw new SqlError(1911, "Column name '" + cn + "' does not exist in the target table or view.");
            }
            Sql("CREATE " + (ci.Unique ? "UNIQUE " : "") + "INDEX " + (t.Temporary ? "temp." : "") + Q(name) + " ON " + Q(t.Name) + " (" +
                string.Join(", ", ci.Columns.Select(c => Q(c.Column.MultiPartIdentifier.Identifiers.Last().Value) + (c.SortOrder == SortOrder.Descending ? " DESC" : ""))) + ")");
            DdlDone();
        }

        void Dbcc(DbccStatement dbcc)
        {
            var cmd = dbcc.Command;
            if (cmd == DbccCommand.ShrinkDatabase || cmd == DbccCommand.ShrinkFile)
            {
                if (tranDepth > 0) throw new SqlError(3023, "Backup, file manipulation operations (such as ALTER DATABASE ADD FILE) and encryption changes on a database must be serialized.");
                Raw("VACUUM");
            }
            else if (cmd == DbccCommand.DBReindex || cmd == DbccCommand.DBReindexAll)
            {
                var table = dbcc.Literals.Count > 0 && dbcc.Literals[0].Value is StringLiteral ? db.Table(((StringLiteral)dbcc.Literals[0].Value).Value.Split('.').Last().Trim('[', ']')) : null;
                Raw(table != null ? "REINDEX " + Q(table.Name) : "REINDEX");
            }
            sink.Message(new SqlError(0, "DBCC execution completed. If DBCC printed error messages, contact your system administrator.", 0));
        }

        void Backup(BackupDatabaseStatement bk)
        {
            var name = bk.DatabaseName.Value ?? Functions.ToText(Evaluate(bk.DatabaseName.ValueExpression), null);
            var target = DatabaseFor(name);
            var file = Functions.ToText(Evaluate(bk.Devices[0].PhysicalDevice), null);
            var path = LocalPath(file);
            if (Directory.Exists(Path.GetDirectoryName(path) ?? ".") == false) throw new SqlError(3201, "Cannot open backup device '" + file + "'. Operating system error 3(The system cannot find the path specified.).");
            using (var cmd = new SqliteCommand("VACUUM " + (target == db ? "main" : Attach(target)) + " INTO @f", conn))
            {
                if (File.Exists(path)) File.Delete(path);
                cmd.Parameters.Add(new SqliteParameter("@f", path));
                try { cmd.ExecuteNonQuery(); } catch (SqliteException e) { throw new SqlError(3201, "Cannot open backup device '" + file + "'. " + e.Message); }
            }
            sink.Message(new SqlError(0, "BACKUP DATABASE successfully processed.", 0));
        }

        void Restore(RestoreStatement rst)
        {
            var name = rst.DatabaseName.Value ?? Functions.ToText(Evaluate(rst.DatabaseName.ValueExpression), null);
            var file = Functions.ToText(Evaluate(rst.Devices[0].PhysicalDevice), null);
            var path = LocalPath(file);
            if (!File.Exists(path)) throw new SqlError(3201, "Cannot open backup device '" + file + "'. Operating system error 2(The system cannot find the file specified.).");
            if (name.Equals(db.Name, StringComparison.OrdinalIgnoreCase)) throw new SqlError(3101, "Exclusive access could not be obtained because the database is in use.");
            engine.DropDatabase(name);
            File.Copy(path, engine.PathOf(name), true);
            sink.Message(new SqlError(0, "RESTORE DATABASE successfully processed.", 0));
        }

        /// <summary>A Windows path the client names, as a path on this machine.</summary>
        static string LocalPath(string file)
        {
            var p = file.Replace('\\', '/');
            if (Regex.IsMatch(p, "^[A-Za-z]:/")) p = p.Substring(2);
            return p;
        }
    }
}
