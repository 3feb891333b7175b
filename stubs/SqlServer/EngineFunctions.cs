// Stand-in for Microsoft SQL Server (see Program.cs): SQL Server's types and values as SQLite keeps
// them (dates as 'yyyy-MM-dd HH:mm:ss.fff' text, decimals as REAL, bits as 0/1), and the built-in
// functions that SQLite lacks, registered through Mono.Data.Sqlite's SqliteFunction.
using System;
using System.Globalization;
using System.Linq;
using Microsoft.SqlServer.TransactSql.ScriptDom;
using Mono.Data.Sqlite;

namespace SqlServer
{
    static class Types
    {
        public static readonly CultureInfo Inv = CultureInfo.InvariantCulture;
        public const string DateFormat = "yyyy-MM-dd HH:mm:ss.fff";

        public static ColumnInfo FromName(string name, int size = -1, int precision = 0, int scale = 0)
        {
            var c = new ColumnInfo();
            switch ((name ?? "").ToLowerInvariant())
            {
                case "bit": c.Type = SqlType.Bit; break;
                case "tinyint": c.Type = SqlType.TinyInt; break;
                case "smallint": c.Type = SqlType.SmallInt; break;
                case "int": c.Type = SqlType.Int; break;
                case "bigint": c.Type = SqlType.BigInt; break;
                case "real": c.Type = SqlType.Real; break;
                case "float": c.Type = SqlType.Float; break;
                case "decimal": case "numeric": c.Type = SqlType.Decimal; c.Precision = (byte)(precision > 0 ? precision : 18); c.Scale = (byte)scale; break;
                case "money": case "smallmoney": c.Type = SqlType.Money; c.Precision = 19; c.Scale = 4; break;
                case "datetime": case "smalldatetime": case "datetime2": case "datetimeoffset": c.Type = SqlType.DateTime; break;
                case "date": c.Type = SqlType.Date; break;
                case "varchar": case "char": c.Type = SqlType.VarChar; c.Size = size; break;
                case "nvarchar": case "nchar": case "sysname": case "time": c.Type = SqlType.NVarChar; c.Size = size; break;
                case "text": c.Type = SqlType.Text; break;
                case "ntext": case "xml": c.Type = SqlType.NText; break;
                case "uniqueidentifier": c.Type = SqlType.UniqueIdentifier; break;
                case "varbinary": case "binary": case "timestamp": case "rowversion": c.Type = SqlType.VarBinary; c.Size = size; break;
                case "image": c.Type = SqlType.Image; break;
                default: c.Type = SqlType.NVarChar; c.Size = size; break;
            }
            return c;
        }

        /// <summary>A declared type as the catalog keeps it.</summary>
        public static ColumnDef Def(DataTypeReference dt)
        {
            var c = new ColumnDef();
            var sdt = dt as SqlDataTypeReference;
            if (sdt != null)
            {
                c.TypeName = sdt.SqlDataTypeOption.ToString().ToLowerInvariant();
                var ps = sdt.Parameters.Select(p => p.LiteralType == LiteralType.Max ? -1 : int.Parse(p.Value, Inv)).ToList();
                switch (c.TypeName)
                {
                    case "char": case "varchar": case "nchar": case "nvarchar": case "binary": case "varbinary":
                        if (ps.Count > 0) c.Size = ps[0]; else { c.Size = 1; c.Unsized = true; }
                        break;
                    case "decimal": case "numeric":
                        c.Precision = ps.Count > 0 ? ps[0] : 18; c.Scale = ps.Count > 1 ? ps[1] : 0;
                        break;
                    case "float": if (ps.Count > 0 && ps[0] <= 24) c.TypeName = "real"; break;
                }
                return c;
            }
            var name = dt.Name.BaseIdentifier.Value.ToLowerInvariant();
            if (name == "sysname") { c.TypeName = "nvarchar"; c.Size = 128; }
            else c.TypeName = dt is XmlDataTypeReference ? "ntext" : name;
            return c;
        }

        /// <summary>SQL Server's name of a type; with its size or scale where asked.</summary>
        public static string NameOf(ColumnInfo c, bool full = false)
        {
            if (c == null) return "nvarchar";
            var n = c.Type.ToString().ToLowerInvariant();
            if (full && c.Type == SqlType.Decimal) return "decimal(" + c.Precision + "," + c.Scale + ")";
            return n;
        }

        public static string Affinity(SqlType t)
        {
            if (IsInteger(t)) return "INTEGER";
            if (IsNumeric(t)) return "REAL";
            if (t == SqlType.VarBinary || t == SqlType.Image) return "BLOB";
            if (IsDate(t)) return "TEXT";
            return "TEXT COLLATE NOCASE";
        }

        public static bool IsInteger(SqlType t) { return t == SqlType.Bit || t == SqlType.TinyInt || t == SqlType.SmallInt || t == SqlType.Int || t == SqlType.BigInt; }
        public static bool IsNumeric(SqlType t) { return IsInteger(t) || t == SqlType.Real || t == SqlType.Float || t == SqlType.Decimal || t == SqlType.Money; }
        public static bool IsDate(SqlType t) { return t == SqlType.DateTime || t == SqlType.Date; }
        public static bool IsString(SqlType t) { return t == SqlType.NVarChar || t == SqlType.VarChar || t == SqlType.NText || t == SqlType.Text || t == SqlType.UniqueIdentifier; }

