// Stand-in for Microsoft SQL Server (see Program.cs): SQL Server's types on the wire. Columns and
// output parameters go out as the nullable types (INTN, BITN, FLTN, DECIMALN, MONEYN, DATETIMN,
// DATEN, NVARCHAR/BIGVARCHR, NTEXT/TEXT, GUID, BIGVARBIN/IMAGE); RPC parameters come in as
// SqlClient sends them.
using System;
using System.Globalization;
using System.IO;
using System.Text;

namespace SqlServer
{
    static class TdsTypes
    {
        /// <summary>Latin1_General_CI_AS: LCID 1033, case-, kana- and width-insensitive, code page 1252.</summary>
        public static readonly byte[] Collation = { 0x09, 0x04, 0xD0, 0x00, 0x00 };
        public static readonly Encoding Ansi = Encoding.GetEncoding(1252);
        static readonly DateTime BaseDate = new DateTime(1900, 1, 1);

        static int IntSize(SqlType type) =>
            type == SqlType.TinyInt ? 1 : type == SqlType.SmallInt ? 2 : type == SqlType.Int ? 4 : 8;

        /// <summary>(n)varchar(max) and varbinary(max) go in PLP chunks.</summary>
        static bool IsPlp(ColumnInfo c) =>
            c.Size <= 0 || c.Size > (c.Type == SqlType.NVarChar ? 4000 : 8000);

        public static void WriteTypeInfo(TdsWriter w, ColumnInfo c)
        {
            switch (c.Type)
            {
                case SqlType.Bit: w.Write((byte)0x68); w.Write((byte)1); break;
                case SqlType.TinyInt:
                case SqlType.SmallInt:
                case SqlType.Int:
                case SqlType.BigInt: w.Write((byte)0x26); w.Write((byte)IntSize(c.Type)); break;
                case SqlType.Real: w.Write((byte)0x6D); w.Write((byte)4); break;
                case SqlType.Float: w.Write((byte)0x6D); w.Write((byte)8); break;
                case SqlType.Decimal: w.Write((byte)0x6A); w.Write((byte)17); w.Write(c.Precision); w.Write(c.Scale); break;
                case SqlType.Money: w.Write((byte)0x6E); w.Write((byte)8); break;
                case SqlType.DateTime: w.Write((byte)0x6F); w.Write((byte)8); break;
                case SqlType.Date: w.Write((byte)0x28); break;
                case SqlType.NVarChar: w.Write((byte)0xE7); w.Write((ushort)(IsPlp(c) ? 0xFFFF : c.Size * 2)); w.Write(Collation); break;
                case SqlType.VarChar: w.Write((byte)0xA7); w.Write((ushort)(IsPlp(c) ? 0xFFFF : c.Size)); w.Write(Collation); break;
                case SqlType.NText: w.Write((byte)0x63); w.Write(int.MaxValue - 1); w.Write(Collation); break;
                case SqlType.Text: w.Write((byte)0x23); w.Write(int.MaxValue); w.Write(Collation); break;
                case SqlType.UniqueIdentifier: w.Write((byte)0x24); w.Write((byte)16); break;
                case SqlType.VarBinary: w.Write((byte)0xA5); w.Write((ushort)(IsPlp(c) ? 0xFFFF : c.Size)); break;
                case SqlType.Image: w.Write((byte)0x22); w.Write(int.MaxValue); break;
            }
        }

        /// <summary>The engine's value as the CLR type that the column's type is written from.</summary>
        public static object Convert(ColumnInfo c, object value)
        {
            if (value == null || value is DBNull) return DBNull.Value;
            var invariant = CultureInfo.InvariantCulture;
            switch (c.Type)
            {
                case SqlType.Bit: return value is string s ? s != "0" && !s.Equals("false", StringComparison.OrdinalIgnoreCase) : System.Convert.ToBoolean(value, invariant);
                case SqlType.TinyInt:
                case SqlType.SmallInt:
                case SqlType.Int:
                case SqlType.BigInt: return System.Convert.ToInt64(value is double || value is float ? Math.Truncate(System.Convert.ToDouble(value)) : value, invariant);
                case SqlType.Real:
                case SqlType.Float: return System.Convert.ToDouble(value, invariant);
                case SqlType.Decimal:
                case SqlType.Money: return System.Convert.ToDecimal(value, invariant);
                case SqlType.DateTime:
                case SqlType.Date: return System.Convert.ToDateTime(value, invariant);
                case SqlType.UniqueIdentifier: return value is Guid ? value : value is byte[] b ? new Guid(b) : new Guid(value.ToString());
                case SqlType.NVarChar:
                case SqlType.NText: return Encoding.Unicode.GetBytes(System.Convert.ToString(value, invariant));
                case SqlType.VarBinary:
                case SqlType.Image: if (value is byte[]) return value; goto default;
                default: return Ansi.GetBytes(System.Convert.ToString(value, invariant));
            }
        }

