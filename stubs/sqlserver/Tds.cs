// Stands in for SQL Server's network side: TDS 7.4 over TCP without encryption (PRELOGIN, LOGIN7,
// SQL batches, RPC sp_executesql and procedure calls, transaction-manager requests, attention),
// writing results as SQL Server's tokens so that SqlClient sees SQL Server's types and errors.
using System.Net.Sockets;
using System.Numerics;
using System.Text;

namespace SqlServerStandIn;

sealed class Tds
{
    public const ushort DoneMore = 1, DoneError = 2, DoneCount = 0x10, DoneAttn = 0x20;
    public const ushort CmdSelect = 0xC1, CmdInsert = 0xC3, CmdDelete = 0xC4, CmdUpdate = 0xC5;
    /// <summary>
    /// This one collation is sent for every string column and in the login reply, whereas SQL
    /// Server sends each column's own collation.
    /// </summary>
    static readonly byte[] Collation = { 0x09, 0x04, 0xD0, 0x00, 0x34 };

    readonly Server _server;
    readonly TcpClient _client;
    readonly NetworkStream _net;
    readonly MemoryStream _out = new();
    int _packetSize = 4096;
    byte _packetId = 1;
    public int Spid;
    volatile bool _attention;
    static int _spids = 50;

    public Tds(Server server, TcpClient client)
    {
        _server = server;
        _client = client;
        _client.NoDelay = true;
        _net = client.GetStream();
        Spid = Interlocked.Increment(ref _spids);
    }

    public void Close() { try { _client.Close(); } catch { } }

    // ---------- packets ----------
    void ReadExact(byte[] b, int n)
    {
        int got = 0;
        while (got < n)
        {
            int r = _net.Read(b, got, n - got);
            if (r <= 0) throw new EndOfStreamException();
            got += r;
        }
    }

    (byte Type, byte Status, byte[] Data) Read()
    {
        var body = new MemoryStream();
        byte type = 0, first = 0;
        bool firstPacket = true;
        var h = new byte[8];
        while (true)
        {
            ReadExact(h, 8);
            if (firstPacket) { type = h[0]; first = h[1]; firstPacket = false; }
            int len = h[2] << 8 | h[3];
            var b = new byte[len - 8];
            ReadExact(b, b.Length);
            body.Write(b);
            if ((h[1] & 1) != 0) break;
        }
        return (type, first, body.ToArray());
    }

    // Between statements: has the client sent an attention (cancel)?
    public bool Attention()
    {
        if (_attention) return true;
        try
        {
            if (_client.Available >= 8)
            {
                var b = new byte[1];
                _client.Client.Receive(b, SocketFlags.Peek);
                if (b[0] == 6) { Read(); _attention = true; }
            }
        }
        catch { }
        return _attention;
    }

    void Packets(bool eom)
    {
        int max = _packetSize - 8;
        var buf = _out.ToArray();
        int off = 0;
        while (buf.Length - off > max || (eom && off <= buf.Length))
        {
            int n = Math.Min(max, buf.Length - off);
            bool last = eom && off + n == buf.Length;
            var pkt = new byte[n + 8];
            pkt[0] = 4; pkt[1] = (byte)(last ? 1 : 0);
            pkt[2] = (byte)((n + 8) >> 8); pkt[3] = (byte)(n + 8);
            pkt[4] = (byte)(Spid >> 8); pkt[5] = (byte)Spid; pkt[6] = _packetId++;
            Array.Copy(buf, off, pkt, 8, n);
            _net.Write(pkt);
            off += n;
            if (last) break;
        }
        _out.SetLength(0);
        _out.Write(buf, off, buf.Length - off);
    }

    void Flush() { if (_out.Length > _packetSize * 4) Packets(false); }
    void Send() => Packets(true);

    // ---------- writing ----------
    void B(byte b) => _out.WriteByte(b);
    void U16(int v) { B((byte)v); B((byte)(v >> 8)); }
    void U32(long v) { U16((int)(v & 0xFFFF)); U16((int)(v >> 16 & 0xFFFF)); }
    void U64(long v) { U32(v & 0xFFFFFFFF); U32(v >> 32 & 0xFFFFFFFF); }
    void Bytes(byte[] b) => _out.Write(b);
    void BVar(string s) { s ??= ""; B((byte)s.Length); Bytes(Encoding.Unicode.GetBytes(s)); }
    void UsVar(string s) { s ??= ""; U16(s.Length); Bytes(Encoding.Unicode.GetBytes(s)); }