        /// <summary>SQL Server's precedence of types: the higher one is the type of a mixed expression.</summary>
        public static int Rank(SqlType t)
        {
            switch (t)
            {
                case SqlType.DateTime: return 20; case SqlType.Date: return 19; case SqlType.Float: return 18; case SqlType.Real: return 17;
                case SqlType.Decimal: return 16; case SqlType.Money: return 15; case SqlType.BigInt: return 14; case SqlType.Int: return 13;
                case SqlType.SmallInt: return 12; case SqlType.TinyInt: return 11; case SqlType.Bit: return 10; case SqlType.UniqueIdentifier: return 9;
                case SqlType.NText: return 8; case SqlType.Text: return 7; case SqlType.Image: return 6; case SqlType.NVarChar: return 5; case SqlType.VarChar: return 4;
                default: return 1;
            }
        }

        public static ColumnInfo Copy(ColumnInfo c, string name = null)
        {
            if (c == null) return null;
            return new ColumnInfo { Name = name ?? c.Name, Type = c.Type, Size = c.Size, Precision = c.Precision, Scale = c.Scale, Nullable = true };
        }

        /// <summary>A copy that keeps the base table and column a result column is read from (browse mode).</summary>
        public static ColumnInfo Keep(ColumnInfo c, string name)
        {
            var k = Copy(c, name);
            if (k == null) return null;
            k.BaseTable = c.BaseTable; k.Key = c.Key; k.Identity = c.Identity; k.Nullable = c.Nullable;
            k.BaseColumn = c.BaseColumn.Length > 0 || c.BaseTable.Length == 0 || name.Equals(c.Name, StringComparison.OrdinalIgnoreCase) ? c.BaseColumn : c.Name;
            return k;
        }

        public static ColumnInfo Of(SqlType t, int size = -1) { var c = new ColumnInfo { Type = t, Size = size }; if (t == SqlType.Money) { c.Precision = 19; c.Scale = 4; } return c; }

        /// <summary>A CLR value as SQLite stores it.</summary>
        public static object ToDb(object v)
        {
            if (v == null || v is DBNull) return DBNull.Value;
            if (v is DateTime) return ((DateTime)v).ToString(DateFormat, Inv);
            if (v is bool) return (bool)v ? 1L : 0L;
            if (v is decimal) return (double)(decimal)v;
            if (v is float) return (double)(float)v;
            if (v is int || v is short || v is byte || v is sbyte || v is ushort || v is uint) return Convert.ToInt64(v);
            if (v is Guid) return ((Guid)v).ToString().ToUpperInvariant();
            if (v is char) return v.ToString();
            if (v is TimeSpan) return ((TimeSpan)v).ToString();
            return v;
        }

        /// <summary>A value converted to a declared type, as SQLite stores it (assignment to a variable or a column).</summary>
        public static object Coerce(object v, ColumnInfo t)
        {
            v = ToDb(v);
            if (v is DBNull || t == null) return v;
            if (IsDate(t.Type))
            {
                var d = ToDate(v);
                return d == null ? (object)DBNull.Value : (t.Type == SqlType.Date ? d.Value.Date : d.Value).ToString(DateFormat, Inv);
            }
            if (IsInteger(t.Type))
            {
                if (v is long) return t.Type == SqlType.Bit ? ((long)v != 0 ? 1L : 0L) : v;
                if (v is double) return t.Type == SqlType.Bit ? ((double)v != 0 ? 1L : 0L) : (long)Math.Truncate((double)v);
                if (v is string)
                {
                    var s = ((string)v).Trim();
                    if (t.Type == SqlType.Bit && (s.Equals("true", StringComparison.OrdinalIgnoreCase) || s.Equals("false", StringComparison.OrdinalIgnoreCase))) return s.Length == 4 ? 1L : 0L;
                    long l; if (long.TryParse(s, NumberStyles.Integer, Inv, out l)) return t.Type == SqlType.Bit ? (l != 0 ? 1L : 0L) : l;
                    throw new SqlError(245, "Conversion failed when converting the varchar value '" + s + "' to data type " + t.Type.ToString().ToLowerInvariant() + ".");
                }
                return v;
            }
            if (IsNumeric(t.Type))
            {
                double d;
                if (v is long) d = (long)v;
                else if (v is double) d = (double)v;
                else if (v is string)
                {
                    if (!double.TryParse(((string)v).Trim(), NumberStyles.Float, Inv, out d))
                        throw new SqlError(8114, "Error converting data type varchar to " + t.Type.ToString().ToLowerInvariant() + ".");
                }
                else return v;
                if (t.Type == SqlType.Decimal || t.Type == SqlType.Money) d = Math.Round(d, t.Scale, MidpointRounding.AwayFromZero);
                return d;
            }
            if (IsString(t.Type))
            {
                if (v is string) { var s = (string)v; return t.Size > 0 && s.Length > t.Size ? s.Substring(0, t.Size) : s; }
                if (v is byte[]) return v;
                return Functions.ToText(v, null);
            }
            return v;
        }