        /// <summary>Writes a value that Convert gave for the column.</summary>
        public static void WriteValue(TdsWriter w, ColumnInfo c, object value)
        {
            bool isNull = value is DBNull;
            switch (c.Type)
            {
                case SqlType.Bit:
                    w.Write((byte)(isNull ? 0 : 1));
                    if (!isNull) w.Write((bool)value);
                    break;
                case SqlType.TinyInt:
                case SqlType.SmallInt:
                case SqlType.Int:
                case SqlType.BigInt:
                    int size = IntSize(c.Type);
                    w.Write((byte)(isNull ? 0 : size));
                    if (isNull) break;
                    long n = (long)value;
                    if (size == 1) w.Write((byte)n); else if (size == 2) w.Write((short)n); else if (size == 4) w.Write((int)n); else w.Write(n);
                    break;
                case SqlType.Real:
                    w.Write((byte)(isNull ? 0 : 4));
                    if (!isNull) w.Write((float)(double)value);
                    break;
                case SqlType.Float:
                    w.Write((byte)(isNull ? 0 : 8));
                    if (!isNull) w.Write((double)value);
                    break;
                case SqlType.Decimal:
                    w.Write((byte)(isNull ? 0 : 17));
                    if (isNull) break;
                    // Rounded to the scale, then given exactly that many decimals: the mantissa is the wire's integer.
                    var bits = decimal.GetBits(Math.Round((decimal)value, c.Scale, MidpointRounding.AwayFromZero) + new decimal(0, 0, 0, false, c.Scale));
                    w.Write((byte)(bits[3] < 0 ? 0 : 1));
                    w.Write(bits[0]); w.Write(bits[1]); w.Write(bits[2]); w.Write(0);
                    break;
                case SqlType.Money:
                    w.Write((byte)(isNull ? 0 : 8));
                    if (isNull) break;
                    long money = (long)Math.Round((decimal)value * 10000m, MidpointRounding.AwayFromZero);
                    w.Write((int)(money >> 32)); w.Write((uint)money);
                    break;
                case SqlType.DateTime:
                    w.Write((byte)(isNull ? 0 : 8));
                    if (isNull) break;
                    var d = (DateTime)value;
                    int day = (d.Date - BaseDate).Days;
                    uint time300 = (uint)Math.Round(d.TimeOfDay.Ticks * 3 / 100000.0);   // in 1/300 seconds
                    if (time300 == 300 * 86400) { day++; time300 = 0; }
                    w.Write(day); w.Write(time300);
                    break;
                case SqlType.Date:
                    w.Write((byte)(isNull ? 0 : 3));
                    if (isNull) break;
                    int days = (int)(((DateTime)value).Date - DateTime.MinValue).TotalDays;
                    w.Write((byte)days); w.Write((ushort)(days >> 8));
                    break;
                case SqlType.UniqueIdentifier:
                    w.Write((byte)(isNull ? 0 : 16));
                    if (!isNull) w.Write(((Guid)value).ToByteArray());
                    break;
                case SqlType.NText:
                case SqlType.Text:
                case SqlType.Image:
                    // A text pointer and timestamp precede the data; a null has neither.
                    w.Write((byte)(isNull ? 0 : 16));
                    if (isNull) break;
                    w.Write(new byte[24]);
                    w.Write(((byte[])value).Length); w.Write((byte[])value);
                    break;
                default:
                    var data = value as byte[];
                    if (!IsPlp(c)) w.Write((ushort)(isNull ? 0xFFFF : data.Length));
                    else if (isNull) w.Write(ulong.MaxValue);
                    else
                    {
                        w.Write((ulong)data.Length);
                        if (data.Length > 0) w.Write(data.Length);
                    }
                    if (isNull) break;
                    w.Write(data);
                    if (IsPlp(c)) w.Write(0);
                    break;
            }
        }

