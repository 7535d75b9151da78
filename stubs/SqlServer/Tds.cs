// Stand-in for SQL Server's network side: the TDS 7.4 protocol as System.Data.SqlClient speaks it
// (prelogin without encryption, SQL and integrated (NTLM) login, SQL batches, RPC, transaction
// manager requests, attention). The statements themselves run in Engine (SQLite).
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Net.Sockets;
using System.Text;

namespace SqlServerStandIn
{
    /// <summary>TDS type of a column, parameter or return value.</summary>
    public class TdsType
    {
        public byte Type;          // TDS type byte
        public int Length;         // max length (bytes) or fixed length
        public byte Precision, Scale;
        public bool Plp;           // (max) types: partially length-prefixed values
        public byte[] Collation;

        public static readonly byte[] DefaultCollation = { 0x09, 0x04, 0xD0, 0x00, 0x34 }; // SQL_Latin1_General_CP1_CI_AS

        public static TdsType Int(int len) => new TdsType { Type = 0x26, Length = len };
        public static TdsType Bit() => new TdsType { Type = 0x68, Length = 1 };
        public static TdsType Float() => new TdsType { Type = 0x6D, Length = 8 };
        public static TdsType Money() => new TdsType { Type = 0x6E, Length = 8 };
        public static TdsType Decimal(byte p, byte s) => new TdsType { Type = 0x6A, Length = 17, Precision = p, Scale = s };
        public static TdsType DateTime() => new TdsType { Type = 0x6F, Length = 8 };
        public static TdsType Guid() => new TdsType { Type = 0x24, Length = 16 };
        public static TdsType NVarChar(bool max) => new TdsType { Type = 0xE7, Length = max ? 0xFFFF : 8000, Plp = max, Collation = DefaultCollation };
        public static TdsType VarBinary(bool max) => new TdsType { Type = 0xA5, Length = max ? 0xFFFF : 8000, Plp = max };

        public bool IsText => Type == 0xE7 || Type == 0xA7 || Type == 0xEF || Type == 0xAF || Type == 0x23 || Type == 0x63;

        /// <summary>Converts a value to what this type carries (for output parameters).</summary>
        public object Coerce(object v)
        {
            if (v == null || v is DBNull) return null;
            // A value that fails to convert becomes NULL here, where SQL Server would raise a
            // conversion error instead.
            try
            {
                switch (Type)
                {
                    case 0x26: case 0x30: case 0x34: case 0x38: case 0x7F: return Convert.ToInt64(v is string s0 ? (object)decimal.Parse(s0, System.Globalization.CultureInfo.InvariantCulture) : v);
                    case 0x68: case 0x32: return v is string sb ? (object)(sb == "1" || sb.Equals("true", StringComparison.OrdinalIgnoreCase)) : Convert.ToDouble(v) != 0;
                    case 0x6D: case 0x3B: case 0x3E: return Convert.ToDouble(v, System.Globalization.CultureInfo.InvariantCulture);
                    case 0x6E: case 0x6A: case 0x6C: case 0x3C: case 0x7A: return Convert.ToDecimal(v, System.Globalization.CultureInfo.InvariantCulture);
                    case 0x6F: case 0x3D: case 0x3A: case 0x28: case 0x2A: return Values.ToDateTime(v);
                    case 0x24: return v is Guid ? v : v is byte[] gb ? new Guid(gb) : new Guid(v.ToString());
                    case 0xA5: case 0xAD: case 0x22: return v is byte[] ? v : Encoding.Unicode.GetBytes(v.ToString());
                    default: return Values.ToText(v);
                }
            }
            catch (Exception) { return null; }
        }
    }

    public class Column
    {
        public string Name;
        public TdsType Type;
    }

    public class Param
    {
        public string Name;
        public bool Output;
        public TdsType Type;
        public object Value;
    }

    /// <summary>Builds the tokens of one server response and sends them as packets.</summary>
    public class TdsWriter
    {
        readonly MemoryStream _ms = new MemoryStream();
        public void B(byte b) => _ms.WriteByte(b);
        public void Bytes(byte[] b) => _ms.Write(b, 0, b.Length);
        public void U16(int v) { B((byte)v); B((byte)(v >> 8)); }
        public void I32(int v) { U16(v & 0xFFFF); U16((v >> 16) & 0xFFFF); }
        public void I64(long v) { I32((int)v); I32((int)(v >> 32)); }
        public void BVarChar(string s) { s = s ?? ""; B((byte)s.Length); Bytes(Encoding.Unicode.GetBytes(s)); }
        public void USVarChar(string s) { s = s ?? ""; U16(s.Length); Bytes(Encoding.Unicode.GetBytes(s)); }
        public long Length => _ms.Length;