        /// <summary>A value read from SQLite, as the client gets it for its column's type.</summary>
        public static object FromDb(object v, ColumnInfo t)
        {
            if (v == null || v is DBNull) return DBNull.Value;
            try
            {
                switch (t.Type)
                {
                    case SqlType.Bit: return Convert.ToInt64(ToNumber(v)) != 0;
                    case SqlType.TinyInt: return Convert.ToByte(ToNumber(v));
                    case SqlType.SmallInt: return Convert.ToInt16(ToNumber(v));
                    case SqlType.Int: return Convert.ToInt32(ToNumber(v));
                    case SqlType.BigInt: return Convert.ToInt64(ToNumber(v));
                    case SqlType.Real: return Convert.ToSingle(ToNumber(v));
                    case SqlType.Float: return Convert.ToDouble(ToNumber(v));
                    case SqlType.Decimal: case SqlType.Money: return Math.Round(Convert.ToDecimal(ToNumber(v)), t.Scale, MidpointRounding.AwayFromZero);
                    case SqlType.DateTime: case SqlType.Date: { var d = ToDate(v); return d == null ? (object)DBNull.Value : d.Value; }
                    case SqlType.UniqueIdentifier: return v is byte[] ? new Guid((byte[])v) : Guid.Parse(v.ToString());
                    case SqlType.VarBinary: case SqlType.Image: return v is byte[] ? v : System.Text.Encoding.Unicode.GetBytes(v.ToString());
                    default: return v is string ? v : Functions.ToText(v, null);
                }
            }
            catch (SqlError) { throw; }
            catch (Exception)
            {
                throw new SqlError(245, "Conversion failed when converting the value '" + v + "' to data type " + t.Type.ToString().ToLowerInvariant() + ".");
            }
        }

        static object ToNumber(object v)
        {
            if (v is string)
            {
                double d;
                if (double.TryParse(((string)v).Trim(), NumberStyles.Float, Inv, out d)) return d;
                throw new FormatException();
            }
            return v;
        }

        /// <summary>The type of a value SQLite handed back, where no declared type is known.</summary>
        public static ColumnInfo OfValue(object v)
        {
            if (v is long) return Of((long)v >= int.MinValue && (long)v <= int.MaxValue ? SqlType.Int : SqlType.BigInt);
            if (v is double) return Of(SqlType.Float);
            if (v is byte[]) return Of(SqlType.VarBinary);
            return Of(SqlType.NVarChar, 4000);
        }

        static readonly string[] DateFormats = {
            "yyyy-MM-dd HH:mm:ss.fff", "yyyy-MM-dd HH:mm:ss", "yyyy-MM-dd HH:mm", "yyyy-MM-dd", "yyyy-MM-ddTHH:mm:ss", "yyyy-MM-ddTHH:mm:ss.fff", "yyyy-MM-ddTHH:mm:ss.FFFFFFF",
            "yyyy-MM-dd HH:mm:ss.FFFFFFF", "yyyyMMdd", "yyyyMMdd HH:mm:ss", "yyyyMMdd HH:mm:ss.fff", "yyyyMMdd HH:mm",
            "M/d/yyyy", "M/d/yyyy H:mm:ss", "M/d/yyyy H:mm", "M/d/yyyy H:mm:ss.fff", "M/d/yyyy h:mm:ss tt", "M/d/yy", "M-d-yyyy", "M.d.yyyy", "M-d-yyyy H:mm:ss",
            "d MMM yyyy", "d MMMM yyyy", "MMM d yyyy", "MMM d yyyy h:mmtt", "MMM  d yyyy h:mmtt", "MMM d yyyy  h:mmtt", "MMM  d yyyy  h:mmtt", "d MMM yyyy H:mm:ss", "d-MMM-yyyy", "yyyy/M/d", "yyyy/M/d H:mm:ss", "HH:mm:ss", "HH:mm" };

        /// <summary>A value as a date, reading strings as SQL Server does for its default language, us_english
        /// (DATEFORMAT mdy): the programs send dates as 'MM/dd/yyyy', 'yyyyMMdd' and 'yyyy-MM-dd'.</summary>
        public static DateTime? ToDate(object v)
        {
            if (v == null || v is DBNull) return null;
            if (v is DateTime) return (DateTime)v;
            if (v is long || v is double) return new DateTime(1900, 1, 1).AddDays(Convert.ToDouble(v));
            var s = v.ToString().Trim();
            DateTime d;
            if (s.Length == 23 && s[4] == '-' && s[10] == ' ' && DateTime.TryParseExact(s, DateFormat, Inv, DateTimeStyles.None, out d)) return d;
            if (DateTime.TryParseExact(s, DateFormats, Inv, DateTimeStyles.AllowWhiteSpaces, out d))
            {
                if (s.Length <= 8 && s.Contains(":")) return new DateTime(1900, 1, 1) + d.TimeOfDay;
                return d;
            }
            if (DateTime.TryParse(s, CultureInfo.GetCultureInfo("en-US"), DateTimeStyles.AllowWhiteSpaces, out d)) return d;
            throw new SqlError(241, "Conversion failed when converting date and/or time from character string.");
        }
    }

    /// <summary>SQL Server's built-in functions that SQLite lacks.</summary>
    static class Functions
    {
        [ThreadStatic] public static Session Current;

