// Stands in for SQL Server's catalog: the list of databases (kept in master), one SQLite file per
// database in the data folder, and each table's or view's SQL Server definition (kept in the
// database's __objects table, with __ident for IDENTITY counters and __dbts for rowversion).
using System.Text.Json;
using Microsoft.Data.Sqlite;

namespace SqlServerStandIn;

/// <summary>
/// Databases are rows of __databases in master.db, each with its own SQLite file whose __objects
/// table keeps every object's TableDef as JSON; a column's parsed SqlType is cached after its first
/// T() call. Server holds the state that all sessions share under Lock: the database list,
/// single-user owners, DdlVersion, a per-database generation that is raised when a file is dropped
/// or restored, and named application locks.
/// </summary>
sealed class ColDef
{
    public string Name { get; set; }
    public string Type { get; set; }
    public bool Null { get; set; } = true;
    public string Default { get; set; }      // T-SQL text
    public string DefName { get; set; }
    public bool Ident { get; set; }
    public long Seed { get; set; } = 1;
    public long Incr { get; set; } = 1;
    public string Computed { get; set; }     // T-SQL text
    SqlType _t;
    public SqlType T() => _t ??= SqlType.Parse(Type);
}

sealed class TableDef
{
    public string Name { get; set; }
    public string Kind { get; set; } = "U";   // U table, V view, P procedure, FN/IF function, TR trigger
    public List<ColDef> Cols { get; set; } = new();
    public List<string> Pk { get; set; } = new();
    public string PkName { get; set; }
    public List<List<string>> Uniques { get; set; } = new();
    public string Text { get; set; }          // T-SQL of a view, procedure, function or trigger
    public string Parent { get; set; }        // a trigger's table
    public long Id { get; set; }
    public string Created { get; set; }
    // where the translator finds it in SQLite (set on lookup)
    public string Schema, SqlName;
    [System.Text.Json.Serialization.JsonIgnore] public string Sql => Schema == null ? Q(SqlName) : Q(Schema) + "." + Q(SqlName);
    public ColDef Ident() => Cols.FirstOrDefault(c => c.Ident);
    public ColDef Col(string n) => Cols.FirstOrDefault(c => c.Name.Equals(n, StringComparison.OrdinalIgnoreCase));
    public static string Q(string s) => "\"" + s.Replace("\"", "\"\"") + "\"";
    public string Json() => JsonSerializer.Serialize(this);
    public static TableDef FromJson(string s) => JsonSerializer.Deserialize<TableDef>(s);
    public TableDef Clone() => FromJson(Json());
}

sealed class Server
{
    public readonly string Dir;
    public readonly object Lock = new();
    public readonly List<Session> Sessions = new();
    public readonly Dictionary<string, Session> SingleUser = new(StringComparer.OrdinalIgnoreCase);
    public int DdlVersion;
    readonly SqliteConnection _master;

    public Server(string dir)
    {
        Dir = Path.GetFullPath(dir);
        Directory.CreateDirectory(Dir);
        var file = Path.Combine(Dir, "master.db");
        bool isNew = !File.Exists(file);
        _master = new SqliteConnection($"Data Source={file};Pooling=False");
        _master.Open();
        Functions.Register(_master, () => System.DateTime.Now);
        if (isNew) InitDb(_master, "main");
        Run("CREATE TABLE IF NOT EXISTS __databases(name TEXT PRIMARY KEY COLLATE NOCASE, file TEXT, dbid INTEGER, crdate TEXT)");
    }

    void Run(string sql, params (string, object)[] ps)
    {
        using var c = _master.CreateCommand();
        c.CommandText = sql;
        foreach (var (k, v) in ps) c.Parameters.AddWithValue(k, v ?? DBNull.Value);
        c.ExecuteNonQuery();
    }