        public void Done(byte token, int status, long count, int curCmd = 0xC1)
        {
            B(token); U16(status); U16(curCmd); I64(count);
        }

        public void EnvChange(byte type, byte[] newValue, byte[] oldValue)
        {
            B(0xE3); U16(1 + 1 + newValue.Length + 1 + oldValue.Length); B(type);
            B((byte)newValue.Length); Bytes(newValue); B((byte)oldValue.Length); Bytes(oldValue);
        }

        public void EnvChange(byte type, string newValue, string oldValue)
        {
            var n = Encoding.Unicode.GetBytes(newValue); var o = Encoding.Unicode.GetBytes(oldValue);
            B(0xE3); U16(1 + 1 + n.Length + 1 + o.Length); B(type);
            B((byte)newValue.Length); Bytes(n); B((byte)oldValue.Length); Bytes(o);
        }

        public void Message(bool error, int number, byte state, byte cls, string text, string proc, int line)
        {
            var body = new TdsWriter();
            // The server name field is always the fixed text "SQLSTANDIN", while SQL Server sends
            // its own instance name.
            body.I32(number); body.B(state); body.B(cls); body.USVarChar(text); body.BVarChar("SQLSTANDIN"); body.BVarChar(proc ?? ""); body.I32(line);
            B(error ? (byte)0xAA : (byte)0xAB); U16((int)body.Length); Bytes(body.ToArray());
        }

        public void TypeInfo(TdsType t)
        {
            B(t.Type);
            switch (t.Type)
            {
                case 0x26: case 0x68: case 0x6D: case 0x6E: case 0x6F: case 0x24: B((byte)t.Length); break;
                // Decimals go out with length 17 whatever their precision, while SQL Server sizes
                // them at 5, 9, 13 or 17 bytes according to precision.
                case 0x6A: case 0x6C: B(17); B(t.Precision); B(t.Scale); break;
                case 0xE7: case 0xA7: case 0xEF: case 0xAF: U16(t.Length); Bytes(t.Collation ?? TdsType.DefaultCollation); break;
                case 0xA5: case 0xAD: U16(t.Length); break;
                default: throw new InvalidOperationException("type " + t.Type);
            }
        }

        public void ColMetadata(IList<Column> cols)
        {
            B(0x81); U16(cols.Count);
            foreach (var c in cols)
            {
                // Every column is announced as nullable with user type 0, whatever the data. SQL
                // Server reports each column's real nullability.
                I32(0); U16(0x0001 | 0x0008); // nullable, updateable-unknown
                TypeInfo(c.Type);
                BVarChar(c.Name);
            }
        }

        public void Row(IList<Column> cols, object[] values)
        {
            B(0xD1);
            for (int i = 0; i < cols.Count; i++) Value(cols[i].Type, values[i]);
        }

        /// <summary>Writes one value in the wire form of its type (the type the column metadata announced).</summary>
        public void Value(TdsType t, object v)
        {
            v = t.Coerce(v);
            switch (t.Type)
            {
                case 0x26:
                    if (v == null) { B(0); break; }
                    long l = (long)v; B((byte)t.Length);
                    if (t.Length == 1) B((byte)l); else if (t.Length == 2) U16((int)l); else if (t.Length == 4) I32((int)l); else I64(l);
                    break;
                case 0x68: if (v == null) B(0); else { B(1); B((bool)v ? (byte)1 : (byte)0); } break;
                case 0x6D:
                    if (v == null) { B(0); break; }
                    if (t.Length == 4) { B(4); Bytes(BitConverter.GetBytes((float)(double)v)); }
                    else { B(8); Bytes(BitConverter.GetBytes((double)v)); }
                    break;
                case 0x6E:
                    if (v == null) { B(0); break; }
                    long m = (long)decimal.Round((decimal)v * 10000m);
                    if (t.Length == 4) { B(4); I32((int)m); } else { B(8); I32((int)(m >> 32)); I32((int)m); }
                    break;
                case 0x6A: case 0x6C:
                    {
                        if (v == null) { B(0); break; }
                        decimal d = decimal.Round((decimal)v, Math.Min((int)t.Scale, 28));
                        decimal scaled = decimal.Truncate(d * (decimal)Math.Pow(10, t.Scale));
                        int[] bits = decimal.GetBits(scaled);
                        B(17); B(scaled < 0 ? (byte)0 : (byte)1);
                        I32(bits[0]); I32(bits[1]); I32(bits[2]); I32(0);
                        break;
                    }
                case 0x6F:
                    {
                        if (v == null) { B(0); break; }
                        var dt = (DateTime)v; var baseDate = new DateTime(1900, 1, 1);
                        int days = (int)(dt.Date - baseDate).TotalDays;
                        B(8); I32(days); I32((int)Math.Round((dt - dt.Date).TotalMilliseconds * 0.3));
                        break;
                    }
                case 0x24: if (v == null) B(0); else { B(16); Bytes(((Guid)v).ToByteArray()); } break;
                case 0xE7: case 0xA7: case 0xEF: case 0xAF:
                    {
                        byte[] data = v == null ? null : (t.Type == 0xE7 || t.Type == 0xEF ? Encoding.Unicode : Encoding.GetEncoding(1252)).GetBytes((string)v);
                        if (!t.Plp && data != null && data.Length > t.Length) Array.Resize(ref data, t.Length);
                        Var(t, data);
                        break;
                    }
                case 0xA5: case 0xAD: Var(t, (byte[])v); break;
                default: throw new InvalidOperationException("type " + t.Type);
            }
        }