        public static void Register()
        {
            foreach (var t in typeof(Functions).GetNestedTypes(System.Reflection.BindingFlags.NonPublic | System.Reflection.BindingFlags.Public))
                if (t.IsSubclassOf(typeof(SqliteFunction))) SqliteFunction.RegisterFunction(t);
        }

        static bool Null(object v) { return v == null || v is DBNull; }
        static string S(object v) { return v is string ? (string)v : ToText(v, null); }
        static long L(object v) { return v is long ? (long)v : v is double ? (long)Math.Truncate((double)v) : Convert.ToInt64(Convert.ToDouble(v, Types.Inv)); }
        static double D(object v) { return v is double ? (double)v : v is long ? (long)v : double.Parse(S(v).Trim(), NumberStyles.Float, Types.Inv); }
        static string Iso(DateTime d) { return d.ToString(Types.DateFormat, Types.Inv); }

        /// <summary>A value as text, as CAST/CONVERT to a string gives it.</summary>
        public static string ToText(object v, ColumnInfo from, int style = 0)
        {
            if (Null(v)) return null;
            if (from != null && Types.IsDate(from.Type))
                return DateText(Types.ToDate(v).Value, style, from.Type == SqlType.Date);
            if (v is long) return ((long)v).ToString(Types.Inv);
            if (v is double)
            {
                var d = (double)v;
                if (from != null && (from.Type == SqlType.Decimal)) return d.ToString("F" + from.Scale, Types.Inv);
                if (from != null && from.Type == SqlType.Money) return d.ToString(style == 2 ? "F4" : "F2", Types.Inv);
                if (from != null && Types.IsInteger(from.Type)) return ((long)d).ToString(Types.Inv);
                return d.ToString("R", Types.Inv);
            }
            if (v is byte[]) return System.Text.Encoding.Unicode.GetString((byte[])v);
            return Convert.ToString(v, Types.Inv);
        }

        static string DateText(DateTime d, int style, bool dateOnly)
        {
            switch (style)
            {
                case 1: return d.ToString("MM/dd/yy", Types.Inv);
                case 101: return d.ToString("MM/dd/yyyy", Types.Inv);
                case 3: return d.ToString("dd/MM/yy", Types.Inv);
                case 103: return d.ToString("dd/MM/yyyy", Types.Inv);
                case 4: return d.ToString("dd.MM.yy", Types.Inv);
                case 104: return d.ToString("dd.MM.yyyy", Types.Inv);
                case 5: return d.ToString("dd-MM-yy", Types.Inv);
                case 105: return d.ToString("dd-MM-yyyy", Types.Inv);
                case 6: return d.ToString("dd MMM yy", Types.Inv);
                case 106: return d.ToString("dd MMM yyyy", Types.Inv);
                case 8: case 108: return d.ToString("HH:mm:ss", Types.Inv);
                case 10: return d.ToString("MM-dd-yy", Types.Inv);
                case 110: return d.ToString("MM-dd-yyyy", Types.Inv);
                case 11: return d.ToString("yy/MM/dd", Types.Inv);
                case 111: return d.ToString("yyyy/MM/dd", Types.Inv);
                case 12: return d.ToString("yyMMdd", Types.Inv);
                case 112: return d.ToString("yyyyMMdd", Types.Inv);
                case 20: case 120: return d.ToString("yyyy-MM-dd HH:mm:ss", Types.Inv);
                case 21: case 121: return d.ToString("yyyy-MM-dd HH:mm:ss.fff", Types.Inv);
                case 23: return d.ToString("yyyy-MM-dd", Types.Inv);
                case 126: return d.ToString("yyyy-MM-ddTHH:mm:ss.fff", Types.Inv);
                default:
                    if (dateOnly) return d.ToString("yyyy-MM-dd", Types.Inv);
                    return d.ToString("MMM", Types.Inv) + " " + d.Day.ToString(Types.Inv).PadLeft(2) + " " + d.Year + " " + d.ToString("h:mm", Types.Inv).PadLeft(5) + d.ToString("tt", Types.Inv);
            }
        }