    void Token(byte tok, Action body)
    {
        B(tok);
        long at = _out.Position;
        U16(0);
        body();
        long end = _out.Position;
        _out.Position = at;
        U16((int)(end - at - 2));
        _out.Position = end;
    }

    public void Message(bool error, int number, int state, int cls, string msg, int line) => Token(error ? (byte)0xAA : (byte)0xAB, () =>
    {
        U32(number); B((byte)state); B((byte)cls); UsVar(msg); BVar(Environment.MachineName); BVar(""); U32(line);
    });

    public void EnvChange(byte type, string nv, string ov) => Token(0xE3, () => { B(type); BVar(nv); BVar(ov); });
    public void EnvChangeBytes(byte type, byte[] nv, byte[] ov) => Token(0xE3, () =>
    {
        B(type); B((byte)nv.Length); Bytes(nv); B((byte)ov.Length); Bytes(ov);
    });

    public void Done(ushort status, ushort cmd, long count, byte tok = 0)
    {
        B(tok != 0 ? tok : (byte)0xFD);
        U16(status); U16(cmd); U64(count);
        Flush();
    }

    public void ReturnStatus(int v) { B(0x79); U32(v); }

    // What goes over the wire for a SQL Server type.
    public static SqlType Wire(SqlType t) => t.K switch
    {
        K.Char or K.VarChar or K.NChar or K.NVarChar => new SqlType(K.NVarChar, t.Len < 0 || t.Len > 4000 ? -1 : Math.Max(t.Len, 1)),
        K.Text or K.NText or K.Xml => new SqlType(K.NVarChar, -1),
        K.UniqueIdentifier => new SqlType(K.NVarChar, 36),
        K.Time => new SqlType(K.NVarChar, 16),
        K.Binary or K.VarBinary => new SqlType(K.VarBinary, t.Len < 0 || t.Len > 8000 ? -1 : Math.Max(t.Len, 1)),
        K.Image => new SqlType(K.VarBinary, -1),
        K.SmallDateTime or K.DateTime2 => SqlType.DateTime,
        K.Decimal => new SqlType(K.Decimal, 0, Math.Clamp(t.Prec, 1, 38), Math.Clamp(t.Scale, 0, Math.Clamp(t.Prec, 1, 38))),
        _ => t
    };

    void TypeInfo(SqlType t)
    {
        switch (t.K)
        {
            case K.Bit: B(0x68); B(1); break;
            case K.TinyInt: B(0x26); B(1); break;
            case K.SmallInt: B(0x26); B(2); break;
            case K.Int: B(0x26); B(4); break;
            case K.BigInt: B(0x26); B(8); break;
            case K.Money: B(0x6E); B(8); break;
            case K.SmallMoney: B(0x6E); B(4); break;
            case K.Float: B(0x6D); B(8); break;
            case K.Real: B(0x6D); B(4); break;
            case K.DateTime: B(0x6F); B(8); break;
            case K.Date: B(0x28); break;
            case K.Decimal: B(0x6A); B(17); B((byte)t.Prec); B((byte)t.Scale); break;
            case K.NVarChar: B(0xE7); U16(t.Len < 0 ? 0xFFFF : t.Len * 2); Bytes(Collation); break;
            case K.VarBinary: B(0xA5); U16(t.Len < 0 ? 0xFFFF : t.Len); break;
            case K.Timestamp: B(0xAD); U16(8); break;
            default: throw new InvalidOperationException("no wire type for " + t);
        }
    }

    public void ColMeta(IList<(string Name, SqlType T)> cols)
    {
        B(0x81); U16(cols.Count);
        foreach (var (name, t) in cols)
        {
            U32(t.K == K.Timestamp ? 80 : 0);
            U16(t.K == K.Timestamp ? 0x0000 : 0x0009);
            TypeInfo(t);
            BVar(name);
        }
    }

    public void Row(object[] vals, IList<(string Name, SqlType T)> cols)
    {
        B(0xD1);
        for (int i = 0; i < vals.Length; i++) Value(cols[i].T, vals[i]);
        Flush();
    }

    void Plp(byte[] b)
    {
        if (b == null) { U64(-1); return; }
        U64(b.Length);
        if (b.Length > 0) { U32(b.Length); Bytes(b); }
        U32(0);
    }