        void Var(TdsType t, byte[] data)
        {
            if (!t.Plp) { if (data == null) U16(0xFFFF); else { U16(data.Length); Bytes(data); } return; }
            if (data == null) { I64(-1); return; }
            I64(data.Length);
            if (data.Length > 0) { I32(data.Length); Bytes(data); }
            I32(0);
        }

        public byte[] ToArray() => _ms.ToArray();

        public void Send(Stream s, int packetSize, byte type = 0x04)
        {
            var data = _ms.ToArray(); int max = packetSize - 8, off = 0; byte id = 1;
            do
            {
                int n = Math.Min(max, data.Length - off); bool last = off + n >= data.Length;
                var p = new byte[n + 8];
                // The SPID field in bytes 4 and 5 of the header is always 0 here, while SQL Server
                // fills in the session's SPID.
                p[0] = type; p[1] = (byte)(last ? 1 : 0); p[2] = (byte)((n + 8) >> 8); p[3] = (byte)(n + 8); p[6] = id++;
                Buffer.BlockCopy(data, off, p, 8, n); s.Write(p, 0, p.Length); off += n;
            } while (off < data.Length);
            s.Flush();
            _ms.SetLength(0);
        }
    }

    /// <summary>Reads the fields of a client message.</summary>
    public class TdsReader
    {
        public readonly byte[] Buf; public int Pos;
        public TdsReader(byte[] b, int pos = 0) { Buf = b; Pos = pos; }
        public bool More => Pos < Buf.Length;
        public byte B() => Buf[Pos++];
        public int U16() { int v = Buf[Pos] | Buf[Pos + 1] << 8; Pos += 2; return v; }
        public int I32() { int v = BitConverter.ToInt32(Buf, Pos); Pos += 4; return v; }
        public long I64() { long v = BitConverter.ToInt64(Buf, Pos); Pos += 8; return v; }
        public byte[] Bytes(int n) { var r = new byte[n]; Buffer.BlockCopy(Buf, Pos, r, 0, n); Pos += n; return r; }
        public string Unicode(int chars) { var s = Encoding.Unicode.GetString(Buf, Pos, chars * 2); Pos += chars * 2; return s; }
        public string BVarChar() => Unicode(B());

        public void SkipAllHeaders()
        {
            if (Buf.Length - Pos >= 4) { int total = BitConverter.ToInt32(Buf, Pos); if (total >= 4 && total <= Buf.Length - Pos) Pos += total; }
        }

        public TdsType TypeInfo()
        {
            var t = new TdsType { Type = B() };
            switch (t.Type)
            {
                case 0x30: t.Length = 1; break;
                case 0x34: t.Length = 2; break;
                case 0x38: t.Length = 4; break;
                case 0x7F: t.Length = 8; break;
                case 0x32: t.Length = 1; break;
                case 0x3B: t.Length = 4; break;
                case 0x3E: t.Length = 8; break;
                case 0x3C: t.Length = 8; break;
                case 0x7A: t.Length = 4; break;
                case 0x3D: t.Length = 8; break;
                case 0x3A: t.Length = 4; break;
                case 0x26: case 0x68: case 0x6D: case 0x6E: case 0x6F: case 0x24: t.Length = B(); break;
                case 0x6A: case 0x6C: t.Length = B(); t.Precision = B(); t.Scale = B(); break;
                case 0x28: break;
                case 0x29: case 0x2A: case 0x2B: t.Scale = B(); break;
                case 0xE7: case 0xA7: case 0xEF: case 0xAF: t.Length = U16(); t.Plp = t.Length == 0xFFFF; t.Collation = Bytes(5); break;
                case 0xA5: case 0xAD: t.Length = U16(); t.Plp = t.Length == 0xFFFF; break;
                case 0x23: case 0x63: t.Length = I32(); t.Collation = Bytes(5); break;
                case 0x22: t.Length = I32(); break;
                case 0xF1: t.Plp = true; if (B() != 0) { BVarChar(); BVarChar(); Unicode(U16()); } break;
                default: throw new NotSupportedException("parameter type 0x" + t.Type.ToString("X2"));
            }
            return t;
        }

