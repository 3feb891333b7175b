// Stand-in for Microsoft SQL Server (see Program.cs): the TDS packet layer. A response message is
// written into a buffer and goes out in packets of the negotiated size; a request message is read
// whole from its packets.
using System;
using System.IO;
using System.Text;

namespace SqlServer
{
    /// <summary>One request message: its packet type, the status of its first packet and its payload.</summary>
    sealed class TdsMessage
    {
        public byte Type, Status;
        public byte[] Data;

        /// <summary>Reads the packets of one message; null at the end of the stream.</summary>
        public static TdsMessage Read(Stream stream)
        {
            var header = new byte[8];
            var data = new MemoryStream();
            TdsMessage message = null;
            do
            {
                if (!ReadFully(stream, header, 8)) return null;
                if (message == null) message = new TdsMessage { Type = header[0], Status = header[1] };
                var body = new byte[(header[2] << 8 | header[3]) - 8];
                if (!ReadFully(stream, body, body.Length)) return null;
                data.Write(body, 0, body.Length);
            } while ((header[1] & 1) == 0);
            message.Data = data.ToArray();
            return message;
        }

        static bool ReadFully(Stream stream, byte[] buffer, int count)
        {
            for (int read = 0, n; read < count; read += n)
                if ((n = stream.Read(buffer, read, count - read)) <= 0) return false;
            return true;
        }
    }

    /// <summary>Reads the fields of a request message (little-endian, UTF-16 strings).</summary>
    sealed class TdsReader : BinaryReader
    {
        public TdsReader(byte[] data) : base(new MemoryStream(data), Encoding.Unicode) { }

        public bool AtEnd => BaseStream.Position >= BaseStream.Length;
        public string Unicode(int chars) => Encoding.Unicode.GetString(ReadBytes(chars * 2));
        public string BVarChar() => Unicode(ReadByte());
        public string USVarChar() => Unicode(ReadUInt16());

        /// <summary>Skips ALL_HEADERS (transaction descriptor, outstanding requests, trace activity).</summary>
        public void SkipAllHeaders() { int length = ReadInt32(); BaseStream.Position += length - 4; }
    }

    /// <summary>Writes one response message (tabular result, packet type 4) in packets.</summary>
    sealed class TdsWriter : BinaryWriter
    {
        readonly Stream network;
        byte packetId = 1;
        /// <summary>The packet size, header included: 4096 until the login negotiates another.</summary>
        public int PacketSize = 4096;

        public TdsWriter(Stream network) : base(new MemoryStream(), Encoding.Unicode) { this.network = network; }

        MemoryStream Buffer => (MemoryStream)BaseStream;

        public void Unicode(string s) => Write(Encoding.Unicode.GetBytes(s));
        public void BVarChar(string s) { s = s ?? ""; Write((byte)s.Length); Unicode(s); }
        public void USVarChar(string s) { s = s ?? ""; Write((ushort)s.Length); Unicode(s); }

        /// <summary>A token whose body is preceded by its length in two bytes.</summary>
        public void Token(byte token, Action body)
        {
            Write(token);
            long start = Buffer.Position;
            Write((ushort)0);
            body();
            long end = Buffer.Position;
            Buffer.Position = start;
            Write((ushort)(end - start - 2));
            Buffer.Position = end;
        }

        /// <summary>Sends the full packets written so far; the rest waits for more.</summary>
        public void SendFull()
        {
            while (Buffer.Length > PacketSize - 8) Send(PacketSize - 8, false);
        }

        /// <summary>Sends what is left as the last packet of the message.</summary>
        public void EndMessage()
        {
            SendFull();
            Send((int)Buffer.Length, true);
            network.Flush();
        }

        void Send(int count, bool last)
        {
            var packet = new byte[count + 8];
            packet[0] = 4;
            packet[1] = (byte)(last ? 1 : 0);
            packet[2] = (byte)((count + 8) >> 8);
            packet[3] = (byte)(count + 8);
            packet[6] = packetId++;
            var data = Buffer.GetBuffer();
            Array.Copy(data, 0, packet, 8, count);
            network.Write(packet, 0, packet.Length);
            int rest = (int)Buffer.Length - count;
            Array.Copy(data, count, data, 0, rest);
            Buffer.SetLength(rest);
            Buffer.Position = rest;
        }
    }
}