    static readonly System.DateTime Base1900 = new(1900, 1, 1);

    void Value(SqlType t, object v)
    {
        switch (t.K)
        {
            case K.Bit: if (v == null) B(0); else { B(1); B((byte)((long)v != 0 ? 1 : 0)); } break;
            case K.TinyInt: if (v == null) B(0); else { B(1); B((byte)(long)v); } break;
            case K.SmallInt: if (v == null) B(0); else { B(2); U16((int)(long)v); } break;
            case K.Int: if (v == null) B(0); else { B(4); U32((long)v); } break;
            case K.BigInt: if (v == null) B(0); else { B(8); U64((long)v); } break;
            case K.Money: case K.SmallMoney:
                if (v == null) { B(0); break; }
                // Money values, and decimal values further down, pass through double, so digits
                // beyond about fifteen significant ones are lost; SQL Server sends them exactly.
                // Decimal parameters read in ReadValue go through double the same way.
                long m = (long)Math.Round((decimal)(double)v * 10000m);
                if (t.K == K.SmallMoney) { B(4); U32(m); }
                else { B(8); U32(m >> 32); U32(m & 0xFFFFFFFF); }
                break;
            case K.Float: if (v == null) B(0); else { B(8); Bytes(BitConverter.GetBytes((double)v)); } break;
            case K.Real: if (v == null) B(0); else { B(4); Bytes(BitConverter.GetBytes((float)(double)v)); } break;
            case K.DateTime:
            {
                if (v == null) { B(0); break; }
                var d = Conv.ToDateTime(v);
                int days = (d.Date - Base1900).Days;
                long ticks = (long)Math.Round(d.TimeOfDay.TotalMilliseconds * 0.3);
                if (ticks >= 25920000) { days++; ticks = 0; }
                B(8); U32(days); U32(ticks);
                break;
            }
            case K.Date:
            {
                if (v == null) { B(0); break; }
                int days = (int)(Conv.ToDateTime(v).Date.Ticks / TimeSpan.TicksPerDay);
                B(3); B((byte)days); B((byte)(days >> 8)); B((byte)(days >> 16));
                break;
            }
            case K.Decimal:
            {
                if (v == null) { B(0); break; }
                var x = Math.Round((decimal)(double)v, t.Scale, MidpointRounding.AwayFromZero);
                var bits = decimal.GetBits(x);
                var mant = (BigInteger)(uint)bits[0] | (BigInteger)(uint)bits[1] << 32 | (BigInteger)(uint)bits[2] << 64;
                int sc = bits[3] >> 16 & 0xFF;
                mant = sc < t.Scale ? mant * BigInteger.Pow(10, t.Scale - sc) : mant / BigInteger.Pow(10, sc - t.Scale);
                var mb = mant.ToByteArray(true, false);
                B(17); B((byte)(bits[3] < 0 && mant != 0 ? 0 : 1));
                Bytes(mb.Concat(new byte[16 - mb.Length]).ToArray());
                break;
            }
            case K.NVarChar:
            {
                var b = v == null ? null : Encoding.Unicode.GetBytes((string)v);
                if (t.Len < 0) Plp(b);
                else if (b == null) U16(0xFFFF);
                else { U16(b.Length); Bytes(b); }
                break;
            }
            case K.VarBinary: case K.Timestamp:
            {
                var b = v as byte[];
                if (v is long l) b = BitConverter.GetBytes(l).Reverse().ToArray();
                if (t.Len < 0) Plp(b);
                else if (b == null) U16(0xFFFF);
                else { U16(b.Length); Bytes(b); }
                break;
            }
        }
    }

    // ---------- reading request values (RPC parameters) ----------
    sealed class Reader
    {
        public byte[] D; public int P;
        public byte U8() => D[P++];
        public int U16() { int v = D[P] | D[P + 1] << 8; P += 2; return v; }
        public long U32() { long v = (uint)BitConverter.ToInt32(D, P); P += 4; return v; }
        public long I64() { long v = BitConverter.ToInt64(D, P); P += 8; return v; }
        public byte[] Take(int n) { var b = D[P..(P + n)]; P += n; return b; }
        public string Str(int chars) => Encoding.Unicode.GetString(Take(chars * 2));
        public string BVar() => Str(U8());
        public byte[] Plp()
        {
            long total = I64();
            if (total == -1) return null;
            var ms = new MemoryStream();
            while (true) { int n = (int)U32(); if (n == 0) break; ms.Write(Take(n)); }
            return ms.ToArray();
        }
    }

