// Stand-in for Microsoft SQL Server (see Program.cs): one client connection, speaking TDS 7.4 as
// SqlClient does: PRELOGIN (no encryption), LOGIN7, SQL batches, RPC, transaction manager requests
// and attention. Requests run one after another on the connection's worker thread; the reading
// thread passes an attention to the Session at once, so that a running request stops.
using System;
using System.Collections.Concurrent;
using System.Collections.Generic;
using System.IO;
using System.Net.Sockets;
using System.Threading;

namespace SqlServer
{
    sealed class TdsConnection
    {
        const byte PRELOGIN = 0x12, LOGIN7 = 0x10, SQLBATCH = 1, RPC = 3, ATTENTION = 6, TRANSACTION_MANAGER = 14;
        const byte RESETCONNECTION = 0x08;
        const ushort TM_BEGIN_XACT = 5, TM_COMMIT_XACT = 7, TM_ROLLBACK_XACT = 8;
        const ushort SP_EXECUTESQL = 10;

        readonly TcpClient client;
        readonly IEngine engine;
        readonly Stream stream;
        readonly TdsWriter w;
        readonly BlockingCollection<TdsMessage> requests = new BlockingCollection<TdsMessage>();
        volatile ISession session;
        string loginDatabase;
        long transactionDescriptor;

        public TdsConnection(TcpClient client, IEngine engine)
        {
            this.client = client;
            this.engine = engine;
            stream = client.GetStream();
            w = new TdsWriter(stream);
        }

        /// <summary>Reads the client's messages until it disconnects.</summary>
        public void Run()
        {
            new Thread(Work) { IsBackground = true }.Start();
            try
            {
                TdsMessage message;
                while ((message = TdsMessage.Read(stream)) != null)
                {
                    if (message.Type == ATTENTION) session?.Cancel();
                    requests.Add(message);
                }
            }
            catch (IOException) { }
            catch (ObjectDisposedException) { }
            requests.CompleteAdding();
        }

        void Work()
        {
            try
            {
                foreach (var message in requests.GetConsumingEnumerable())
                    if (!Handle(message)) break;
            }
            catch (IOException) { }
            catch (ObjectDisposedException) { }
            catch (Exception e) { Console.Error.WriteLine(e); }
            finally
            {
                session?.Dispose();
                client.Close();
            }
        }

        /// <summary>Answers one message; false when the connection is to close.</summary>
        bool Handle(TdsMessage message)
        {
            if (message.Type == PRELOGIN) { PreLogin(); return true; }
            if (message.Type == LOGIN7) return Login(new TdsReader(message.Data));
            if (session == null) return false;
            if (message.Type == ATTENTION) { new TdsSink(w, null).End(attention: true); return true; }
            if ((message.Status & RESETCONNECTION) != 0)
            {
                // A pooled connection is taken again: it starts afresh on its login database.
                session.Dispose();
                session = engine.Open(loginDatabase);
            }
            var r = new TdsReader(message.Data);
            r.SkipAllHeaders();
            var parameters = message.Type == RPC ? new List<RpcParameter>() : null;
            var sink = new TdsSink(w, parameters);
            int depth = session.TransactionDepth;
            bool rollback = false;
            try
            {
                switch (message.Type)
                {
                    case SQLBATCH:
                        session.ExecuteBatch(r.Unicode((int)(r.BaseStream.Length - r.BaseStream.Position) / 2), sink);
                        break;
                    case RPC:
                        int length = r.ReadUInt16();
                        string procedure = length != 0xFFFF ? r.Unicode(length) : r.ReadUInt16() == SP_EXECUTESQL ? "sp_executesql" : null;
                        if (procedure == null) throw new SqlError(2812, "Could not find stored procedure.");
                        r.ReadUInt16();   // option flags
                        while (!r.AtEnd) parameters.Add(TdsTypes.ReadParameter(r));
                        session.ExecuteRpc(procedure, parameters, sink);
                        break;
                    case TRANSACTION_MANAGER:
                        ushort request = r.ReadUInt16();
                        if (request == TM_BEGIN_XACT) session.BeginTransaction();
                        else if (request == TM_COMMIT_XACT) session.CommitTransaction();
                        else if (request == TM_ROLLBACK_XACT) { session.RollbackTransaction(); rollback = true; }
                        else throw new SqlError(3933, "The transaction request " + request + " is not supported.");
                        break;
                    default:
                        throw new SqlError(4002, "The incoming tabular data stream (TDS) protocol stream is incorrect.");
                }
            }
            catch (SqlError e)
            {
                sink.Message(e);
                sink.Done(false, null, true);
            }
            if (depth == 0 && session.TransactionDepth > 0) sink.TransactionChanged(8, ++transactionDescriptor);
            else if (depth > 0 && session.TransactionDepth == 0) sink.TransactionChanged((byte)(rollback ? 10 : 9), transactionDescriptor);
            sink.End();
            return true;
        }

        /// <summary>PRELOGIN: the version, and encryption not supported, so that the login comes in the clear.</summary>
        void PreLogin()
        {
            // Options: token, offset, length; then their data: VERSION, ENCRYPTION, INSTOPT, THREADID, MARS.
            byte[] options = { 0, 1, 2, 3, 4 }, lengths = { 6, 1, 1, 0, 1 };
            int offset = options.Length * 5 + 1;
            for (int i = 0; i < options.Length; i++)
            {
                w.Write(options[i]);
                w.Write((byte)(offset >> 8)); w.Write((byte)offset);
                w.Write((byte)0); w.Write(lengths[i]);
                offset += lengths[i];
            }
            w.Write((byte)0xFF);
            w.Write(new byte[] { 12, 0, 0x07, 0xD0, 0, 0 });   // 12.0.2000
            w.Write((byte)2);   // ENCRYPT_NOT_SUP
            w.Write((byte)0);   // the instance matches
            w.Write((byte)0);   // no MARS
            w.EndMessage();
        }

        /// <summary>LOGIN7: any user and password; the session opens on the database named, or master.</summary>
        bool Login(TdsReader r)
        {
            r.BaseStream.Position = 8;
            int packetSize = r.ReadInt32();
            r.BaseStream.Position = 68;
            int offset = r.ReadUInt16(), length = r.ReadUInt16();
            r.BaseStream.Position = offset;
            string database = r.Unicode(length);
            var sink = new TdsSink(w, null);
            try { session = engine.Open(database == "" ? "master" : database); }
            catch (SqlError e)
            {
                sink.Message(e);
                sink.End();
                return false;
            }
            loginDatabase = session.Database;
            sink.EnvChange(1, w.BVarChar, loginDatabase, "master");
            sink.EnvChange(7, b => { w.Write((byte)b.Length); w.Write(b); }, TdsTypes.Collation, new byte[0]);
            w.Token(0xAD, () =>
            {
                w.Write((byte)1);                               // T-SQL
                w.Write(new byte[] { 0x74, 0x00, 0x00, 0x04 }); // TDS 7.4
                w.BVarChar("Microsoft SQL Server");
                w.Write(new byte[] { 12, 0, 0x07, 0xD0 });      // 12.0.2000
            });
            packetSize = packetSize == 0 ? w.PacketSize : Math.Max(512, Math.Min(32767, packetSize));
            sink.EnvChange(4, w.BVarChar, packetSize.ToString(), w.PacketSize.ToString());
            sink.End();
            w.PacketSize = packetSize;
            return true;
        }
    }
}