    public static void InitDb(SqliteConnection c, string schema)
    {
        using var cmd = c.CreateCommand();
        var s = TableDef.Q(schema);
        cmd.CommandText = $@"PRAGMA {s}.journal_mode=WAL;
CREATE TABLE IF NOT EXISTS {s}.__objects(name TEXT PRIMARY KEY COLLATE NOCASE, kind TEXT, def TEXT);
CREATE TABLE IF NOT EXISTS {s}.__ident(tbl TEXT PRIMARY KEY COLLATE NOCASE, seed INT, incr INT, cur INT);
CREATE TABLE IF NOT EXISTS {s}.__dbts(v INT);
INSERT INTO {s}.__dbts SELECT 2000 WHERE NOT EXISTS (SELECT 1 FROM {s}.__dbts);";
        cmd.ExecuteNonQuery();
    }

    // name, file, dbid, crdate of every database, master and the system ones first
    public List<(string Name, string File, long Id, string Created)> Databases()
    {
        lock (Lock)
        {
            // tempdb, model and msdb are listed with no file, so Find never returns them and they
            // cannot be opened or dropped here; in SQL Server they are real databases.
            var l = new List<(string, string, long, string)>
            {
                ("master", Path.Combine(Dir, "master.db"), 1, "2003-04-08 09:13:36.390"),
                ("tempdb", null, 2, Conv.DtText(System.DateTime.Now.Date)),
                ("model", null, 3, "2003-04-08 09:13:36.390"), ("msdb", null, 4, "2003-04-08 09:13:36.390")
            };
            using var c = _master.CreateCommand();
            c.CommandText = "SELECT name, file, dbid, crdate FROM __databases ORDER BY dbid";
            using var r = c.ExecuteReader();
            while (r.Read()) l.Add((r.GetString(0), r.GetString(1), r.GetInt64(2), r.GetString(3)));
            return l;
        }
    }

    public (string Name, string File, long Id, string Created)? Find(string name)
    {
        foreach (var d in Databases()) if (d.Name.Equals(name, StringComparison.OrdinalIgnoreCase) && d.File != null) return d;
        return null;
    }

    public void Create(string name)
    {
        lock (Lock)
        {
            if (Find(name) != null || name.Equals("tempdb", StringComparison.OrdinalIgnoreCase) || name.Equals("model", StringComparison.OrdinalIgnoreCase) || name.Equals("msdb", StringComparison.OrdinalIgnoreCase))
                throw new SqlErr(1801, 16, $"Database '{name}' already exists. Choose a different database name.");
            var file = Path.Combine(Dir, FileName(name));
            // Leftover files with the same name are deleted and replaced; SQL Server instead
            // refuses CREATE DATABASE when its data file already exists.
            foreach (var f in new[] { file, file + "-wal", file + "-shm" }) File.Delete(f);
            using (var c = new SqliteConnection($"Data Source={file};Pooling=False"))
            {
                c.Open();
                InitDb(c, "main");
            }
            Register(name, file);
        }
    }

    static string FileName(string name)
    {
        var safe = string.Concat(name.Select(ch => Path.GetInvalidFileNameChars().Contains(ch) || ch == '\\' ? '_' : ch));
        return safe + ".mdf.sqlite";
    }

    public void Register(string name, string file)
    {
        lock (Lock)
        {
            if (Find(name) != null) return;
            var id = Databases().Max(d => d.Id) + 1;
            Run("INSERT INTO __databases(name, file, dbid, crdate) VALUES (@n, @f, @i, @c)", ("@n", name), ("@f", file), ("@i", id), ("@c", Conv.DtText(System.DateTime.Now)));
        }
    }

    // A database file dropped or restored: sessions that have it open must open it again.
    readonly Dictionary<string, int> _gen = new(StringComparer.OrdinalIgnoreCase);
    public int Generation(string db) { lock (Lock) return _gen.GetValueOrDefault(db); }
    public void Renew(string db) { lock (Lock) _gen[db] = _gen.GetValueOrDefault(db) + 1; }

    public string FileFor(string name) => Find(name)?.File ?? Path.Combine(Dir, FileName(name));