        /// <summary>CAST and CONVERT: target type name, its size and scale, the value, the style and the source type name.</summary>
        public static object Convert_(string type, int size, int scale, object v, int style, string fromType)
        {
            if (Null(v)) return DBNull.Value;
            var to = Types.FromName(type, size, 38, scale);
            ColumnInfo from = string.IsNullOrEmpty(fromType) ? null : Types.FromName(fromType.Split('(')[0], -1, 18, fromType.StartsWith("dec") ? ParseScale(fromType) : 0);
            if (Types.IsString(to.Type))
            {
                var s = ToText(v, from, style);
                return size > 0 && s.Length > size ? s.Substring(0, size) : s;
            }
            if (Types.IsDate(to.Type))
            {
                if (v is string && style != 0)
                {
                    var str = ((string)v).Trim();
                    DateTime d;
                    string[] fmt = style == 101 || style == 1 ? new[] { "M/d/yyyy", "M/d/yy" } : style == 103 || style == 3 ? new[] { "d/M/yyyy", "d/M/yy", "d/M/yyyy H:mm:ss" }
                        : style == 104 || style == 4 ? new[] { "d.M.yyyy", "d.M.yy" } : style == 105 || style == 5 ? new[] { "d-M-yyyy", "d-M-yy" }
                        : style == 106 || style == 6 ? new[] { "d MMM yyyy", "d MMM yy" } : style == 112 ? new[] { "yyyyMMdd" } : null;
                    if (fmt != null && DateTime.TryParseExact(str, fmt, Types.Inv, DateTimeStyles.AllowWhiteSpaces, out d)) return Iso(d);
                    if (fmt != null) throw new SqlError(241, "Conversion failed when converting date and/or time from character string.");
                }
                return Types.Coerce(v, to);
            }
            if (Types.IsInteger(to.Type) && v is string)
            {
                double d;
                if (!long.TryParse(((string)v).Trim(), NumberStyles.Integer, Types.Inv, out _) && double.TryParse(((string)v).Trim(), NumberStyles.Float, Types.Inv, out d) && to.Type != SqlType.Bit)
                    throw new SqlError(245, "Conversion failed when converting the varchar value '" + v + "' to data type int.");
            }
            if (Types.IsNumeric(to.Type) && (from != null && Types.IsDate(from.Type)))
                return (Types.ToDate(v).Value - new DateTime(1900, 1, 1)).TotalDays;
            return Types.Coerce(v, to);
        }

        static int ParseScale(string t)
        {
            int i = t.IndexOf(','); if (i < 0) return 0;
            int s; return int.TryParse(t.Substring(i + 1).TrimEnd(')', ' '), out s) ? s : 0;
        }

        static string Part(object p)
        {
            switch (S(p).ToLowerInvariant())
            {
                case "yy": case "yyyy": case "year": return "year";
                case "qq": case "q": case "quarter": return "quarter";
                case "mm": case "m": case "month": return "month";
                case "dy": case "y": case "dayofyear": return "dayofyear";
                case "dd": case "d": case "day": return "day";
                case "wk": case "ww": case "week": return "week";
                case "dw": case "w": case "weekday": return "weekday";
                case "hh": case "hour": return "hour";
                case "mi": case "n": case "minute": return "minute";
                case "ss": case "s": case "second": return "second";
                case "ms": case "millisecond": return "millisecond";
                default: throw new SqlError(155, "'" + S(p) + "' is not a recognized datepart option.");
            }
        }

        public static object DateAdd(object part, object n, object date)
        {
            if (Null(n) || Null(date)) return DBNull.Value;
            var d = Types.ToDate(date).Value; var k = L(n);
            switch (Part(part))
            {
                case "year": d = d.AddYears((int)k); break;
                case "quarter": d = d.AddMonths((int)k * 3); break;
                case "month": d = d.AddMonths((int)k); break;
                case "dayofyear": case "day": case "weekday": d = d.AddDays(k); break;
                case "week": d = d.AddDays(7 * k); break;
                case "hour": d = d.AddHours(k); break;
                case "minute": d = d.AddMinutes(k); break;
                case "second": d = d.AddSeconds(k); break;
                default: d = d.AddMilliseconds(k); break;
            }
            return Iso(d);
        }

        public static object DateDiff(object part, object a, object b)
        {
            if (Null(a) || Null(b)) return DBNull.Value;
            var x = Types.ToDate(a).Value; var y = Types.ToDate(b).Value;
            switch (Part(part))
            {
                case "year": return (long)(y.Year - x.Year);
                case "quarter": return (long)(y.Year * 4 + (y.Month - 1) / 3 - x.Year * 4 - (x.Month - 1) / 3);
                case "month": return (long)(y.Year * 12 + y.Month - x.Year * 12 - x.Month);
                case "week": return (long)((y.Date.AddDays(-(int)y.DayOfWeek) - x.Date.AddDays(-(int)x.DayOfWeek)).Days / 7);
                case "hour": return (long)((y.Date - x.Date).TotalHours + y.Hour - x.Hour);
                case "minute": return (long)Math.Floor((new DateTime(y.Year, y.Month, y.Day, y.Hour, y.Minute, 0) - new DateTime(x.Year, x.Month, x.Day, x.Hour, x.Minute, 0)).TotalMinutes);
                case "second": return (long)Math.Floor((y.AddMilliseconds(-y.Millisecond) - x.AddMilliseconds(-x.Millisecond)).TotalSeconds);
                case "millisecond": return (long)(y - x).TotalMilliseconds;
                default: return (long)(y.Date - x.Date).TotalDays;
            }
        }

        public static object DatePart(object part, object date)
        {
            if (Null(date)) return DBNull.Value;
            var d = Types.ToDate(date).Value;
            switch (Part(part))
            {
                case "year": return (long)d.Year;
                case "quarter": return (long)((d.Month - 1) / 3 + 1);
                case "month": return (long)d.Month;
                case "dayofyear": return (long)d.DayOfYear;
                case "day": return (long)d.Day;
                case "week": return (long)((d.DayOfYear + (int)new DateTime(d.Year, 1, 1).DayOfWeek - 1) / 7 + 1);
                case "weekday": return (long)((int)d.DayOfWeek + 1); // us_english: DATEFIRST 7, Sunday is 1
                case "hour": return (long)d.Hour;
                case "minute": return (long)d.Minute;
                case "second": return (long)d.Second;
                default: return (long)d.Millisecond;
            }
        }