        /// <summary>Reads one RPC parameter: name, status, TYPE_INFO and value.</summary>
        public static RpcParameter ReadParameter(TdsReader r)
        {
            var p = new RpcParameter { Name = r.BVarChar() };
            p.IsOutput = (r.ReadByte() & 1) != 0;
            var c = p.Type;
            byte type = r.ReadByte();
            object value = null;
            int len;
            switch (type)
            {
                case 0x26: // INTN
                    len = r.ReadByte();
                    c.Type = len == 1 ? SqlType.TinyInt : len == 2 ? SqlType.SmallInt : len == 4 ? SqlType.Int : SqlType.BigInt;
                    len = r.ReadByte();
                    if (len == 1) value = (int)r.ReadByte(); else if (len == 2) value = (int)r.ReadInt16(); else if (len == 4) value = r.ReadInt32(); else if (len == 8) value = r.ReadInt64();
                    break;
                case 0x68: // BITN
                    r.ReadByte();
                    c.Type = SqlType.Bit;
                    if (r.ReadByte() != 0) value = r.ReadByte() != 0;
                    break;
                case 0x6D: // FLTN
                    c.Type = r.ReadByte() == 4 ? SqlType.Real : SqlType.Float;
                    len = r.ReadByte();
                    if (len == 4) value = (double)r.ReadSingle(); else if (len == 8) value = r.ReadDouble();
                    break;
                case 0x6A: // DECIMALN
                case 0x6C: // NUMERICN
                    r.ReadByte();
                    c.Type = SqlType.Decimal;
                    c.Precision = r.ReadByte();
                    c.Scale = r.ReadByte();
                    len = r.ReadByte();
                    if (len == 0) break;
                    bool negative = r.ReadByte() == 0;
                    var m = new int[4];
                    for (int i = 0; i < (len - 1) / 4; i++) m[i] = r.ReadInt32();
                    value = new decimal(m[0], m[1], m[2], negative, c.Scale);
                    break;
                case 0x6E: // MONEYN
                    r.ReadByte();
                    c.Type = SqlType.Money;
                    c.Precision = 19;
                    c.Scale = 4;
                    len = r.ReadByte();
                    if (len == 4) value = r.ReadInt32() / 10000m;
                    else if (len == 8) value = ((long)r.ReadInt32() << 32 | r.ReadUInt32()) / 10000m;
                    break;
                case 0x6F: // DATETIMN
                    r.ReadByte();
                    c.Type = SqlType.DateTime;
                    len = r.ReadByte();
                    if (len == 4) value = BaseDate.AddDays(r.ReadUInt16()).AddMinutes(r.ReadUInt16());
                    else if (len == 8) value = BaseDate.AddDays(r.ReadInt32()).AddTicks((long)Math.Round(r.ReadUInt32() * 100000.0 / 3));
                    break;
                case 0x28: // DATEN
                    c.Type = SqlType.Date;
                    if (r.ReadByte() != 0) value = DateTime.MinValue.AddDays(ReadDays(r));
                    break;
                case 0x2A: // DATETIME2N
                    c.Type = SqlType.DateTime;
                    int scale = r.ReadByte();
                    len = r.ReadByte();
                    if (len == 0) break;
                    long time = 0;
                    for (int i = 0; i < len - 3; i++) time |= (long)r.ReadByte() << (8 * i);
                    for (; scale < 7; scale++) time *= 10;
                    value = DateTime.MinValue.AddDays(ReadDays(r)).AddTicks(time);
                    break;
                case 0x24: // GUID
                    r.ReadByte();
                    c.Type = SqlType.UniqueIdentifier;
                    if (r.ReadByte() != 0) value = new Guid(r.ReadBytes(16));
                    break;
                case 0xE7: // NVARCHAR
                case 0xEF: // NCHAR
                case 0xA7: // BIGVARCHR
                case 0xAF: // BIGCHAR
                case 0xA5: // BIGVARBIN
                case 0xAD: // BIGBINARY
                    bool unicode = type == 0xE7 || type == 0xEF, binary = type == 0xA5 || type == 0xAD;
                    c.Type = unicode ? SqlType.NVarChar : binary ? SqlType.VarBinary : SqlType.VarChar;
                    len = r.ReadUInt16();
                    c.Size = len == 0xFFFF ? -1 : unicode ? len / 2 : len;
                    if (!binary) r.ReadBytes(5);
                    value = Text(len == 0xFFFF ? ReadPlp(r) : ReadShort(r), unicode, binary);
                    break;
                case 0x63: // NTEXT
                case 0x23: // TEXT
                case 0x22: // IMAGE
                    c.Type = type == 0x63 ? SqlType.NText : type == 0x23 ? SqlType.Text : SqlType.Image;
                    r.ReadInt32();
                    if (type != 0x22) r.ReadBytes(5);
                    len = r.ReadInt32();
                    value = Text(len < 0 ? null : r.ReadBytes(len), type == 0x63, type == 0x22);
                    break;
                case 0xF1: // XML, as UTF-16 text
                    c.Type = SqlType.NVarChar;
                    if (r.ReadByte() != 0) { r.BVarChar(); r.BVarChar(); r.USVarChar(); }
                    value = ((string)Text(ReadPlp(r), true, false))?.TrimStart('\uFEFF');
                    break;
                default:
                    throw new SqlError(8016, "The incoming tabular data stream (TDS) remote procedure call (RPC) protocol stream is incorrect. Parameter " + p.Name + ": Data type 0x" + type.ToString("X2") + " is unknown.");
            }
            p.Value = value ?? DBNull.Value;
            return p;
        }

        static int ReadDays(TdsReader r) => r.ReadByte() | r.ReadUInt16() << 8;

        static object Text(byte[] data, bool unicode, bool binary) =>
            data == null || binary ? data : (unicode ? Encoding.Unicode : Ansi).GetString(data);

        static byte[] ReadShort(TdsReader r)
        {
            int len = r.ReadUInt16();
            return len == 0xFFFF ? null : r.ReadBytes(len);
        }

        static byte[] ReadPlp(TdsReader r)
        {
            if (r.ReadUInt64() == ulong.MaxValue) return null;
            var data = new MemoryStream();
            for (int chunk; (chunk = r.ReadInt32()) != 0; ) data.Write(r.ReadBytes(chunk), 0, chunk);
            return data.ToArray();
        }
    }
}