    static long LeInt(byte[] b) { long v = 0; for (int i = b.Length - 1; i >= 0; i--) v = v << 8 | b[i]; return v; }
    static long SignedLe(byte[] b) => b.Length switch { 1 => b[0], 2 => BitConverter.ToInt16(b), 4 => BitConverter.ToInt32(b), _ => BitConverter.ToInt64(b) };

    static (object, SqlType) ReadValue(Reader r)
    {
        byte type = r.U8();
        object Fixed(int n, Func<byte[], object> f) => f(r.Take(n));
        object Var(Func<byte[], object> f) { int n = r.U8(); return n == 0 ? null : f(r.Take(n)); }
        object Money(byte[] b) => b.Length == 4 ? BitConverter.ToInt32(b) / 10000.0 : ((long)BitConverter.ToInt32(b, 0) << 32 | (uint)BitConverter.ToInt32(b, 4)) / 10000.0;
        object Dt(byte[] b) => b.Length == 4
            ? Conv.DtText(Base1900.AddDays(BitConverter.ToUInt16(b, 0)).AddMinutes(BitConverter.ToUInt16(b, 2)))
            : Conv.DtText(Base1900.AddDays(BitConverter.ToInt32(b, 0)).AddMilliseconds(BitConverter.ToUInt32(b, 4) / 0.3));
        object Flt(byte[] b) => b.Length == 4 ? (double)BitConverter.ToSingle(b) : BitConverter.ToDouble(b);
        switch (type)
        {
            case 0x30: return (Fixed(1, b => (long)b[0]), new SqlType(K.TinyInt));
            case 0x34: return (Fixed(2, b => (long)BitConverter.ToInt16(b)), SqlType.SmallInt);
            case 0x38: return (Fixed(4, b => (long)BitConverter.ToInt32(b)), SqlType.Int);
            case 0x7F: return (Fixed(8, b => BitConverter.ToInt64(b)), SqlType.BigInt);
            case 0x32: return (Fixed(1, b => (long)b[0]), SqlType.Bit);
            case 0x3B: case 0x3E: return (Fixed(type == 0x3B ? 4 : 8, Flt), SqlType.Float);
            case 0x3C: case 0x7A: return (Fixed(type == 0x3C ? 8 : 4, Money), SqlType.Money);
            case 0x3D: case 0x3A: return (Fixed(type == 0x3D ? 8 : 4, Dt), SqlType.DateTime);
            case 0x26: { int max = r.U8(); return (Var(b => b.Length == 1 ? b[0] : SignedLe(b)), max switch { 1 => new SqlType(K.TinyInt), 2 => SqlType.SmallInt, 4 => SqlType.Int, _ => SqlType.BigInt }); }
            case 0x68: r.U8(); return (Var(b => (long)(b[0] != 0 ? 1 : 0)), SqlType.Bit);
            case 0x6D: r.U8(); return (Var(Flt), SqlType.Float);
            case 0x6E: r.U8(); return (Var(Money), SqlType.Money);
            case 0x6F: r.U8(); return (Var(Dt), SqlType.DateTime);
            case 0x24: r.U8(); return (Var(b => new Guid(b).ToString().ToUpperInvariant()), new SqlType(K.UniqueIdentifier, 36));
            case 0x6A: case 0x6C:
            {
                r.U8(); int prec = r.U8(), scale = r.U8();
                var v = Var(b =>
                {
                    var mant = new BigInteger(b[1..], true, false);
                    var d = (double)mant / Math.Pow(10, scale);
                    return b[0] == 0 ? -d : d;
                });
                return (v, new SqlType(K.Decimal, 0, prec, scale));
            }
            case 0x28: return (Var(b => Conv.DateText(new System.DateTime(LeInt(b) * TimeSpan.TicksPerDay))), SqlType.Date);
            case 0x29: case 0x2A: case 0x2B:
            {
                int scale = r.U8();
                var v = Var(b =>
                {
                    // For datetimeoffset the trailing offset bytes are skipped and the stored UTC
                    // time becomes a plain datetime, and datetime2 also arrives as datetime; SQL
                    // Server keeps the offset and the full type.
                    int tl = type == 0x29 ? b.Length : type == 0x2A ? b.Length - 3 : b.Length - 5;
                    long t = LeInt(b[..tl]) * (long)Math.Pow(10, 7 - scale);
                    if (type == 0x29) return new TimeSpan(t).ToString(@"hh\:mm\:ss\.fffffff");
                    long days = LeInt(b[tl..(tl + 3)]);
                    return Conv.DtText(new System.DateTime(days * TimeSpan.TicksPerDay + t));
                });
                return (v, type == 0x29 ? new SqlType(K.Time, 16) : SqlType.DateTime);
            }
            case 0xA7: case 0xAF: case 0xE7: case 0xEF:
            {
                int max = r.U16(); r.Take(5);
                bool uni = type is 0xE7 or 0xEF;
                byte[] b;
                if (max == 0xFFFF) b = r.Plp();
                else { int n = r.U16(); b = n == 0xFFFF ? null : r.Take(n); }
                var s = b == null ? null : uni ? Encoding.Unicode.GetString(b) : Encoding.Latin1.GetString(b);
                return (s, new SqlType(uni ? K.NVarChar : K.VarChar, max == 0xFFFF ? -1 : uni ? max / 2 : max));
            }
            case 0xA5: case 0xAD:
            {
                int max = r.U16();
                byte[] b;
                if (max == 0xFFFF) b = r.Plp();
                else { int n = r.U16(); b = n == 0xFFFF ? null : r.Take(n); }
                return (b, new SqlType(K.VarBinary, max == 0xFFFF ? -1 : max));
            }
            case 0x22: case 0x23: case 0x63:
            {
                r.U32();
                if (type != 0x22) r.Take(5);
                long n = r.U32();
                var b = n == 0xFFFFFFFF ? null : r.Take((int)n);
                if (type == 0x22) return (b, new SqlType(K.Image, -1));
                return (b == null ? null : type == 0x63 ? Encoding.Unicode.GetString(b) : Encoding.Latin1.GetString(b), new SqlType(type == 0x63 ? K.NText : K.Text, -1));
            }
        }
        // Parameter types not handled above, such as sql_variant, xml, table-valued parameters or
        // user-defined types, end the call with error 8016, while SQL Server accepts them.
        throw new SqlErr(8016, 16, $"The incoming tabular data stream (TDS) remote procedure call (RPC) protocol stream is incorrect. Parameter type 0x{type:X2} is not supported.");
    }