        abstract class F : SqliteFunction
        {
            public override object Invoke(object[] args)
            {
                // an exception must not cross SQLite's native frames: it is kept, the statement ends with
                // a NULL here, and the session raises it when SQLite returns
                try { return Call(args); }
                catch (SqlError e) { if (Session.PendingError == null) Session.PendingError = e; }
                catch (Exception e) { if (Session.PendingError == null) Session.PendingError = new SqlError(50000, e.Message); }
                return DBNull.Value;
            }
            protected abstract object Call(object[] a);
        }

        [SqliteFunction(Name = "TSQL_DATE", Arguments = 1, FuncType = FunctionType.Scalar)]
        sealed class FDate : F { protected override object Call(object[] a) { var d = Types.ToDate(a[0]); return d == null ? (object)DBNull.Value : Iso(d.Value); } }

        [SqliteFunction(Name = "TSQL_GETDATE", Arguments = 0, FuncType = FunctionType.Scalar)]
        sealed class FGetDate : F { protected override object Call(object[] a) { return Iso(DateTime.Now); } }

        [SqliteFunction(Name = "TSQL_DATEADD", Arguments = 3, FuncType = FunctionType.Scalar)]
        sealed class FDateAdd : F { protected override object Call(object[] a) { return DateAdd(a[0], a[1], a[2]); } }

        [SqliteFunction(Name = "TSQL_DATEDIFF", Arguments = 3, FuncType = FunctionType.Scalar)]
        sealed class FDateDiff : F { protected override object Call(object[] a) { return DateDiff(a[0], a[1], a[2]); } }

        [SqliteFunction(Name = "TSQL_DATEPART", Arguments = 2, FuncType = FunctionType.Scalar)]
        sealed class FDatePart : F { protected override object Call(object[] a) { return DatePart(a[0], a[1]); } }

        [SqliteFunction(Name = "TSQL_DATENAME", Arguments = 2, FuncType = FunctionType.Scalar)]
        sealed class FDateName : F
        {
            protected override object Call(object[] a)
            {
                if (Null(a[1])) return DBNull.Value;
                var d = Types.ToDate(a[1]).Value; var p = Part(a[0]);
                return p == "month" ? d.ToString("MMMM", Types.Inv) : p == "weekday" ? d.ToString("dddd", Types.Inv) : S(DatePart(a[0], a[1]));
            }
        }

        [SqliteFunction(Name = "TSQL_CONVERT", Arguments = 6, FuncType = FunctionType.Scalar)]
        sealed class FConvert : F { protected override object Call(object[] a) { return Convert_(S(a[0]), (int)L(a[1]), (int)L(a[2]), a[3], Null(a[4]) ? 0 : (int)L(a[4]), Null(a[5]) ? null : S(a[5])); } }

        [SqliteFunction(Name = "TSQL_LEN", Arguments = 1, FuncType = FunctionType.Scalar)]
        sealed class FLen : F { protected override object Call(object[] a) { return Null(a[0]) ? (object)DBNull.Value : (long)S(a[0]).TrimEnd(' ').Length; } }

        [SqliteFunction(Name = "TSQL_LEFT", Arguments = 2, FuncType = FunctionType.Scalar)]
        sealed class FLeft : F { protected override object Call(object[] a) { if (Null(a[0]) || Null(a[1])) return DBNull.Value; var s = S(a[0]); var n = (int)L(a[1]); if (n < 0) throw new SqlError(536, "Invalid length parameter passed to the left function."); return n >= s.Length ? s : s.Substring(0, n); } }

        [SqliteFunction(Name = "TSQL_RIGHT", Arguments = 2, FuncType = FunctionType.Scalar)]
        sealed class FRight : F { protected override object Call(object[] a) { if (Null(a[0]) || Null(a[1])) return DBNull.Value; var s = S(a[0]); var n = (int)L(a[1]); if (n < 0) throw new SqlError(536, "Invalid length parameter passed to the right function."); return n >= s.Length ? s : s.Substring(s.Length - n); } }

        [SqliteFunction(Name = "TSQL_SUBSTRING", Arguments = 3, FuncType = FunctionType.Scalar)]
        sealed class FSubstring : F
        {
            protected override object Call(object[] a)
            {
                if (Null(a[0]) || Null(a[1]) || Null(a[2])) return DBNull.Value;
                var s = S(a[0]); long start = L(a[1]), len = L(a[2]);
                if (len < 0) throw new SqlError(537, "Invalid length parameter passed to the LEFT or SUBSTRING function.");
                long end = start + len; if (start < 1) start = 1; if (end > s.Length + 1) end = s.Length + 1;
                return end <= start ? "" : s.Substring((int)start - 1, (int)(end - start));
            }
        }

        [SqliteFunction(Name = "TSQL_CHARINDEX", Arguments = -1, FuncType = FunctionType.Scalar)]
        sealed class FCharIndex : F
        {
            protected override object Call(object[] a)
            {
                if (Null(a[0]) || Null(a[1])) return DBNull.Value;
                int start = a.Length > 2 && !Null(a[2]) ? Math.Max(1, (int)L(a[2])) : 1;
                var s = S(a[1]); if (start > s.Length) return 0L;
                return (long)(s.IndexOf(S(a[0]), start - 1, StringComparison.OrdinalIgnoreCase) + 1);
            }
        }