    public void Drop(string name)
    {
        lock (Lock)
        {
            var d = Find(name);
            if (d == null || name.Equals("master", StringComparison.OrdinalIgnoreCase)) return;
            Run("DELETE FROM __databases WHERE name = @n", ("@n", name));
            foreach (var f in new[] { d.Value.File, d.Value.File + "-wal", d.Value.File + "-shm" }) File.Delete(f);
            SingleUser.Remove(name);
            Renew(name);
        }
    }

    // The other sessions that have the database open.
    public List<Session> Users(string db, Session except)
    {
        lock (Lock) return Sessions.Where(s => s != except && s.Uses(db)).ToList();
    }

    public void WaitUnused(string db, Session except, bool kill)
    {
        var deadline = System.DateTime.Now.AddSeconds(5);
        while (true)
        {
            var users = Users(db, except);
            if (users.Count == 0) return;
            if (!kill) throw new SqlErr(3101, 16, "Exclusive access could not be obtained because the database is in use.");
            foreach (var u in users) u.Kill();
            if (System.DateTime.Now > deadline) throw new SqlErr(3101, 16, "Exclusive access could not be obtained because the database is in use.");
            Thread.Sleep(50);
        }
    }

    // sp_getapplock / sp_releaseapplock: named locks held by a session or by its transaction.
    sealed class AppLock { public Dictionary<Session, int> Holders = new(); public bool Shared; }
    readonly Dictionary<string, AppLock> _locks = new(StringComparer.OrdinalIgnoreCase);
    readonly Dictionary<Session, List<(string Res, bool Tran)>> _held = new();

    public int GetAppLock(Session s, string res, string mode, bool tran, int timeoutMs)
    {
        // Only Shared is told apart: every other mode, Update and the intent modes included, is
        // exclusive here, where SQL Server applies its lock compatibility rules.
        bool shared = mode.Equals("Shared", StringComparison.OrdinalIgnoreCase);
        var deadline = timeoutMs < 0 ? System.DateTime.MaxValue : System.DateTime.Now.AddMilliseconds(timeoutMs);
        bool waited = false;
        lock (_locks)
        {
            while (true)
            {
                if (!_locks.TryGetValue(res, out var l)) _locks[res] = l = new AppLock { Shared = shared };
                if (l.Holders.Count == 0 || l.Holders.Keys.All(h => h == s) || (shared && l.Shared))
                {
                    if (l.Holders.Count == 0) l.Shared = shared;
                    l.Holders[s] = l.Holders.GetValueOrDefault(s) + 1;
                    if (!_held.TryGetValue(s, out var h)) _held[s] = h = new();
                    h.Add((res, tran));
                    return waited ? 1 : 0;
                }
                var left = deadline - System.DateTime.Now;
                if (left <= TimeSpan.Zero) return -1;
                waited = true;
                Monitor.Wait(_locks, left > TimeSpan.FromSeconds(1) ? TimeSpan.FromSeconds(1) : left);
            }
        }
    }

    public bool ReleaseAppLock(Session s, string res, bool? tran)
    {
        lock (_locks)
        {
            if (!_held.TryGetValue(s, out var h)) return false;
            int i = h.FindIndex(x => x.Res.Equals(res, StringComparison.OrdinalIgnoreCase) && (tran == null || x.Tran == tran));
            if (i < 0) return false;
            h.RemoveAt(i);
            var l = _locks[res];
            if (--l.Holders[s] == 0) l.Holders.Remove(s);
            if (l.Holders.Count == 0) _locks.Remove(res);
            Monitor.PulseAll(_locks);
            return true;
        }
    }

    public void ReleaseAll(Session s, bool tranOnly)
    {
        List<(string Res, bool Tran)> h;
        lock (_locks) { if (!_held.TryGetValue(s, out h)) return; h = h.ToList(); }
        foreach (var (res, tran) in h) if (tran || !tranOnly) ReleaseAppLock(s, res, tran);
    }
}
