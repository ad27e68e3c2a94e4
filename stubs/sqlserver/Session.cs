// Stands in for a SQL Server session: runs each batch statement by statement (variables, IF,
// WHILE, RETURN, transactions, @@ERROR that lets the batch go on, cursors, EXEC), sending result
// sets and errors as SQL Server would; set-based statements go to SQLite through the translator.
using System.Text.RegularExpressions;
using Microsoft.Data.Sqlite;
using Microsoft.SqlServer.TransactSql.ScriptDom;

namespace SqlServerStandIn;

enum Flow { Next, Break, Continue, Return }
sealed class Var { public SqlType T; public object V; }
sealed class Frame
{
    public readonly Dictionary<string, Var> Vars = new(StringComparer.OrdinalIgnoreCase);
    public readonly Dictionary<string, TableDef> Tables = new(StringComparer.OrdinalIgnoreCase);
}
sealed class Cursor { public SelectStatement Sel; public List<object[]> Rows; public List<OutCol> Cols; public int Pos = -1; public bool Open; }
sealed class AbortBatch : Exception { }
sealed class CatchSignal : Exception { public SqlErr E; public int Line; }

sealed partial class Session
{
    readonly Server _server;
    readonly Tds _tds;
    public readonly string User, App, Host;
    public string CurrentDb;
    string _loginDb;
    SqliteConnection _db;
    readonly HashSet<string> _attached = new(StringComparer.OrdinalIgnoreCase);
    readonly Dictionary<string, TableDef> _temps = new(StringComparer.OrdinalIgnoreCase);
    readonly Dictionary<string, Cursor> _cursors = new(StringComparer.OrdinalIgnoreCase);
    readonly HashSet<string> _savepoints = new(StringComparer.OrdinalIgnoreCase);
    readonly Dictionary<(string, string), TableDef> _objCache = new();
    int _cacheVersion = -1;
    Frame F = new();
    int _tranCount, _nest, _tryDepth, _caughtLine, FetchStatus = -1;
    long _tranId, RowCount;
    static long _tranIds;
    static int _seq;
    int Error;
    object Identity;
    int? _return;
    bool _noCount, _rpc;
    SqlErr _caught;
    volatile bool _killed;
    static readonly TSql160Parser Parser = new(true);
    static readonly bool Trace = Environment.GetEnvironmentVariable("SQLSTANDIN_TRACE") == "1";

    public Session(Server server, Tds tds, string user, string app, string host)
    {
        _server = server; _tds = tds; User = user; App = app; Host = host;
    }

