// Stand-in for Microsoft SQL Server (see Program.cs): the contract between the TDS front end
// (Tds*.cs), which speaks SQL Server's wire protocol, and the engine (Engine*.cs), which runs
// T-SQL on SQLite. The front end hands every request of a connection to its Session and writes
// what the Session reports through IResultSink as TDS tokens, in the order reported.
using System;
using System.Collections.Generic;

namespace SqlServer
{
    /// <summary>SQL Server's types as the front end writes them in COLMETADATA and RETURNVALUE.</summary>
    public enum SqlType
    {
        Bit, TinyInt, SmallInt, Int, BigInt, Real, Float, Decimal, Money,
        DateTime, Date, NVarChar, VarChar, NText, Text, UniqueIdentifier, VarBinary, Image
    }

    /// <summary>One column of a result set, or the type of a parameter.</summary>
    public sealed class ColumnInfo
    {
        public string Name = "";
        public SqlType Type = SqlType.NVarChar;
        /// <summary>Characters for (n)varchar, bytes for varbinary; -1 is MAX.</summary>
        public int Size = -1;
        public byte Precision = 18, Scale = 0;
        public bool Nullable = true;
        public bool Identity;
        /// <summary>The table and column a result column is read from, and whether it is in that table's primary key:
        /// the browse-mode information (TABNAME/COLINFO) that SqlCommandBuilder needs after SET NO_BROWSETABLE ON.
        /// BaseTable is "" for an expression; BaseColumn "" when it is Name.</summary>
        public string BaseTable = "", BaseColumn = "";
        public bool Key;
    }

    /// <summary>An RPC parameter as the client sent it, or an output parameter going back.</summary>
    public sealed class RpcParameter
    {
        public string Name = "";          // with its '@', or "" when sent by position
        public ColumnInfo Type = new ColumnInfo();
        public object Value = DBNull.Value; // CLR value (int, long, decimal, double, string, DateTime, bool, Guid, byte[]) or DBNull
        public bool IsOutput;
    }

    /// <summary>A SQL Server error or message, as an ERROR or INFO token carries it.</summary>
    public sealed class SqlError : Exception
    {
        public readonly int Number;
        public readonly byte State, Class;
        public readonly string Procedure;
        public readonly int Line;
        public SqlError(int number, string message, byte @class = 16, byte state = 1, string procedure = "", int line = 1)
            : base(message) { Number = number; Class = @class; State = state; Procedure = procedure ?? ""; Line = line; }
    }

    /// <summary>Where a Session reports what a request produces, in order.</summary>
    public interface IResultSink
    {
        /// <summary>A result set begins (COLMETADATA).</summary>
        void Columns(IList<ColumnInfo> columns);
        /// <summary>One row of the current result set; values are CLR values or DBNull, one per column.</summary>
        void Row(object[] values);
        /// <summary>A statement ended: DONE in a batch, DONEINPROC inside a procedure. rowCount is null when
        /// there is no count to report (SET NOCOUNT ON, or a statement that counts no rows).</summary>
        void Done(bool inProc, long? rowCount, bool error);
        /// <summary>An error (class above 10) or a message (PRINT, class 0) in the request's flow; execution may go on after it.</summary>
        void Message(SqlError message);
        /// <summary>A stored procedure called by RPC, or by EXEC in a batch, returned this status.</summary>
        void ReturnStatus(int status);
        /// <summary>An output parameter's value of an RPC call (RETURNVALUE), after its RETURNSTATUS.</summary>
        void ReturnValue(RpcParameter parameter);
        /// <summary>The current database changed (USE).</summary>
        void DatabaseChanged(string oldName, string newName);
    }

    public interface IEngine
    {
        /// <summary>Opens a connection's session on a database; an unknown one throws SqlError 4060.</summary>
        ISession Open(string database);
    }

    /// <summary>The state of one client connection. Requests of one connection never overlap.</summary>
    public interface ISession : IDisposable
    {
        string Database { get; }
        /// <summary>A SQL batch (SQLBatch packet). Errors are reported through sink.Message, not thrown.</summary>
        void ExecuteBatch(string sql, IResultSink sink);
        /// <summary>An RPC request: "sp_executesql" (its first parameter the statement, its second the declarations,
        /// the rest the values) or a stored procedure by name. Output parameters go back through sink.ReturnValue.</summary>
        void ExecuteRpc(string procedure, IList<RpcParameter> parameters, IResultSink sink);
        /// <summary>The transaction manager requests that SqlTransaction sends (begin, commit, rollback).</summary>
        void BeginTransaction();
        void CommitTransaction();
        void RollbackTransaction();
        /// <summary>1 while a transaction is open, else 0 (the front end reports its descriptor in ENVCHANGE).</summary>
        int TransactionDepth { get; }
        /// <summary>An attention: stop the running request as soon as possible.</summary>
        void Cancel();
    }
}