        [SqliteFunction(Name = "TSQL_REPLACE", Arguments = 3, FuncType = FunctionType.Scalar)]
        sealed class FReplace : F
        {
            protected override object Call(object[] a)
            {
                if (Null(a[0]) || Null(a[1]) || Null(a[2])) return DBNull.Value;
                var s = S(a[0]); var find = S(a[1]); var with = S(a[2]);
                if (find.Length == 0) return s;
                var sb = new System.Text.StringBuilder(); int i = 0, j;
                while ((j = s.IndexOf(find, i, StringComparison.OrdinalIgnoreCase)) >= 0) { sb.Append(s, i, j - i).Append(with); i = j + find.Length; }
                return sb.Append(s.Substring(i)).ToString();
            }
        }

        [SqliteFunction(Name = "TSQL_ROUND", Arguments = -1, FuncType = FunctionType.Scalar)]
        sealed class FRound : F
        {
            protected override object Call(object[] a)
            {
                if (Null(a[0])) return DBNull.Value;
                int n = a.Length > 1 ? (int)L(a[1]) : 0; bool truncate = a.Length > 2 && !Null(a[2]) && L(a[2]) != 0;
                var m = (decimal)D(a[0]); var f = (decimal)Math.Pow(10, n);
                var r = truncate ? decimal.Truncate(m * f) / f : (n >= 0 ? Math.Round(m, n, MidpointRounding.AwayFromZero) : Math.Round(m * f, MidpointRounding.AwayFromZero) / f);
                return a[0] is long ? (object)(long)r : (double)r;
            }
        }

        [SqliteFunction(Name = "TSQL_FLOOR", Arguments = 1, FuncType = FunctionType.Scalar)]
        sealed class FFloor : F { protected override object Call(object[] a) { return Null(a[0]) ? DBNull.Value : a[0] is long ? a[0] : (object)Math.Floor(D(a[0])); } }

        [SqliteFunction(Name = "TSQL_CEILING", Arguments = 1, FuncType = FunctionType.Scalar)]
        sealed class FCeiling : F { protected override object Call(object[] a) { return Null(a[0]) ? DBNull.Value : a[0] is long ? a[0] : (object)Math.Ceiling(D(a[0])); } }

        [SqliteFunction(Name = "TSQL_POWER", Arguments = 2, FuncType = FunctionType.Scalar)]
        sealed class FPower : F { protected override object Call(object[] a) { return Null(a[0]) || Null(a[1]) ? DBNull.Value : (object)Math.Pow(D(a[0]), D(a[1])); } }

        [SqliteFunction(Name = "TSQL_NEWID", Arguments = 0, FuncType = FunctionType.Scalar)]
        sealed class FNewId : F { protected override object Call(object[] a) { return Guid.NewGuid().ToString().ToUpperInvariant(); } }

        [SqliteFunction(Name = "TSQL_CHAR", Arguments = 1, FuncType = FunctionType.Scalar)]
        sealed class FChar : F { protected override object Call(object[] a) { return Null(a[0]) ? DBNull.Value : (object)((char)L(a[0])).ToString(); } }

        [SqliteFunction(Name = "TSQL_SPACE", Arguments = 1, FuncType = FunctionType.Scalar)]
        sealed class FSpace : F { protected override object Call(object[] a) { return Null(a[0]) ? DBNull.Value : (object)new string(' ', (int)Math.Max(0, L(a[0]))); } }

        [SqliteFunction(Name = "TSQL_REPLICATE", Arguments = 2, FuncType = FunctionType.Scalar)]
        sealed class FReplicate : F { protected override object Call(object[] a) { return Null(a[0]) || Null(a[1]) ? DBNull.Value : (object)string.Concat(Enumerable.Repeat(S(a[0]), (int)Math.Max(0, L(a[1])))); } }

        [SqliteFunction(Name = "TSQL_ISNUMERIC", Arguments = 1, FuncType = FunctionType.Scalar)]
        sealed class FIsNumeric : F { protected override object Call(object[] a) { double d; return Null(a[0]) ? 0L : a[0] is string ? (double.TryParse(S(a[0]), NumberStyles.Any, Types.Inv, out d) ? 1L : 0L) : 1L; } }

        [SqliteFunction(Name = "TSQL_ISDATE", Arguments = 1, FuncType = FunctionType.Scalar)]
        sealed class FIsDate : F { protected override object Call(object[] a) { try { return Types.ToDate(a[0]) != null ? 1L : 0L; } catch (SqlError) { return 0L; } } }