    public sealed class Param { public string Name; public object Value; public SqlType Type; public bool Output; }

    // ---------- the conversation ----------
    public void Run()
    {
        Session session = null;
        try
        {
            var (type, _, data) = Read();
            if (type == 0x12)
            {
                SendPrelogin();
                (type, _, data) = Read();
            }
            if (type != 0x10) return;
            int packetSize = BitConverter.ToInt32(data, 8);
            // No password is read from the login packet, so any user name is accepted; SQL Server
            // checks the login's credentials.
            string Field(int off) { int o = data[off] | data[off + 1] << 8, n = data[off + 2] | data[off + 3] << 8; return Encoding.Unicode.GetString(data, o, n * 2); }
            string user = Field(40), app = Field(48), db = Field(68), host = Field(36);
            session = new Session(_server, this, user, app, host);
            try { session.Login(db); }
            catch (SqlErr e)
            {
                Console.Error.WriteLine($"login to {db} refused: {e.Message}");
                Message(true, e.Number, 1, e.Severity, e.Message, 1);
                Message(true, 18456, 1, 14, $"Login failed for user '{user}'.", 1);
                Done(DoneError, 0, 0, 0xFD);
                Send();
                return;
            }
            EnvChange(1, session.CurrentDb, "master");
            Message(false, 5701, 2, 0, $"Changed database context to '{session.CurrentDb}'.", 0);
            EnvChangeBytes(7, Collation, Array.Empty<byte>());
            EnvChange(2, "us_english", "");
            Message(false, 5703, 1, 0, "Changed language setting to us_english.", 0);
            Token(0xAD, () =>
            {
                B(1); B(0x74); B(0); B(0); B(4);
                BVar("Microsoft SQL Server"); B(16); B(0); B(0x03); B(0xE8);
            });
            if (packetSize >= 512 && packetSize <= 32767) { EnvChange(4, packetSize.ToString(), _packetSize.ToString()); _packetSize = packetSize; }
            Done(0, 0, 0, 0xFD);
            Send();

            while (true)
            {
                (type, var status, data) = Read();
                _attention = false;
                if ((status & 0x08) != 0 || (status & 0x10) != 0)
                {
                    session.Reset((status & 0x10) != 0);
                    EnvChangeBytes(18, Array.Empty<byte>(), Array.Empty<byte>());
                }
                var r = new Reader { D = data };
                if (type is 1 or 3 or 14 && data.Length >= 4) r.P = (int)BitConverter.ToUInt32(data, 0);
                switch (type)
                {
                    case 1:
                        session.Batch(Encoding.Unicode.GetString(data, r.P, data.Length - r.P));
                        break;
                    case 3:
                        Rpc(session, r);
                        break;
                    case 14:
                        TransactionRequest(session, r);
                        break;
                    case 6:
                        Done(DoneAttn, 0, 0, 0xFD);
                        break;
                    default:
                        // Other packet types, such as bulk load data, end the connection without a
                        // reply, whereas SQL Server serves bulk copy.
                        return;
                }
                if (_attention) Done(DoneAttn, 0, 0, 0xFD);
                Send();
            }
        }
        catch (Exception e) when (e is EndOfStreamException or IOException or SocketException or ObjectDisposedException) { }
        catch (Exception e) { Console.Error.WriteLine("connection failed: " + e); }
        finally
        {
            session?.Close();
            Close();
        }
    }