        public object Value(TdsType t)
        {
            switch (t.Type)
            {
                case 0x30: return (long)B();
                case 0x34: return (long)(short)U16();
                case 0x38: return (long)I32();
                case 0x7F: return I64();
                case 0x32: return B() != 0;
                case 0x3B: return (double)BitConverter.ToSingle(Bytes(4), 0);
                case 0x3E: return BitConverter.ToDouble(Bytes(8), 0);
                case 0x3D: return DateTime8(); case 0x3A: return DateTime4();
                case 0x3C: return Money8(); case 0x7A: return I32() / 10000m;
            }
            if (t.Plp) { var d = Plp(); return d == null ? null : t.Type == 0xA5 ? (object)d : Encoding.Unicode.GetString(d); }
            if (t.Type == 0x23 || t.Type == 0x63 || t.Type == 0x22)
            {
                int n = I32(); if (n < 0) return null; var d = Bytes(n);
                return t.Type == 0x22 ? (object)d : t.Type == 0x63 ? Encoding.Unicode.GetString(d) : Encoding.GetEncoding(1252).GetString(d);
            }
            if (t.Type == 0xE7 || t.Type == 0xA7 || t.Type == 0xEF || t.Type == 0xAF || t.Type == 0xA5 || t.Type == 0xAD)
            {
                int n = U16(); if (n == 0xFFFF) return null; var d = Bytes(n);
                if (t.Type == 0xA5 || t.Type == 0xAD) return d;
                return (t.Type == 0xE7 || t.Type == 0xEF ? Encoding.Unicode : Encoding.GetEncoding(1252)).GetString(d);
            }
            int len = B();
            if (len == 0) return null;
            switch (t.Type)
            {
                case 0x26: return len == 1 ? B() : len == 2 ? (short)U16() : len == 4 ? I32() : I64();
                case 0x68: return B() != 0;
                case 0x6D: return len == 4 ? (double)BitConverter.ToSingle(Bytes(4), 0) : BitConverter.ToDouble(Bytes(8), 0);
                case 0x6E: return len == 4 ? I32() / 10000m : Money8();
                case 0x6F: return len == 4 ? DateTime4() : DateTime8();
                case 0x24: return new Guid(Bytes(16));
                case 0x6A: case 0x6C:
                    {
                        bool pos = B() == 1; var mag = Bytes(len - 1); var m = new byte[16]; Array.Copy(mag, m, Math.Min(16, mag.Length));
                        return new decimal(BitConverter.ToInt32(m, 0), BitConverter.ToInt32(m, 4), BitConverter.ToInt32(m, 8), !pos, t.Scale);
                    }
                case 0x28: return Date3(Bytes(3));
                case 0x2A: { var b = Bytes(len); return Date3(new[] { b[len - 3], b[len - 2], b[len - 1] }).Add(Time(b, len - 3, t.Scale)); }
                case 0x29: { var b = Bytes(len); return Time(b, len, t.Scale).ToString(); }
                case 0x2B: { var b = Bytes(len); return Date3(new[] { b[len - 5], b[len - 4], b[len - 3] }).Add(Time(b, len - 5, t.Scale)).AddMinutes((short)(b[len - 2] | b[len - 1] << 8)); }
            }
            Pos += len; return null;
        }

        static DateTime Date3(byte[] b) => new DateTime(1, 1, 1).AddDays(b[0] | b[1] << 8 | b[2] << 16);
        static TimeSpan Time(byte[] b, int n, int scale)
        {
            long v = 0; for (int i = n - 1; i >= 0; i--) v = v << 8 | b[i];
            for (int i = scale; i < 7; i++) v *= 10;
            return new TimeSpan(v);
        }
        DateTime DateTime8() { int days = I32(); uint ticks = (uint)I32(); return new DateTime(1900, 1, 1).AddDays(days).AddMilliseconds(Math.Round(ticks / 0.3)); }
        DateTime DateTime4() { int days = U16(); int mins = U16(); return new DateTime(1900, 1, 1).AddDays(days).AddMinutes(mins); }
        decimal Money8() { long hi = I32(); long lo = (uint)I32(); return (hi << 32 | lo) / 10000m; }

        byte[] Plp()
        {
            long total = I64(); if (total == -1) return null;
            var ms = new MemoryStream();
            while (true) { int n = I32(); if (n == 0) break; ms.Write(Buf, Pos, n); Pos += n; }
            return ms.ToArray();
        }
    }

