// Stand-in for Microsoft SQL Server (see Program.cs): writes what a Session reports as TDS tokens.
// A DONE waits until the next token, so that every DONE but the last carries DONE_MORE.
using System;
using System.Collections.Generic;
using System.Linq;

namespace SqlServer
{
    sealed class TdsSink : IResultSink
    {
        const byte DONE = 0xFD, DONEPROC = 0xFE, DONEINPROC = 0xFF;
        const ushort DONE_MORE = 0x1, DONE_ERROR = 0x2, DONE_COUNT = 0x10, DONE_ATTN = 0x20;
        const ushort CMD_SELECT = 0xC1;
        public static readonly string ServerName = Environment.MachineName;

        readonly TdsWriter w;
        readonly IList<RpcParameter> rpcParameters;   // null in a batch
        IList<ColumnInfo> columns;
        bool selected, failed, donePending;
        byte doneToken;
        ushort doneStatus, doneCommand;
        long doneCount;

        public TdsSink(TdsWriter writer, IList<RpcParameter> rpcParameters)
        {
            w = writer;
            this.rpcParameters = rpcParameters;
        }

        void WritePendingDone(bool more)
        {
            if (!donePending) return;
            donePending = false;
            Done(doneToken, (ushort)(doneStatus | (more ? DONE_MORE : 0)), doneCommand, doneCount);
        }

        void Done(byte token, ushort status, ushort command, long count)
        {
            w.Write(token); w.Write(status); w.Write(command); w.Write(count);
        }

        public void Columns(IList<ColumnInfo> columns)
        {
            WritePendingDone(true);
            this.columns = columns;
            selected = true;
            w.Write((byte)0x81);
            w.Write((ushort)columns.Count);
            foreach (var c in columns)
            {
                w.Write(0);   // user type
                // Every column goes as nullable: SqlClient reads a NOT NULL int, bit, float, money or datetime
                // in its fixed form, which a null that the engine did not foresee could not take. An identity
                // is read-only, any other column of unknown updatability.
                w.Write((ushort)(0x01 | (c.Identity ? 0x10 : 0x08)));
                TdsTypes.WriteTypeInfo(w, c);
                if (c.Type == SqlType.NText || c.Type == SqlType.Text || c.Type == SqlType.Image) w.Write((byte)0);   // no table name
                w.BVarChar(c.Name);
            }
            // Browse mode: the base tables (TABNAME), then each column's table, key and base name (COLINFO).
            var tables = columns.Select(c => c.BaseTable ?? "").Where(t => t != "").Distinct(StringComparer.OrdinalIgnoreCase).ToList();
            if (tables.Count > 0)
            {
                w.Token(0xA4, () => tables.ForEach(t => { w.Write((byte)1); w.USVarChar(t); }));
                w.Token(0xA5, () =>
                {
                    for (int i = 0; i < columns.Count; i++)
                    {
                        var c = columns[i];
                        int table = tables.FindIndex(t => t.Equals(c.BaseTable, StringComparison.OrdinalIgnoreCase)) + 1;
                        bool differentName = !string.IsNullOrEmpty(c.BaseColumn) && c.BaseColumn != c.Name;
                        w.Write((byte)(i + 1));
                        w.Write((byte)table);
                        w.Write((byte)((table == 0 ? 0x04 : 0) | (c.Key ? 0x08 : 0) | (differentName ? 0x20 : 0)));
                        if (differentName) w.BVarChar(c.BaseColumn);
                    }
                });
            }
            w.SendFull();
        }

        public void Row(object[] values)
        {
            var converted = new object[columns.Count];
            for (int i = 0; i < converted.Length; i++)
            {
                try { converted[i] = TdsTypes.Convert(columns[i], i < values.Length ? values[i] : null); }
                catch (Exception e) when (e is FormatException || e is InvalidCastException || e is OverflowException)
                {
                    throw new SqlError(245, "Conversion failed when converting the value '" + values[i] + "' to data type " + columns[i].Type.ToString().ToLowerInvariant() + ".");
                }
            }
            WritePendingDone(true);
            w.Write((byte)0xD1);
            for (int i = 0; i < converted.Length; i++) TdsTypes.WriteValue(w, columns[i], converted[i]);
            w.SendFull();
        }

        public void Done(bool inProc, long? rowCount, bool error)
        {
            WritePendingDone(true);
            donePending = true;
            doneToken = inProc || rpcParameters != null ? DONEINPROC : DONE;
            doneStatus = (ushort)((rowCount.HasValue ? DONE_COUNT : 0) | (error ? DONE_ERROR : 0));
            doneCommand = selected ? CMD_SELECT : (ushort)0;
            doneCount = rowCount ?? 0;
            selected = false;
        }

        public void Message(SqlError message)
        {
            WritePendingDone(true);
            if (message.Class > 10) failed = true;
            w.Token((byte)(message.Class > 10 ? 0xAA : 0xAB), () =>
            {
                w.Write(message.Number);
                w.Write(message.State);
                w.Write(message.Class);
                w.USVarChar(message.Message);
                w.BVarChar(ServerName);
                w.BVarChar(message.Procedure);
                w.Write(message.Line);
            });
        }

        public void ReturnStatus(int status)
        {
            WritePendingDone(true);
            w.Write((byte)0x79);
            w.Write(status);
        }

        public void ReturnValue(RpcParameter parameter)
        {
            WritePendingDone(true);
            int ordinal = 0;
            for (int i = 0; rpcParameters != null && i < rpcParameters.Count; i++)
                if (string.Equals(rpcParameters[i].Name, parameter.Name, StringComparison.OrdinalIgnoreCase)) ordinal = i;
            var value = TdsTypes.Convert(parameter.Type, parameter.Value);
            w.Write((byte)0xAC);
            w.Write((ushort)ordinal);
            w.BVarChar(parameter.Name);
            w.Write((byte)1);   // an output parameter
            w.Write(0);         // user type
            w.Write((ushort)1); // nullable
            TdsTypes.WriteTypeInfo(w, parameter.Type);
            TdsTypes.WriteValue(w, parameter.Type, value);
            w.SendFull();
        }

        public void DatabaseChanged(string oldName, string newName)
        {
            WritePendingDone(true);
            EnvChange(1, w.BVarChar, newName, oldName);
        }

        /// <summary>ENVCHANGE: begin (8), commit (9) or rollback (10) of the transaction with this descriptor.</summary>
        public void TransactionChanged(byte type, long descriptor)
        {
            Action<byte[]> bytes = b => { w.Write((byte)b.Length); w.Write(b); };
            var descriptorBytes = BitConverter.GetBytes(descriptor);
            EnvChange(type, bytes, type == 8 ? descriptorBytes : new byte[0], type == 8 ? new byte[0] : descriptorBytes);
        }

        public void EnvChange<T>(byte type, Action<T> write, T newValue, T oldValue)
        {
            w.Token(0xE3, () => { w.Write(type); write(newValue); write(oldValue); });
        }

        /// <summary>Ends the response: a batch with DONE, an RPC with DONEPROC, an attention with DONE_ATTN.</summary>
        public void End(bool attention = false)
        {
            if (attention) Done(DONE, DONE_ATTN, 0, 0);
            else if (rpcParameters != null)
            {
                WritePendingDone(true);
                Done(DONEPROC, (ushort)(failed ? DONE_ERROR : 0), 0, 0);
            }
            else if (donePending && doneToken == DONE) WritePendingDone(false);
            else
            {
                WritePendingDone(true);
                Done(DONE, (ushort)(failed ? DONE_ERROR : 0), 0, 0);
            }
            w.EndMessage();
        }
    }
}