    void SendPrelogin()
    {
        var opts = new (byte Tok, byte[] Data)[]
        {
            (0, new byte[] { 16, 0, 0x03, 0xE8, 0, 0 }), (1, new byte[] { 2 }), (2, new byte[] { 0 }),
            (3, Array.Empty<byte>()), (4, new byte[] { 0 })
        };
        int off = opts.Length * 5 + 1;
        foreach (var (tok, d) in opts) { B(tok); B((byte)(off >> 8)); B((byte)off); B((byte)(d.Length >> 8)); B((byte)d.Length); off += d.Length; }
        B(0xFF);
        foreach (var (_, d) in opts) Bytes(d);
        Send();
    }

    void Rpc(Session session, Reader r)
    {
        int nameLen = r.U16();
        string proc = nameLen == 0xFFFF ? r.U16() switch { 10 => "sp_executesql", 12 => "sp_prepexec", 13 => "sp_prepare", 15 => "sp_unprepare", 11 => "sp_prepexec", var id => "#" + id } : r.Str(nameLen);
        r.U16();
        var ps = new List<Param>();
        try
        {
            // Only the first procedure call of a request is run. The loop stops at the separator
            // between batched calls and the rest is dropped, while SQL Server runs each call in
            // turn.
            while (r.P < r.D.Length && r.D[r.P] != 0x80 && r.D[r.P] != 0xFF)
            {
                var name = r.BVar();
                byte st = r.U8();
                var (v, t) = ReadValue(r);
                ps.Add(new Param { Name = name, Value = v, Type = t, Output = (st & 1) != 0 });
            }
        }
        catch (SqlErr e)
        {
            Message(true, e.Number, 1, e.Severity, e.Message, 0);
            Done(DoneError, 0, 0, 0xFD);
            return;
        }
        session.Rpc(proc, ps);
    }

    public void ReturnValue(int ordinal, string name, SqlType t, object v)
    {
        var w = Wire(t);
        B(0xAC); U16(ordinal); BVar(name); B(1); U32(0); U16(0); TypeInfo(w); Value(w, v);
    }

    void TransactionRequest(Session session, Reader r)
    {
        int req = r.U16();
        try
        {
            switch (req)
            {
                case 5: session.BeginTran(); break;
                case 7: r.BVar(); bool begin = r.P < r.D.Length && (r.U8() & 1) != 0; session.CommitTran(); if (begin) session.BeginTran(); break;
                case 8: r.BVar(); bool begin2 = r.P < r.D.Length && (r.U8() & 1) != 0; session.RollbackTran(null); if (begin2) session.BeginTran(); break;
                case 9: session.SaveTran(r.BVar()); break;
                // Requests for distributed transactions, such as enlisting or promoting, are
                // refused with 8517; SQL Server would carry them out.
                default: throw new SqlErr(8517, 16, "Distributed transactions are not supported by this server.");
            }
            Done(0, 0, 0, 0xFD);
        }
        catch (SqlErr e)
        {
            Message(true, e.Number, e.State, e.Severity, e.Message, 1);
            Done(DoneError, 0, 0, 0xFD);
        }
    }
}