    /// <summary>One client connection.</summary>
    public class TdsSession
    {
        readonly TcpClient _client;
        readonly Stream _s;
        readonly Engine _engine;
        int _packetSize = 4096;
        long _tranId;
        bool _noCount;
        public static bool Trace = Environment.GetEnvironmentVariable("SQLSTANDIN_TRACE") == "1";

        public TdsSession(TcpClient client, Server server)
        {
            _client = client; _s = client.GetStream();
            _engine = new Engine(server);
        }

        bool ReadMessage(out byte type, out byte[] payload)
        {
            var ms = new MemoryStream(); type = 0; payload = null;
            var h = new byte[8];
            while (true)
            {
                if (!ReadFull(h, 8)) return false;
                type = h[0]; int len = h[2] << 8 | h[3];
                var body = new byte[len - 8];
                if (!ReadFull(body, body.Length)) return false;
                ms.Write(body, 0, body.Length);
                // A connection reset clears only NOCOUNT in this stub. SQL Server resets the whole
                // session state, including open transactions, temporary tables and SET options.
                if ((h[1] & 0x08) != 0 && ms.Length == 0) _noCount = false;   // RESETCONNECTION (pooled connection reused)
                if ((h[1] & 1) != 0) break;
            }
            payload = ms.ToArray();
            if (Trace) Console.Error.WriteLine("<- type 0x{0:X2} {1} bytes", type, payload.Length);
            return true;
        }

        bool ReadFull(byte[] b, int n)
        {
            int off = 0;
            while (off < n) { int r = _s.Read(b, off, n - off); if (r <= 0) return false; off += r; }
            return true;
        }

        public void Run()
        {
            try
            {
                while (ReadMessage(out byte type, out byte[] p))
                {
                    var w = new TdsWriter();
                    switch (type)
                    {
                        case 0x12: PreLogin(w); break;
                        case 0x10: if (!Login(w, p)) { w.Send(_s, _packetSize); return; } break;
                        case 0x11: LoginAck(w); break;
                        case 0x01: Batch(w, p); break;
                        case 0x03: Rpc(w, p); break;
                        case 0x0E: TransactionRequest(w, p); break;
                        case 0x07: BulkLoad(w, p); break;
                        case 0x06: w.Done(0xFD, 0x0020, 0); break;
                        default: w.Message(true, 40000, 1, 16, "Unsupported TDS message " + type, null, 0); w.Done(0xFD, 2, 0); break;
                    }
                    w.Send(_s, _packetSize);
                }
            }
            catch (IOException) { }
            catch (Exception ex) { Console.Error.WriteLine("session: " + ex); }
            finally { _engine.Dispose(); _client.Close(); }
        }

        void PreLogin(TdsWriter w)
        {
            // VERSION, ENCRYPTION (not supported), INSTOPT, THREADID, MARS
            var opts = new List<byte[]> {
                new byte[] { 11, 0, 0x0B, 0xB8, 0, 0 }, new byte[] { 2 }, new byte[] { 0 }, new byte[] { 0, 0, 0, 0 }, new byte[] { 0 } };
            int off = opts.Count * 5 + 1;
            for (int i = 0; i < opts.Count; i++) { w.B((byte)i); w.B((byte)(off >> 8)); w.B((byte)off); w.B(0); w.B((byte)opts[i].Length); off += opts[i].Length; }
            w.B(0xFF);
            foreach (var o in opts) w.Bytes(o);
        }

        bool Login(TdsWriter w, byte[] p)
        {
            int packetSize = BitConverter.ToInt32(p, 8);
            bool integrated = (p[25] & 0x80) != 0;
            string Field(int at) { int off = BitConverter.ToUInt16(p, at), len = BitConverter.ToUInt16(p, at + 2); return Encoding.Unicode.GetString(p, off, len * 2); }
            // The password field is never read, so any SQL login name and password are accepted.
            // SQL Server checks them and fails a wrong login with error 18456.
            string user = Field(40), app = Field(48), database = Field(68);
            int sspiOff = BitConverter.ToUInt16(p, 78), sspiLen = BitConverter.ToUInt16(p, 80);
            if (Trace) Console.Error.WriteLine("login user={0} app={1} db={2} integrated={3} sspi={4}", user, app, database, integrated, sspiLen);
            if (packetSize >= 512 && packetSize <= 32767) _pendingPacketSize = packetSize;
            try { _engine.Use(string.IsNullOrEmpty(database) ? "master" : database, true); }
            catch (SqlError e)
            {
                w.Message(true, e.Number, 1, 11, e.Message, null, 1);
                w.Done(0xFD, 2, 0);
                return false;
            }
            if (integrated && sspiLen > 0)
            {
                // Integrated login: answer the client's NTLM negotiate with a challenge; its
                // authenticate message (TDS type 0x11) completes the login. No credential can be checked here.
                var token = new byte[sspiLen]; Buffer.BlockCopy(p, sspiOff, token, 0, sspiLen);
                var challenge = Ntlm.Challenge(token);
                if (challenge != null) { w.B(0xED); w.U16(challenge.Length); w.Bytes(challenge); return true; }
            }
            LoginAck(w);
            return true;
        }