    // ---------- connection life ----------
    public void Login(string db)
    {
        if (string.IsNullOrEmpty(db)) db = "master";
        var d = _server.Find(db) ?? throw new SqlErr(4060, 11, $"Cannot open database \"{db}\" requested by the login. The login failed.");
        lock (_server.Lock)
        {
            if (_server.SingleUser.TryGetValue(d.Name, out var owner) && owner != this)
                throw new SqlErr(924, 14, $"Database '{d.Name}' is already open and can only have one user at a time.");
            _server.Sessions.Add(this);
        }
        _db = new SqliteConnection("Data Source=:memory:;Pooling=False");
        _db.Open();
        Functions.Register(_db, () => DateTime.Now);
        SQLitePCL.raw.sqlite3_db_config(_db.Handle, 1013, 0, out _);   // "x" is a name, never a string (DQS_DML off)
        SQLitePCL.raw.sqlite3_db_config(_db.Handle, 1014, 0, out _);   // DQS_DDL off
        NonQuery(@"PRAGMA busy_timeout=60000; PRAGMA temp_store=MEMORY;
CREATE TEMP TABLE __tident(tbl TEXT PRIMARY KEY, seed INT, incr INT, cur INT);
CREATE TEMP TABLE __tdbts(v INT); INSERT INTO __tdbts VALUES (1000);");
        Attach(d.Name);
        CurrentDb = _loginDb = d.Name;
    }

    public bool Uses(string db) => db.Equals(CurrentDb, StringComparison.OrdinalIgnoreCase);

    // Reopens the databases that another session dropped or restored since this one opened them.
    void Refresh()
    {
        if (_tranCount > 0) return;
        foreach (var (db, gen) in _gens.ToList())
        {
            if (_server.Generation(db) == gen) continue;
            try { Detach(db); } catch (SqliteException) { }
            _gens.Remove(db);
            if (_server.Find(db) != null) try { Attach(db); } catch (Exception e) when (e is SqlErr or SqliteException) { }
        }
    }

    readonly Dictionary<string, int> _gens = new(StringComparer.OrdinalIgnoreCase);

    public void Kill() { _killed = true; _tds.Close(); }

    public void Close()
    {
        try { if (_tranCount > 0) NonQuery("ROLLBACK"); } catch { }
        _tranCount = 0;
        _server.ReleaseAll(this, false);
        lock (_server.Lock)
        {
            _server.Sessions.Remove(this);
            foreach (var k in _server.SingleUser.Where(kv => kv.Value == this).Select(kv => kv.Key).ToList()) _server.SingleUser.Remove(k);
        }
        _db?.Dispose();
    }

    public void Reset(bool keepTran)
    {
        if (!keepTran && _tranCount > 0) { try { NonQuery("ROLLBACK"); } catch { } _tranCount = 0; _savepoints.Clear(); }
        _server.ReleaseAll(this, false);
        foreach (var t in _temps.Values.ToList()) try { NonQuery($"DROP TABLE IF EXISTS temp.{Qn(t.SqlName)}"); } catch { }
        _temps.Clear();
        _cursors.Clear();
        _noCount = false;
        Identity = null; Error = 0; RowCount = 0;
        if (!CurrentDb.Equals(_loginDb, StringComparison.OrdinalIgnoreCase) && _server.Find(_loginDb) != null) { Attach(_loginDb); CurrentDb = _loginDb; }
    }

    string Canonical(string db)
    {
        if (db.Equals("tempdb", StringComparison.OrdinalIgnoreCase)) return "temp";
        return _server.Find(db)?.Name ?? throw new SqlErr(911, 16, $"Database '{db}' does not exist. Make sure that the name is entered correctly.", true);
    }

    void Attach(string db)
    {
        db = Canonical(db);
        if (db == "temp" || _attached.Contains(db)) return;
        // Inside an open transaction a database that is not yet attached cannot be used at all,
        // whereas SQL Server lets a transaction reach any database; PreAttach attaches the names a
        // batch mentions beforehand, so most batches avoid this.
        if (_tranCount > 0) throw new SqlErr(50000, 16, $"Database '{db}' must be named before BEGIN TRANSACTION in this stand-in.", true);
        // SQLite attaches ten databases at most: a session that has named many lets go of the others.
        if (_attached.Count >= 8) foreach (var d in _attached.Where(d => !d.Equals(CurrentDb, StringComparison.OrdinalIgnoreCase)).ToList()) Detach(d);
        _gens[db] = _server.Generation(db);
        NonQuery($"ATTACH DATABASE @f AS {Qn(db)}", new() { ["@f"] = _server.FileFor(db) });
        _attached.Add(db);
        Interlocked.Increment(ref _server.DdlVersion);
    }

    void Detach(string db)
    {
        if (!_attached.Contains(db)) return;
        NonQuery($"DETACH DATABASE {Qn(db)}");
        _attached.Remove(db);
    }

    // ---------- SQLite ----------
    SqliteCommand Cmd(string sql, Dictionary<string, object> p)
    {
        var c = _db.CreateCommand();
        c.CommandText = sql;
        c.CommandTimeout = 60;
        if (Trace) Console.Error.WriteLine("SQL: " + sql);
        if (p != null) foreach (var (k, v) in p) c.Parameters.AddWithValue(k, v ?? DBNull.Value);
        return c;
    }

    List<object[]> Rows(string sql, Dictionary<string, object> p = null)
    {
        using var c = Cmd(sql, p);
        using var r = c.ExecuteReader();
        var rows = new List<object[]>();
        while (r.Read())
        {
            var a = new object[r.FieldCount];
            r.GetValues(a);
            for (int i = 0; i < a.Length; i++) if (a[i] is DBNull) a[i] = null;
            rows.Add(a);
        }
        return rows;
    }

    int NonQuery(string sql, Dictionary<string, object> p = null) { using var c = Cmd(sql, p); return c.ExecuteNonQuery(); }
    object Scalar(string sql, Dictionary<string, object> p = null) { using var c = Cmd(sql, p); var v = c.ExecuteScalar(); return v is DBNull ? null : v; }

    // ---------- variables and values ----------
    Var GetVar(string name) => F.Vars.TryGetValue(name, out var v) ? v : throw new SqlErr(137, 15, $"Must declare the scalar variable \"{name}\".", true);
    void SetVar(string name, object v, SqlType t) { var x = GetVar(name); x.V = Conv.To(v, t, x.T); }

    (object, SqlType) Global(string name) => name.ToUpperInvariant() switch
    {
        "@@ERROR" => (Error, SqlType.Int), "@@ROWCOUNT" => (RowCount, SqlType.Int), "@@IDENTITY" => (Identity, SqlType.Ident),
        "@@FETCH_STATUS" => (FetchStatus, SqlType.Int), "@@TRANCOUNT" => (_tranCount, SqlType.Int), "@@SPID" => (_tds.Spid, SqlType.SmallInt),
        "@@VERSION" => ("Microsoft SQL Server 2022 (stand-in on SQLite " + _db.ServerVersion + ")", new SqlType(K.NVarChar, 300)),
        "@@SERVERNAME" => (Environment.MachineName, new SqlType(K.NVarChar, 128)), "@@LANGUAGE" => ("us_english", new SqlType(K.NVarChar, 128)),
        "@@DATEFIRST" => (7L, new SqlType(K.TinyInt)), "@@NESTLEVEL" => ((long)_nest, SqlType.Int), "@@PROCID" => (0L, SqlType.Int),
        "@@MAX_PRECISION" => (38L, new SqlType(K.TinyInt)), "@@DBTS" => (Scalar($"SELECT v FROM {Qn(CurrentDb)}.__dbts"), new SqlType(K.VarBinary, 8)),
        _ => throw new SqlErr(137, 15, $"Must declare the scalar variable \"{name}\".", true)
    };

    (object, SqlType) Eval(ScalarExpression e)
    {
        var saved = P;
        P = new();
        try
        {
            var x = Expr(e, null);
            if (P.TryGetValue(x.S, out var direct)) return (direct, x.T);
            return (Scalar("SELECT " + x.S, P), x.T);
        }
        finally { P = saved; }
    }

    bool EvalBool(BooleanExpression b)
    {
        var saved = P;
        P = new();
        try { return Convert.ToInt64(Scalar($"SELECT CASE WHEN {Bool(b, null)} THEN 1 ELSE 0 END", P)) == 1; }
        finally { P = saved; }
    }

    // ---------- results ----------
    void Done(ushort status, ushort cmd, long count)
    {
        if (!_noCount && cmd != 0) status |= Tds.DoneCount;
        _tds.Done((ushort)(status | Tds.DoneMore), cmd, count, _rpc || _nest > 0 ? (byte)0xFF : (byte)0xFD);
    }

    void SendRows(List<OutCol> cols, List<object[]> rows)
    {
        var wire = new List<(string, SqlType)>();
        for (int i = 0; i < cols.Count; i++)
        {
            var t = cols[i].T.K is K.Unknown or K.Variant ? Conv.TypeOfValues(rows.Select(r => r[i])) : cols[i].T;
            var w = Tds.Wire(t);
            if (w.K == K.NVarChar && w.Len > 0)
            {
                int max = rows.Select(r => (r[i] as string)?.Length ?? (r[i] == null ? 0 : 30)).DefaultIfEmpty(0).Max();
                if (max > w.Len) w = new SqlType(K.NVarChar, max > 4000 ? -1 : max);
            }
            if (w.K == K.VarBinary && w.Len > 0)
            {
                int max = rows.Select(r => (r[i] as byte[])?.Length ?? 0).DefaultIfEmpty(0).Max();
                if (max > w.Len) w = new SqlType(K.VarBinary, max > 8000 ? -1 : max);
            }
            wire.Add((cols[i].Name, w));
        }
        var conv = rows.Select(r => r.Select((v, i) => Conv.To(v, cols[i].T, wire[i].Item2.K == K.NVarChar ? new SqlType(K.NVarChar, -1) : wire[i].Item2)).ToArray()).ToList();
        _tds.ColMeta(wire);
        foreach (var r in conv) _tds.Row(r, wire);
        Done(0, Tds.CmdSelect, rows.Count);
        RowCount = rows.Count;
    }

    void Info(int number, string msg, int line = 0) => _tds.Message(false, number, 1, 0, msg, line);

    // ---------- errors ----------
    SqlErr Map(SqliteException e)
    {
        var se = Functions.Decode(e.Message);
        if (se != null) return se;
        var m = Regex.Match(e.Message, @"^SQLite Error \d+: '(.*)'\.?$", RegexOptions.Singleline);
        var msg = m.Success ? m.Groups[1].Value : e.Message;
        // Every SQLite busy or locked wait ends after the sixty-second busy_timeout and is
        // reported as 1222. SQL Server by default waits without limit unless LOCK_TIMEOUT is set,
        // and reports deadlocks as 1205.
        if (e.SqliteErrorCode is 5 or 6) return new SqlErr(1222, 16, "Lock request time out period exceeded.");
        if ((m = Regex.Match(msg, @"^no such table: (?:\w+\.)?(.*)$")).Success) return Invalid(m.Groups[1].Value);
        if ((m = Regex.Match(msg, @"^no such column: (?:.*\.)?(.*)$")).Success) return new SqlErr(207, 16, $"Invalid column name '{m.Groups[1].Value}'.", true);
        if ((m = Regex.Match(msg, @"^ambiguous column name: (?:.*\.)?(.*)$")).Success) return new SqlErr(209, 16, $"Ambiguous column name '{m.Groups[1].Value}'.", true);
        if ((m = Regex.Match(msg, @"^UNIQUE constraint failed: ([^.]+)\.(.*)$")).Success)
        {
            var tbl = m.Groups[1].Value;
            var cols = m.Groups[2].Value.Split(", ").Select(c => c.Contains('.') ? c[(c.LastIndexOf('.') + 1)..] : c).ToList();
            var def = FindAny(tbl);
            var name = tbl.StartsWith('@') ? tbl[..tbl.IndexOf('#')] : tbl;
            if (def != null && def.Pk.Count == cols.Count && def.Pk.All(p => cols.Contains(p, StringComparer.OrdinalIgnoreCase)))
                return new SqlErr(2627, 14, $"Violation of PRIMARY KEY constraint '{def.PkName ?? "PK__" + name}'. Cannot insert duplicate key in object 'dbo.{name}'.");
            var ix = def?.Schema == null ? null : Rows($"SELECT name FROM {(def.Schema == "temp" ? "temp" : Qn(def.Schema))}.sqlite_master WHERE type = 'index' AND tbl_name = @t AND sql LIKE 'CREATE UNIQUE%'", new() { ["@t"] = def.SqlName })
                .Select(r => (string)r[0]).FirstOrDefault(n => Rows($"SELECT name FROM pragma_index_info(@i, @s)", new() { ["@i"] = n, ["@s"] = def.Schema == "temp" ? "temp" : def.Schema }).Select(r => (string)r[0]).ToHashSet(StringComparer.OrdinalIgnoreCase).SetEquals(cols));
            if (ix != null) return new SqlErr(2601, 14, $"Cannot insert duplicate key row in object 'dbo.{name}' with unique index '{ix[(ix.IndexOf('.') + 1)..]}'.");
            return new SqlErr(2627, 14, $"Violation of UNIQUE KEY constraint 'UQ__{name}'. Cannot insert duplicate key in object 'dbo.{name}'.");
        }
        if ((m = Regex.Match(msg, @"^NOT NULL constraint failed: ([^.]+)\.(.*)$")).Success)
            return new SqlErr(515, 16, $"Cannot insert the value NULL into column '{m.Groups[2].Value}', table '{CurrentDb}.dbo.{m.Groups[1].Value}'; column does not allow nulls. {_dml} fails.");
        if ((m = Regex.Match(msg, @"^(?:table|view) ""?([^""]+)""? already exists$")).Success)
            return new SqlErr(2714, 16, $"There is already an object named '{m.Groups[1].Value}' in the database.");
        if ((m = Regex.Match(msg, @"^index (.*) already exists$")).Success)
            return new SqlErr(1913, 16, $"The operation failed because an index or statistics with name '{m.Groups[1].Value}' already exists.");
        if (msg.Contains("integer overflow")) return new SqlErr(8115, 16, "Arithmetic overflow error converting expression to data type int.");
        if ((m = Regex.Match(msg, @"near ""(.*)"": syntax error")).Success) return new SqlErr(102, 15, $"Incorrect syntax near '{m.Groups[1].Value}'.", true);
        return new SqlErr(50000, 16, msg);
    }

    string _dml = "INSERT";

    TableDef FindAny(string sqliteName)
    {
        foreach (var t in _temps.Values) if (t.SqlName.Equals(sqliteName, StringComparison.OrdinalIgnoreCase)) return t;
        foreach (var t in F.Tables.Values) if (t.SqlName.Equals(sqliteName, StringComparison.OrdinalIgnoreCase)) return t;
        foreach (var db in _attached) { var d = Obj(db, sqliteName, "U"); if (d != null) return d; }
        return null;
    }

    void Report(SqlErr e, int line)
    {
        if (_tryDepth > 0 && e.Severity > 10) throw new CatchSignal { E = e, Line = line };
        Error = e.Number;
        _tds.Message(true, e.Number, e.State, e.Severity, e.Message, line);
        Done(Tds.DoneError, 0, 0);
    }

    // ---------- batches ----------
    TSqlScript Parse(string sql, out IList<ParseError> errors)
    {
        return Parser.Parse(new StringReader(sql), out errors) as TSqlScript;
    }

    bool ReportParse(IList<ParseError> errors)
    {
        if (errors.Count == 0) return false;
        // Only the first parse error is sent, and always as number 102; SQL Server uses other
        // numbers for some syntax errors, such as 156 for an unexpected keyword.
        foreach (var e in errors.Take(1)) Report(new SqlErr(102, 15, e.Message), e.Line);
        return true;
    }

    public void Batch(string sql)
    {
        _rpc = false;
        Refresh();
        var script = Parse(sql, out var errors);
        if (!ReportParse(errors))
            foreach (var b in script.Batches)
                if (!RunFrame(b.Statements, new Frame())) break;
        _tds.Done(0, 0, 0, 0xFD);
    }

    // Runs statements in a frame; false when the batch was aborted.
    bool RunFrame(IList<TSqlStatement> list, Frame frame)
    {
        var saved = F;
        F = frame;
        try
        {
            PreAttach(list);
            ExecList(list);
            return true;
        }
        catch (AbortBatch) { return false; }
        finally
        {
            foreach (var t in frame.Tables.Values) try { NonQuery($"DROP TABLE IF EXISTS temp.{Qn(t.SqlName)}"); } catch { }
            F = saved;
        }
    }

    sealed class DbNames : TSqlFragmentVisitor
    {
        public readonly HashSet<string> Names = new(StringComparer.OrdinalIgnoreCase);
        public override void Visit(SchemaObjectName n) { if (n.DatabaseIdentifier != null) Names.Add(n.DatabaseIdentifier.Value); }
        public override void Visit(UseStatement u) => Names.Add(u.DatabaseName.Value);
    }

    void PreAttach(IList<TSqlStatement> list)
    {
        if (_tranCount > 0) return;
        var v = new DbNames();
        foreach (var s in list) s.Accept(v);
        foreach (var n in v.Names)
            if (_server.Find(n) != null && !n.Equals("tempdb", StringComparison.OrdinalIgnoreCase))
                try { Attach(n); } catch (Exception e) when (e is SqlErr or SqliteException) { }
    }

    Flow ExecList(IList<TSqlStatement> list)
    {
        foreach (var s in list)
        {
            var f = Run(s);
            if (f != Flow.Next) return f;
        }
        return Flow.Next;
    }

    Flow Run(TSqlStatement st)
    {
        if (_killed || _tds.Attention()) throw new AbortBatch();
        try
        {
            P = new();
            return Exec(st);
        }
        catch (SqlErr e) { Report(e, st.StartLine); if (e.Abort) throw new AbortBatch(); }
        catch (SqliteException e)
        {
            var m = Map(e);
            Report(m, st.StartLine);
            if (m.Abort) throw new AbortBatch();
        }
        catch (CatchSignal) { throw; }
        catch (AbortBatch) { throw; }
        catch (Exception e) when (e is not (IOException or ObjectDisposedException))
        {
            Console.Error.WriteLine("statement failed: " + e);
            Report(new SqlErr(50000, 16, "The SQL Server stand-in failed: " + e.Message), st.StartLine);
        }
        return Flow.Next;
    }

    Flow Exec(TSqlStatement st)
    {
        switch (st)
        {
            case SelectStatement s: Select(s); break;
            case DeclareVariableStatement d:
                foreach (var el in d.Declarations)
                {
                    var name = el.VariableName.Value;
                    if (F.Vars.ContainsKey(name) || F.Tables.ContainsKey(name))
                        throw new SqlErr(134, 15, $"The variable name '{name}' has already been declared. Variable names must be unique within a query batch or stored procedure.", true);
                    if (el.DataType == null) throw NotSupported(el);
                    var t = SqlType.Of(el.DataType);
                    var v = new Var { T = t };
                    if (el.Value != null) { var (val, vt) = Eval(el.Value); v.V = Conv.To(val, vt, t); }
                    F.Vars[name] = v;
                }
                break;
            case DeclareTableVariableStatement dt:
            {
                var name = dt.Body.VariableName.Value;
                if (F.Vars.ContainsKey(name) || F.Tables.ContainsKey(name))
                    throw new SqlErr(134, 15, $"The variable name '{name}' has already been declared. Variable names must be unique within a query batch or stored procedure.", true);
                var def = BuildDef(name, dt.Body.Definition);
                CreateTable(def, "temp", name + "#" + Interlocked.Increment(ref _seq));
                F.Tables[name] = def;
                break;
            }
            case SetVariableStatement sv:
            {
                if (sv.CursorDefinition != null || sv.Expression == null) throw NotSupported(sv);
                var target = GetVar(sv.Variable.Name);
                object v; SqlType t;
                if (sv.AssignmentKind == AssignmentKind.Equals) (v, t) = Eval(sv.Expression);
                else
                {
                    var x = Compound(sv.AssignmentKind, Expr(sv.Variable, null), Expr(sv.Expression, null));
                    (v, t) = (Scalar("SELECT " + x.S, P), x.T);
                }
                target.V = Conv.To(v, t, target.T);
                RowCount = 1;
                break;
            }
            case IfStatement i:
            {
                bool c = EvalBool(i.Predicate);
                Error = 0;
                return c ? Run(i.ThenStatement) : i.ElseStatement != null ? Run(i.ElseStatement) : Flow.Next;
            }
            case WhileStatement w:
                while (EvalBool(w.Predicate))
                {
                    Error = 0;
                    var f = Run(w.Statement);
                    if (f == Flow.Break) break;
                    if (f == Flow.Return) return f;
                }
                Error = 0;
                return Flow.Next;
            case BeginEndBlockStatement b: return ExecList(b.StatementList.Statements);
            case ReturnStatement r:
                _return = r.Expression == null ? 0 : Convert.ToInt32(Conv.To(Eval(r.Expression).Item1, SqlType.Unknown, SqlType.Int) ?? 0L);
                return Flow.Return;
            case BreakStatement: return Flow.Break;
            case ContinueStatement: return Flow.Continue;
            case TryCatchStatement tc:
            {
                _tryDepth++;
                try { var f = ExecList(tc.TryStatements.Statements); _tryDepth--; return f; }
                catch (CatchSignal cs)
                {
                    _tryDepth--;
                    var (pc, pl) = (_caught, _caughtLine);
                    (_caught, _caughtLine) = (cs.E, cs.Line);
                    Error = cs.E.Number;
                    try { return ExecList(tc.CatchStatements.Statements); }
                    finally { (_caught, _caughtLine) = (pc, pl); }
                }
            }
            case BeginTransactionStatement: BeginTran(); RowCount = 0; break;
            case CommitTransactionStatement: CommitTran(); RowCount = 0; break;
            case RollbackTransactionStatement rb: RollbackTran(rb.Name?.Value); break;
            case SaveTransactionStatement sv2: SaveTran(sv2.Name.Value); break;
            case InsertStatement ins: Insert(ins); break;
            case UpdateStatement up: Update(up); break;
            case DeleteStatement del: Delete(del); break;
            case TruncateTableStatement tr:
            {
                var def = Table(tr.TableName);
                if (def.Kind != "U") throw NotSupported(tr);
                NonQuery($"DELETE FROM {def.Sql}");
                if (def.Ident() != null) NonQuery($"UPDATE {IdentTable(def)} SET cur = NULL WHERE tbl = @t", new() { ["@t"] = def.SqlName });
                break;
            }
            case ExecuteStatement ex: ExecuteSt(ex); break;
            case PrintStatement pr: Info(0, Convert.ToString(Conv.To(Eval(pr.Expression).Item1, SqlType.Unknown, SqlType.NVarChar)) ?? "", pr.StartLine); break;
            case RaiseErrorStatement re: RaiseError(re); break;
            case ThrowStatement th:
                // THROW ignores its state argument and does not check that the number is at least
                // 50000; SQL Server does both.
                if (th.ErrorNumber == null) { if (_caught != null) throw _caught; break; }
                throw new SqlErr(Convert.ToInt32(Eval(th.ErrorNumber).Item1), 16, Convert.ToString(Eval(th.Message).Item1));
            case PredicateSetStatement ps:
                // Only SET NOCOUNT has an effect. Other ON/OFF options such as XACT_ABORT,
                // ANSI_NULLS or IMPLICIT_TRANSACTIONS are accepted and ignored, unlike SQL Server.
                if (ps.Options.HasFlag(SetOptions.NoCount)) _noCount = ps.IsOn;
                break;
            case SetIdentityInsertStatement sii:
            {
                var t = Table(sii.Table);
                if (sii.IsOn) _identityInsert.Add(t.SqlName); else _identityInsert.Remove(t.SqlName);
                break;
            }
            // SET ROWCOUNT, SET TEXTSIZE, SET TRANSACTION ISOLATION LEVEL and the general SET
            // commands succeed but change nothing, whereas SQL Server applies them.
            case SetCommandStatement: case SetTransactionIsolationLevelStatement:
            case SetRowCountStatement: case SetTextSizeStatement: case SetErrorLevelStatement:
                break;
            case WaitForStatement wf:
                // Only WAITFOR DELAY waits; WAITFOR TIME returns at once, while SQL Server waits
                // until that time of day.
                if (wf.WaitForOption == WaitForOption.Delay && Conv.To(Eval(wf.Parameter).Item1, SqlType.Unknown, SqlType.DateTime) is string wd)
                {
                    var until = DateTime.Now + Conv.ToDateTime(wd).TimeOfDay;
                    while (DateTime.Now < until && !_tds.Attention() && !_killed) Thread.Sleep(50);
                }
                break;
            case DeclareCursorStatement dc:
                // Cursor options are not read. The rows are copied once at OPEN, so later changes
                // to the tables stay unseen and every FETCH direction works; SQL Server's default
                // cursors are dynamic, and FORWARD_ONLY ones refuse PRIOR or ABSOLUTE.
                _cursors[dc.Name.Value] = new Cursor { Sel = dc.CursorDefinition.Select };
                break;
            case OpenCursorStatement oc:
            {
                var c = GetCursor(oc.Cursor);
                var q = Query(c.Sel.QueryExpression, null);
                c.Rows = Rows(q.Sql, P); c.Cols = q.Cols; c.Pos = -1; c.Open = true;
                RowCount = c.Rows.Count;
                break;
            }
            case FetchCursorStatement fc: Fetch(fc); break;
            case CloseCursorStatement cc: GetCursor(cc.Cursor).Open = false; break;
            case DeallocateCursorStatement dc2: GetCursor(dc2.Cursor); _cursors.Remove(dc2.Cursor.Name.Value); break;
            case UseStatement u:
            {
                var db = Canonical(u.DatabaseName.Value);
                Attach(db);
                if (!db.Equals(CurrentDb)) { _tds.EnvChange(1, db, CurrentDb); CurrentDb = db; }
                Info(5701, $"Changed database context to '{db}'.");
                break;
            }
            default:
                if (!Ddl(st)) throw NotSupported(st);
                break;
        }
        Error = 0;
        return Flow.Next;
    }

    Cursor GetCursor(CursorId id) =>
        _cursors.TryGetValue(id.Name.Value, out var c) ? c : throw new SqlErr(16916, 16, $"A cursor with the name '{id.Name.Value}' does not exist.");

    void Fetch(FetchCursorStatement fc)
    {
        var c = GetCursor(fc.Cursor);
        if (!c.Open) throw new SqlErr(16917, 16, "Cursor is not open.");
        var o = fc.FetchType?.Orientation ?? FetchOrientation.Next;
        long off = fc.FetchType?.RowOffset != null ? Convert.ToInt64(Eval(fc.FetchType.RowOffset).Item1) : 0;
        int pos = o switch
        {
            FetchOrientation.Next or FetchOrientation.None => c.Pos + 1, FetchOrientation.Prior => c.Pos - 1,
            FetchOrientation.First => 0, FetchOrientation.Last => c.Rows.Count - 1,
            FetchOrientation.Absolute => off >= 0 ? (int)off - 1 : c.Rows.Count + (int)off, _ => c.Pos + (int)off
        };
        if (pos < 0 || pos >= c.Rows.Count)
        {
            c.Pos = pos < 0 ? -1 : c.Rows.Count;
            FetchStatus = -1;
            return;
        }
        c.Pos = pos;
        FetchStatus = 0;
        var row = c.Rows[pos];
        if (fc.IntoVariables.Count == 0) { SendRows(c.Cols, new List<object[]> { row }); return; }
        if (fc.IntoVariables.Count != c.Cols.Count)
            throw new SqlErr(16924, 16, "Cursorfetch: The number of variables declared in the INTO list must match that of selected columns.");
        for (int i = 0; i < row.Length; i++) SetVar(fc.IntoVariables[i].Name, row[i], c.Cols[i].T);
    }

    void RaiseError(RaiseErrorStatement re)
    {
        var (m, mt) = Eval(re.FirstParameter);
        int sev = Convert.ToInt32(Eval(re.SecondParameter).Item1);
        int state = Convert.ToInt32(Eval(re.ThirdParameter).Item1);
        string msg;
        int number = 50000;
        // A numeric first argument gives the text "Error n" instead of the message SQL Server
        // would look up in sys.messages. In a text message each % placeholder is replaced by the
        // plain argument text, so widths, precision and flags have no effect.
        if (m is long n) { number = (int)n; msg = $"Error {n}"; }
        else
        {
            var args = re.OptionalParameters.Select(p => Eval(p).Item1).ToList();
            int ai = 0;
            msg = Regex.Replace(Convert.ToString(m) ?? "", @"%[-+ 0#]*\d*(?:\.\d+)?[dislouxXS]", _ => ai < args.Count ? Convert.ToString(args[ai++], Inv) ?? "(null)" : "(null)");
        }
        if (sev <= 10) { Info(number, msg, re.StartLine); return; }
        throw new SqlErr(number, sev, msg) { State = state };
    }

    // ---------- transactions ----------
    public void BeginTran()
    {
        if (_tranCount == 0)
        {
            // BEGIN IMMEDIATE takes SQLite's write lock at once, so two sessions' transactions on
            // the same database wait for each other even when they touch different rows, unlike
            // SQL Server's row and page locks taken as data is used.
            NonQuery("BEGIN IMMEDIATE");
            _tranId = Interlocked.Increment(ref _tranIds);
            _tds.EnvChangeBytes(8, BitConverter.GetBytes(_tranId), Array.Empty<byte>());
        }
        _tranCount++;
    }

    public void CommitTran()
    {
        if (_tranCount == 0) throw new SqlErr(3902, 16, "The COMMIT TRANSACTION request has no corresponding BEGIN TRANSACTION.");
        if (--_tranCount > 0) return;
        NonQuery("COMMIT");
        _savepoints.Clear();
        _server.ReleaseAll(this, true);
        _tds.EnvChangeBytes(9, Array.Empty<byte>(), BitConverter.GetBytes(_tranId));
    }

    public void RollbackTran(string name)
    {
        if (name != null && _tranCount > 0 && _savepoints.Contains(name)) { NonQuery($"ROLLBACK TO {Qn(name)}"); AfterRollback(); return; }
        if (_tranCount == 0) throw new SqlErr(3903, 16, "The ROLLBACK TRANSACTION request has no corresponding BEGIN TRANSACTION.");
        _tranCount = 0;
        try { NonQuery("ROLLBACK"); } catch (SqliteException) { }
        _savepoints.Clear();
        _server.ReleaseAll(this, true);
        AfterRollback();
        _tds.EnvChangeBytes(10, Array.Empty<byte>(), BitConverter.GetBytes(_tranId));
    }

    public void SaveTran(string name)
    {
        if (_tranCount == 0) throw new SqlErr(628, 16, "Cannot issue SAVE TRANSACTION when there is no active transaction.");
        NonQuery($"SAVEPOINT {Qn(name)}");
        _savepoints.Add(name);
    }

    // Temp tables made inside the rolled-back work are gone; table variables outlive it.
    void AfterRollback()
    {
        Interlocked.Increment(ref _server.DdlVersion);
        var live = Rows("SELECT name FROM temp.sqlite_master WHERE type = 'table'").Select(r => (string)r[0]).ToHashSet(StringComparer.OrdinalIgnoreCase);
        foreach (var k in _temps.Where(kv => !live.Contains(kv.Value.SqlName)).Select(kv => kv.Key).ToList()) _temps.Remove(k);
        foreach (var t in F.Tables.Values.Where(t => !live.Contains(t.SqlName)).ToList()) CreateTable(t, "temp", t.SqlName);
    }
}