        /// <summary>LIKE with SQL Server's [character classes], case-insensitive as the database's collation.</summary>
        [SqliteFunction(Name = "TSQL_LIKE", Arguments = -1, FuncType = FunctionType.Scalar)]
        sealed class FLike : F
        {
            static readonly System.Collections.Concurrent.ConcurrentDictionary<string, System.Text.RegularExpressions.Regex> cache = new System.Collections.Concurrent.ConcurrentDictionary<string, System.Text.RegularExpressions.Regex>();
            protected override object Call(object[] a)
            {
                if (Null(a[0]) || Null(a[1])) return DBNull.Value;
                string escape = a.Length > 2 && !Null(a[2]) ? S(a[2]) : null;
                var re = cache.GetOrAdd(S(a[1]) + "\0" + escape, k => new System.Text.RegularExpressions.Regex(Pattern(S(a[1]), escape),
                    System.Text.RegularExpressions.RegexOptions.IgnoreCase | System.Text.RegularExpressions.RegexOptions.Singleline | System.Text.RegularExpressions.RegexOptions.CultureInvariant));
                return re.IsMatch(S(a[0])) ? 1L : 0L;
            }

            static string Pattern(string p, string escape)
            {
                var sb = new System.Text.StringBuilder("^");
                for (int i = 0; i < p.Length; i++)
                {
                    char c = p[i];
                    if (escape != null && escape.Length > 0 && c == escape[0] && i + 1 < p.Length) { sb.Append(System.Text.RegularExpressions.Regex.Escape(p[++i].ToString())); continue; }
                    if (c == '%') sb.Append(".*");
                    else if (c == '_') sb.Append('.');
                    else if (c == '[')
                    {
                        int end = p.IndexOf(']', i + 2);
                        if (end < 0) { sb.Append("\\["); continue; }
                        var set = p.Substring(i + 1, end - i - 1);
                        bool negate = set.StartsWith("^");
                        if (negate) set = set.Substring(1);
                        sb.Append(negate ? "[^" : "[").Append(set.Replace("\\", "\\\\").Replace("[", "\\[")).Append(']');
                        i = end;
                    }
                    else sb.Append(System.Text.RegularExpressions.Regex.Escape(c.ToString()));
                }
                return sb.Append('$').ToString();
            }
        }

        [SqliteFunction(Name = "TSQL_DIV", Arguments = 2, FuncType = FunctionType.Scalar)]
        sealed class FDiv : F
        {
            protected override object Call(object[] a)
            {
                if (Null(a[0]) || Null(a[1])) return DBNull.Value;
                if (D(a[1]) == 0) throw new SqlError(8134, "Divide by zero error encountered.");
                if (a[0] is long && a[1] is long) return (long)a[0] / (long)a[1];
                return D(a[0]) / D(a[1]);
            }
        }

        [SqliteFunction(Name = "TSQL_REVERSE", Arguments = 1, FuncType = FunctionType.Scalar)]
        sealed class FReverse : F { protected override object Call(object[] a) { return Null(a[0]) ? DBNull.Value : (object)new string(S(a[0]).Reverse().ToArray()); } }

        [SqliteFunction(Name = "TSQL_STR", Arguments = -1, FuncType = FunctionType.Scalar)]
        sealed class FStr : F
        {
            protected override object Call(object[] a)
            {
                if (Null(a[0])) return DBNull.Value;
                int len = a.Length > 1 ? (int)L(a[1]) : 10, dec = a.Length > 2 ? (int)L(a[2]) : 0;
                var s = Math.Round(D(a[0]), dec, MidpointRounding.AwayFromZero).ToString("F" + dec, Types.Inv);
                return s.Length > len ? new string('*', len) : s.PadLeft(len);
            }
        }

        /// <summary>'+' where the operands' types are not known until run time: strings join, numbers add, a date moves by days.</summary>
        [SqliteFunction(Name = "TSQL_ADD", Arguments = 2, FuncType = FunctionType.Scalar)]
        sealed class FAdd : F
        {
            protected override object Call(object[] a)
            {
                if (Null(a[0]) || Null(a[1])) return DBNull.Value;
                if (a[0] is string && a[1] is string) return (string)a[0] + (string)a[1];
                if (a[0] is string && !(a[1] is string) || a[1] is string && !(a[0] is string))
                {
                    var str = (string)(a[0] is string ? a[0] : a[1]);
                    double dd;
                    if (!double.TryParse(str.Trim(), NumberStyles.Float, Types.Inv, out dd))
                        throw new SqlError(245, "Conversion failed when converting the varchar value '" + str + "' to data type int.");
                }
                if (a[0] is long && a[1] is long) return (long)a[0] + (long)a[1];
                return D(a[0]) + D(a[1]);
            }
        }

        /// <summary>A scalar user function called inside a query: its name, then its arguments.</summary>
        [SqliteFunction(Name = "TSQL_UDF", Arguments = -1, FuncType = FunctionType.Scalar)]
        sealed class FUdf : F { protected override object Call(object[] a) { return Current.CallScalarFunction(S(a[0]), a.Skip(1).ToArray()); } }

        [SqliteFunction(Name = "TSQL_OBJECT_ID", Arguments = -1, FuncType = FunctionType.Scalar)]
        sealed class FObjectId : F { protected override object Call(object[] a) { return Current.ObjectId(S(a[0]), a.Length > 1 && !Null(a[1]) ? S(a[1]) : null); } }

        [SqliteFunction(Name = "TSQL_COL_LENGTH", Arguments = 2, FuncType = FunctionType.Scalar)]
        sealed class FColLength : F { protected override object Call(object[] a) { return Current.ColLength(S(a[0]), S(a[1])); } }
    }
}