        int _pendingPacketSize = 4096;

        void LoginAck(TdsWriter w)
        {
            w.EnvChange(1, _engine.Catalog, "master");
            w.EnvChange(7, TdsType.DefaultCollation, new byte[0]);
            w.EnvChange(2, "us_english", "");
            w.EnvChange(4, _pendingPacketSize.ToString(), _packetSize.ToString());
            var ack = new TdsWriter();
            ack.B(1); ack.B(0x74); ack.B(0); ack.B(0); ack.B(4); ack.BVarChar("Microsoft SQL Server"); ack.B(11); ack.B(0); ack.B(0x0B); ack.B(0xB8);
            w.B(0xAD); w.U16((int)ack.Length); w.Bytes(ack.ToArray());
            w.Done(0xFD, 0, 0, 0);
            _packetSize = _pendingPacketSize;
        }

        void Batch(TdsWriter w, byte[] p)
        {
            var r = new TdsReader(p); r.SkipAllHeaders();
            string sql = Encoding.Unicode.GetString(p, r.Pos, p.Length - r.Pos);
            if (Trace) Console.Error.WriteLine("batch: " + sql);
            var sink = new Sink(w, false, this) { NoCount = _noCount };
            _engine.RunBatch(sql, null, sink);
            _noCount = sink.NoCount;   // SET NOCOUNT stays for the session
            sink.Finish(null, null);
        }

        void Rpc(TdsWriter w, byte[] p)
        {
            var r = new TdsReader(p); r.SkipAllHeaders();
            while (r.More)
            {
                int nameLen = r.U16(); string name;
                if (nameLen == 0xFFFF)
                {
                    int id = r.U16();
                    name = id == 10 ? "sp_executesql" : id == 11 ? "sp_prepare" : id == 12 ? "sp_execute" : id == 13 ? "sp_prepexec" : id == 15 ? "sp_unprepare" : "proc#" + id;
                }
                else name = r.Unicode(nameLen);
                r.U16(); // option flags
                var prms = new List<Param>();
                while (r.More && r.Buf[r.Pos] != 0xFF && r.Buf[r.Pos] != 0x80)
                {
                    var prm = new Param { Name = r.BVarChar() };
                    byte status = r.B(); prm.Output = (status & 1) != 0;
                    prm.Type = r.TypeInfo(); prm.Value = r.Value(prm.Type);
                    // A string parameter that parses as a date is turned into a DateTime here,
                    // while SQL Server keeps an nvarchar or varchar parameter as text.
                    if (prm.Type.IsText && prm.Value is string sv && Values.ClientDate(sv, out var dv)) prm.Value = dv;   // a DateTime sent in a (n)varchar parameter
                    prms.Add(prm);
                }
                bool more = r.More; if (more) r.B();
                if (Trace) { Console.Error.WriteLine("rpc: " + name); foreach (var x in prms) Console.Error.WriteLine("   {0} = {1}{2}", x.Name, x.Value, x.Output ? " OUTPUT" : ""); }
                var sink = new Sink(w, true, this) { NoCount = _noCount };
                int? returnStatus = _engine.RunRpc(name, prms, sink);
                _noCount = sink.NoCount;
                sink.Finish(returnStatus, prms, more);
            }
        }

        /// <summary>Bulk load message (SqlBulkCopy): COLMETADATA, ROW tokens, DONE.</summary>
        void BulkLoad(TdsWriter w, byte[] p)
        {
            var r = new TdsReader(p);
            var cols = new List<Column>(); var rows = new List<object[]>();
            try
            {
                while (r.More)
                {
                    byte token = r.B();
                    if (token == 0x81)
                    {
                        int n = r.U16();
                        for (int i = 0; i < n; i++)
                        {
                            r.I32(); r.U16();
                            var t = r.TypeInfo();
                            if (t.Type == 0x23 || t.Type == 0x63 || t.Type == 0x22) { int parts = r.B(); for (int k = 0; k < parts; k++) r.Unicode(r.U16()); }
                            cols.Add(new Column { Type = t, Name = r.BVarChar() });
                        }
                    }
                    else if (token == 0xD1)
                    {
                        var row = new object[cols.Count];
                        for (int i = 0; i < cols.Count; i++)
                        {
                            var t = cols[i].Type;
                            if (t.Type == 0x23 || t.Type == 0x63 || t.Type == 0x22)
                            {
                                int ptr = r.B(); if (ptr == 0) { row[i] = null; continue; }
                                r.Bytes(ptr); r.Bytes(8);
                            }
                            row[i] = r.Value(t);
                        }
                        rows.Add(row);
                    }
                    else break; // DONE
                }
                long count = _engine.BulkLoad(cols.Select(c => c.Name).ToList(), rows);
                w.Done(0xFD, 0x0010, count, 0xC3);
            }
            catch (Exception e)
            {
                // Any failure that is not a SqlError is reported as error 4815 whatever its cause,
                // while SQL Server reports the specific error.
                var err = e as SqlError ?? new SqlError(4815, "Received an invalid column length from the bcp client. " + e.Message);
                w.Message(true, err.Number, 1, err.Class, err.Message, null, 1); w.Done(0xFD, 2, 0);
            }
        }

        void TransactionRequest(TdsWriter w, byte[] p)
        {
            var r = new TdsReader(p); r.SkipAllHeaders();
            int req = r.U16();
            try
            {
                switch (req)
                {
                    // The isolation level and the transaction name sent with TM_BEGIN_XACT are not
                    // read in this stub, while SQL Server applies them.
                    case 5: _engine.BeginTran(null); break;                       // TM_BEGIN_XACT
                    case 7: _engine.Commit(); break;                              // TM_COMMIT_XACT
                    case 8:                                                      // TM_ROLLBACK_XACT
                        string name = r.More ? r.BVarChar() : "";
                        if (name.Length > 0 && _engine.HasSavepoint(name)) _engine.RollbackTo(name); else _engine.Rollback();
                        break;
                    case 9: _engine.Save(r.BVarChar()); break;                     // TM_SAVE_XACT
                }
                TranEnvChange(w);
                w.Done(0xFD, 0, 0);
            }
            catch (SqlError e) { w.Message(true, e.Number, 1, e.Class, e.Message, null, 1); w.Done(0xFD, 2, 0); }
        }

        /// <summary>Tells the client when the transaction state changed (begin, commit, rollback).</summary>
        public void TranEnvChange(TdsWriter w)
        {
            bool open = _engine.TranCount > 0;
            if (open && _tranId == 0)
            {
                _tranId = DateTime.Now.Ticks;
                w.EnvChange(8, BitConverter.GetBytes(_tranId), new byte[0]);
            }
            else if (!open && _tranId != 0)
            {
                w.EnvChange(_engine.LastEndWasCommit ? (byte)9 : (byte)10, new byte[0], BitConverter.GetBytes(_tranId));
                _tranId = 0;
            }
        }
    }

    /// <summary>Where the engine's results go: tokens of the current response.</summary>
    public class Sink
    {
        readonly TdsWriter _w; readonly bool _rpc; readonly TdsSession _session;
        public bool NoCount;
        bool _error;

        public Sink(TdsWriter w, bool rpc, TdsSession session) { _w = w; _rpc = rpc; _session = session; }

        byte DoneToken => _rpc ? (byte)0xFF : (byte)0xFD;

        public void Result(List<Column> cols, List<object[]> rows)
        {
            _session?.TranEnvChange(_w);
            _w.ColMetadata(cols);
            foreach (var row in rows) _w.Row(cols, row);
            _w.Done(DoneToken, 0x0001 | (NoCount ? 0 : 0x0010), rows.Count);
        }

        public void Count(long n)
        {
            _session?.TranEnvChange(_w);
            if (!NoCount) _w.Done(DoneToken, 0x0001 | 0x0010, n, 0xC5);
        }

        public void Changed() => _session?.TranEnvChange(_w);

        public void Info(string text) => _w.Message(false, 0, 1, 0, text, null, 1);

        public void Error(SqlError e)
        {
            _session?.TranEnvChange(_w);
            _w.Message(true, e.Number, e.State, e.Class, e.Message, e.Proc, 1);
            _error = true;
        }

        public void Finish(int? returnStatus, List<Param> prms, bool more = false)
        {
            _session?.TranEnvChange(_w);
            if (_rpc)
            {
                _w.B(0x79); _w.I32(returnStatus ?? 0);
                if (prms != null)
                    for (int i = 0; i < prms.Count; i++)
                    {
                        var p = prms[i]; if (!p.Output) continue;
                        var t = p.Type;
                        // Output parameters of the text, ntext and image types go back as (max)
                        // types, and those of the date and time types as 8-byte datetime. Any
                        // precision finer than datetime's and any time zone offset are lost, while
                        // SQL Server returns each parameter in its declared type.
                        if (t.Type == 0x23 || t.Type == 0x63) t = TdsType.NVarChar(true);
                        else if (t.Type == 0x22) t = TdsType.VarBinary(true);
                        else if (t.Type == 0x30 || t.Type == 0x34 || t.Type == 0x38 || t.Type == 0x7F) t = TdsType.Int(t.Length);
                        else if (t.Type == 0x28 || t.Type == 0x2A || t.Type == 0x2B || t.Type == 0x3D || t.Type == 0x3A) t = TdsType.DateTime();
                        _w.B(0xAC); _w.U16(i); _w.BVarChar(p.Name); _w.B(1); _w.I32(0); _w.U16(1);
                        _w.TypeInfo(t); _w.Value(t, p.Value);
                    }
                _w.Done(0xFE, (_error ? 2 : 0) | (more ? 1 : 0), 0, 0xE0);
            }
            else _w.Done(0xFD, _error ? 2 : 0, 0);
        }
    }

    /// <summary>NTLM challenge for the integrated login. The client's answer is accepted as it comes.</summary>
    static class Ntlm
    {
        public static byte[] Challenge(byte[] negotiate)
        {
            int at = IndexOf(negotiate, Encoding.ASCII.GetBytes("NTLMSSP\0"));
            if (at < 0 || negotiate.Length < at + 16 || negotiate[at + 8] != 1) return null;
            uint flags = BitConverter.ToUInt32(negotiate, at + 12);
            var target = Encoding.Unicode.GetBytes("WORKGROUP");
            var info = new MemoryStream();
            void Av(int id, byte[] v) { info.Write(BitConverter.GetBytes((ushort)id), 0, 2); info.Write(BitConverter.GetBytes((ushort)v.Length), 0, 2); info.Write(v, 0, v.Length); }
            Av(2, target); Av(1, Encoding.Unicode.GetBytes("SQLSTANDIN")); Av(4, Encoding.Unicode.GetBytes("localdomain")); Av(3, Encoding.Unicode.GetBytes("localhost"));
            Av(7, BitConverter.GetBytes(DateTime.UtcNow.ToFileTimeUtc())); Av(0, new byte[0]);
            var ti = info.ToArray();
            bool spnego = at > 0; // wrapped in SPNEGO (GSSAPI Negotiate, as Mono's client sends it)
            uint outFlags = (flags & 0xE2888235u) | 0x00000001u | 0x00000200u | 0x00010000u | 0x00800000u;
            var m = new MemoryStream(); var bw = new BinaryWriter(m);
            bw.Write(Encoding.ASCII.GetBytes("NTLMSSP\0")); bw.Write(2);
            bw.Write((ushort)target.Length); bw.Write((ushort)target.Length); bw.Write(56);
            bw.Write(outFlags);
            var chal = new byte[8]; new Random().NextBytes(chal); bw.Write(chal);
            bw.Write(0L);
            bw.Write((ushort)ti.Length); bw.Write((ushort)ti.Length); bw.Write(56 + target.Length);
            bw.Write(new byte[] { 6, 1, 0xB1, 0x1D, 0, 0, 0, 0x0F });
            bw.Write(target); bw.Write(ti);
            var ntlm = m.ToArray();
            if (!spnego) return ntlm;
            // NegTokenResp { negState accept-incomplete, supportedMech NTLMSSP, responseToken }
            var oid = new byte[] { 0x06, 0x0A, 0x2B, 0x06, 0x01, 0x04, 0x01, 0x82, 0x37, 0x02, 0x02, 0x0A };
            var seq = Concat(new byte[] { 0xA0, 0x03, 0x0A, 0x01, 0x01 }, Der(0xA1, oid), Der(0xA2, Der(0x04, ntlm)));
            return Der(0xA1, Der(0x30, seq));
        }

        static byte[] Concat(params byte[][] parts) { var m = new MemoryStream(); foreach (var p in parts) m.Write(p, 0, p.Length); return m.ToArray(); }

        static byte[] Der(byte tag, byte[] content)
        {
            int n = content.Length;
            var head = n < 128 ? new byte[] { tag, (byte)n } : n < 256 ? new byte[] { tag, 0x81, (byte)n } : new byte[] { tag, 0x82, (byte)(n >> 8), (byte)n };
            return Concat(head, content);
        }

        static int IndexOf(byte[] a, byte[] b)
        {
            for (int i = 0; i + b.Length <= a.Length; i++) { int j = 0; while (j < b.Length && a[i + j] == b[j]) j++; if (j == b.Length) return i; }
            return -1;
        }
    }
}
