// Stands in for SQL Server's DDL and administration: CREATE/ALTER/DROP of tables (IDENTITY,
// rowversion, defaults, keys), views, indexes, procedures, functions and triggers; CREATE/DROP/
// ALTER DATABASE, BACKUP/RESTORE (a copy of the database file), DBCC CHECKIDENT, and the catalog
// views INFORMATION_SCHEMA.*, sys.* and master.dbo.sysdatabases.
using Microsoft.Data.Sqlite;
using Microsoft.SqlServer.TransactSql.ScriptDom;

namespace SqlServerStandIn;

sealed partial class Session
{
    // ---------- catalog lookups ----------
    TableDef Obj(string db, string name, params string[] kinds)
    {
        // Catalog lookups read TableDef JSON from a database's __objects and cache it per session
        // until Server.DdlVersion changes, which SaveObj, DropObj and database drops and restores
        // raise; #temp tables and a trigger's inserted and deleted rows live in SQLite's temp
        // schema. DDL becomes SQLite tables, views, indexes and triggers, and ALTER TABLE rebuilds
        // the table and copies its rows. Procedures, functions and triggers are kept only as T-SQL
        // text, which is parsed again when a function is inlined or a trigger runs. Catalog views
        // are rebuilt as temp tables on every read.
        if (db == "temp") return null;
        if (_cacheVersion != _server.DdlVersion) { _objCache.Clear(); _cacheVersion = _server.DdlVersion; }
        var key = (db.ToLowerInvariant(), name.ToLowerInvariant());
        if (!_objCache.TryGetValue(key, out var def))
        {
            Attach(db);
            var rows = Rows($"SELECT def, rowid FROM {Qn(db)}.__objects WHERE name = @n", new() { ["@n"] = name });
            if (rows.Count > 0)
            {
                def = TableDef.FromJson((string)rows[0][0]);
                def.Id = (long)rows[0][1] + 1000;
                def.Schema = db;
                def.SqlName = def.Name;
            }
            _objCache[key] = def;
        }
        return def != null && kinds.Contains(def.Kind) ? def : null;
    }

    List<TableDef> Objects(string db)
    {
        Attach(db);
        return Rows($"SELECT def, rowid FROM {Qn(db)}.__objects ORDER BY rowid").Select(r =>
        {
            var d = TableDef.FromJson((string)r[0]);
            d.Id = (long)r[1] + 1000;
            return d;
        }).ToList();
    }

    readonly List<TableDef> _trig = new();   // inserted/deleted of the triggers running

    TableDef Temp(string name)
    {
        foreach (var t in Enumerable.Reverse(_trig)) if (t.Name.Equals(name, StringComparison.OrdinalIgnoreCase)) return t;
        return _temps.TryGetValue(name, out var d) ? d : null;
    }

    string IdentTable(TableDef def) => def.Schema == "temp" ? "temp.__tident" : Qn(def.Schema) + ".__ident";

    object IdentCurrent(string name)
    {
        if (name == null) return null;
        var parts = SplitName(name);
        var def = parts[^1].StartsWith('#') ? Temp(parts[^1]) : Obj(parts.Count >= 3 && parts[^3] != "" ? Canonical(parts[^3]) : CurrentDb, parts[^1], "U");
        if (def?.Ident() == null) return null;
        return Scalar($"SELECT ifnull(cur, seed) FROM {IdentTable(def)} WHERE tbl = @t", new() { ["@t"] = def.SqlName });
    }

    static List<string> SplitName(string s)
    {
        var parts = new List<string>();
        var cur = new System.Text.StringBuilder();
        bool br = false;
        foreach (var ch in s.Trim())
        {
            if (ch == '[' && !br) { br = true; continue; }
            if (ch == ']' && br) { br = false; continue; }
            if (ch == '.' && !br) { parts.Add(cur.ToString()); cur.Clear(); continue; }
            cur.Append(ch);
        }
        parts.Add(cur.ToString());
        return parts;
    }

    object ObjectId(string name, string kind)
    {
        var parts = SplitName(name);
        var b = parts[^1];
        if (b.StartsWith('#')) return Temp(b) == null ? null : (object)(long)-(Math.Abs(b.ToLowerInvariant().GetHashCode() % 1000000) + 1);
        var dbn = parts.Count >= 3 && parts[^3] != "" ? parts[^3] : CurrentDb;
        // Inside a transaction, an object in a database this session has not attached yet resolves
        // to null here; SQL Server resolves it regardless of the transaction.
        if (_server.Find(dbn) == null || (_tranCount > 0 && !_attached.Contains(dbn))) return null;
        var d = Obj(Canonical(dbn), b, "U", "V", "P", "FN", "IF", "TF", "TR");
        if (d == null) return null;
        if (kind != null && !kind.Trim().Equals(d.Kind, StringComparison.OrdinalIgnoreCase)) return null;
        return d.Id;
    }

    // ---------- catalog views ----------
    TableDef Virtual(string db, string schema, string name)
    {
        var s = (schema ?? "").ToUpperInvariant();
        var n = name.ToUpperInvariant();
        if (s == "INFORMATION_SCHEMA" || s == "SYS" || ((s == "" || s == "DBO") && n is "SYSDATABASES" or "SYSOBJECTS" or "SYSCOLUMNS")) { }
        else return null;
        if (db == "temp") db = CurrentDb;
        db = Canonical(db);
        var nv = "nvarchar(128)";
        (string, string)[] cols;
        IEnumerable<object[]> rows;
        List<TableDef> Objs() => Objects(db);
        switch (s + "." + n)
        {
            case "INFORMATION_SCHEMA.COLUMNS":
                cols = new[] { ("TABLE_CATALOG", nv), ("TABLE_SCHEMA", nv), ("TABLE_NAME", nv), ("COLUMN_NAME", nv), ("ORDINAL_POSITION", "int"),
                    ("COLUMN_DEFAULT", "nvarchar(4000)"), ("IS_NULLABLE", "varchar(3)"), ("DATA_TYPE", nv), ("CHARACTER_MAXIMUM_LENGTH", "int"),
                    ("CHARACTER_OCTET_LENGTH", "int"), ("NUMERIC_PRECISION", "tinyint"), ("NUMERIC_PRECISION_RADIX", "smallint"), ("NUMERIC_SCALE", "int"),
                    ("DATETIME_PRECISION", "smallint"), ("CHARACTER_SET_NAME", nv), ("COLLATION_NAME", nv) };
                rows = Objs().Where(o => o.Kind is "U" or "V").SelectMany(o => o.Cols.Select((c, i) =>
                {
                    var t = c.T();
                    object len = t.IsStr || t.IsBin ? (t.K is K.Text or K.Image ? 2147483647L : t.K == K.NText ? 1073741823L : t.K == K.Timestamp ? 8L : t.Len < 0 ? -1L : (long)t.Len) : null;
                    object octets = len is long l ? (l < 0 ? -1L : t.IsUnicode ? l * 2 : l) : null;
                    object prec = t.K switch { K.TinyInt => 3L, K.SmallInt => 5L, K.Int => 10L, K.BigInt => 19L, K.Money => 19L, K.SmallMoney => 10L, K.Decimal => (long)t.Prec, K.Float => 53L, K.Real => 24L, _ => null };
                    object scale = t.K switch { K.TinyInt or K.SmallInt or K.Int or K.BigInt => 0L, K.Money or K.SmallMoney => 4L, K.Decimal => (long)t.Scale, _ => null };
                    object radix = prec == null ? null : t.IsApprox ? 2L : 10L;
                    object dtp = t.K switch { K.DateTime => 3L, K.SmallDateTime or K.Date => 0L, K.DateTime2 => 7L, _ => null };
                    // Every object is reported in schema dbo with one fixed collation, whereas SQL
                    // Server reports each object's own schema and collation.
                    return new object[] { db, "dbo", o.Name, c.Name, (long)(i + 1), c.Default == null ? null : "(" + c.Default + ")", c.Null || c.Ident ? "YES" : "NO",
                        t.Name, len, octets, prec, radix, scale, dtp, t.IsStr ? (t.IsUnicode ? "UNICODE" : "iso_1") : null, t.IsStr ? "SQL_Latin1_General_CP1_CI_AS" : null };
                })).ToList();
                break;
            case "INFORMATION_SCHEMA.TABLES":
                cols = new[] { ("TABLE_CATALOG", nv), ("TABLE_SCHEMA", nv), ("TABLE_NAME", nv), ("TABLE_TYPE", "varchar(10)") };
                rows = Objs().Where(o => o.Kind is "U" or "V").Select(o => new object[] { db, "dbo", o.Name, o.Kind == "U" ? "BASE TABLE" : "VIEW" }).ToList();
                break;
            case "INFORMATION_SCHEMA.VIEWS":
                cols = new[] { ("TABLE_CATALOG", nv), ("TABLE_SCHEMA", nv), ("TABLE_NAME", nv), ("VIEW_DEFINITION", "nvarchar(4000)") };
                rows = Objs().Where(o => o.Kind == "V").Select(o => new object[] { db, "dbo", o.Name, o.Text }).ToList();
                break;
            case "INFORMATION_SCHEMA.ROUTINES":
                cols = new[] { ("ROUTINE_CATALOG", nv), ("ROUTINE_SCHEMA", nv), ("ROUTINE_NAME", nv), ("ROUTINE_TYPE", "nvarchar(20)"), ("ROUTINE_DEFINITION", "nvarchar(4000)") };
                rows = Objs().Where(o => o.Kind is "P" or "FN" or "IF" or "TF").Select(o => new object[] { db, "dbo", o.Name, o.Kind == "P" ? "PROCEDURE" : "FUNCTION", o.Text }).ToList();
                break;
            case ".SYSDATABASES": case "DBO.SYSDATABASES": case "SYS.SYSDATABASES":
                cols = new[] { ("name", nv), ("dbid", "smallint"), ("sid", "varbinary(85)"), ("mode", "smallint"), ("status", "int"), ("status2", "int"),
                    ("crdate", "datetime"), ("reserved", "datetime"), ("category", "int"), ("cmptlevel", "tinyint"), ("filename", "nvarchar(260)"), ("version", "smallint") };
                // sid, mode, status, status2, category, cmptlevel and version are the same
                // constants for every database, not values read from the database as in SQL
                // Server.
                rows = _server.Databases().Select(d => new object[] { d.Name, d.Id, new byte[] { 1 }, 0L, 65544L, 1090520064L, d.Created, "1900-01-01 00:00:00.000", 0L, 160L, d.File, 957L }).ToList();
                break;
            case "SYS.DATABASES":
                cols = new[] { ("name", nv), ("database_id", "int"), ("create_date", "datetime"), ("compatibility_level", "tinyint"), ("collation_name", nv),
                    ("user_access", "tinyint"), ("user_access_desc", "nvarchar(60)"), ("state", "tinyint"), ("state_desc", "nvarchar(60)"), ("recovery_model_desc", "nvarchar(60)") };
                // State is always ONLINE and the recovery model is always SIMPLE; only single-user
                // mode, as set by ALTER DATABASE here, shows in user_access.
                rows = _server.Databases().Select(d => new object[] { d.Name, d.Id, d.Created, 160L, "SQL_Latin1_General_CP1_CI_AS",
                    _server.SingleUser.ContainsKey(d.Name) ? 1L : 0L, _server.SingleUser.ContainsKey(d.Name) ? "SINGLE_USER" : "MULTI_USER", 0L, "ONLINE", "SIMPLE" }).ToList();
                break;
            case ".SYSOBJECTS": case "DBO.SYSOBJECTS": case "SYS.SYSOBJECTS": case "SYS.OBJECTS": case "SYS.TABLES": case "SYS.VIEWS": case "SYS.PROCEDURES":
            {
                bool old = n == "SYSOBJECTS";
                var all = Objs();
                var filter = n switch { "TABLES" => "U", "VIEWS" => "V", "PROCEDURES" => "P", _ => null };
                string Desc(string k) => k switch { "U" => "USER_TABLE", "V" => "VIEW", "P" => "SQL_STORED_PROCEDURE", "FN" => "SQL_SCALAR_FUNCTION", "IF" => "SQL_INLINE_TABLE_VALUED_FUNCTION", "TR" => "SQL_TRIGGER", _ => "SQL_TABLE_VALUED_FUNCTION" };
                long Parent(TableDef o) => o.Parent == null ? 0 : all.FirstOrDefault(p => p.Name.Equals(o.Parent, StringComparison.OrdinalIgnoreCase))?.Id ?? 0;
                var sel = all.Where(o => filter == null || o.Kind == filter);
                if (old)
                {
                    cols = new[] { ("name", nv), ("id", "int"), ("xtype", "char(2)"), ("type", "char(2)"), ("uid", "smallint"), ("parent_obj", "int"), ("crdate", "datetime") };
                    rows = sel.Select(o => new object[] { o.Name, o.Id, o.Kind.PadRight(2), o.Kind.PadRight(2), 1L, Parent(o), o.Created }).ToList();
                }
                else
                {
                    cols = new[] { ("name", nv), ("object_id", "int"), ("schema_id", "int"), ("parent_object_id", "int"), ("type", "char(2)"), ("type_desc", "nvarchar(60)"), ("create_date", "datetime"), ("modify_date", "datetime") };
                    rows = sel.Select(o => new object[] { o.Name, o.Id, 1L, Parent(o), o.Kind.PadRight(2), Desc(o.Kind), o.Created, o.Created }).ToList();
                }
                break;
            }
            case "SYS.COLUMNS": case ".SYSCOLUMNS": case "DBO.SYSCOLUMNS": case "SYS.SYSCOLUMNS":
                cols = new[] { ("object_id", "int"), ("id", "int"), ("name", nv), ("column_id", "int"), ("colid", "smallint"), ("max_length", "smallint"), ("is_nullable", "bit"), ("is_identity", "bit") };
                rows = Objs().Where(o => o.Kind is "U" or "V").SelectMany(o => o.Cols.Select((c, i) => new object[] { o.Id, o.Id, c.Name, (long)(i + 1), (long)(i + 1), (long)(c.T().Len < 0 ? -1 : c.T().IsUnicode ? c.T().Len * 2 : c.T().Len), c.Null ? 1L : 0L, c.Ident ? 1L : 0L })).ToList();
                break;
            default: return null;
        }
        var tn = "__v_" + db.ToLowerInvariant() + "_" + n.ToLowerInvariant();
        var def = new TableDef { Name = name, Schema = "temp", SqlName = tn, Cols = cols.Select(c => new ColDef { Name = c.Item1, Type = c.Item2 }).ToList() };
        NonQuery($"DROP TABLE IF EXISTS temp.{Qn(tn)}; CREATE TEMP TABLE {Qn(tn)} ({string.Join(", ", def.Cols.Select(c => Qn(c.Name) + " " + c.T().Affinity))})");
        using var cmd = Cmd($"INSERT INTO temp.{Qn(tn)} VALUES ({string.Join(", ", cols.Select((_, i) => "@v" + i))})", null);
        for (int i = 0; i < cols.Length; i++) cmd.Parameters.Add(new SqliteParameter("@v" + i, DBNull.Value));
        foreach (var r in rows)
        {
            for (int i = 0; i < cols.Length; i++) cmd.Parameters[i].Value = r[i] ?? DBNull.Value;
            cmd.ExecuteNonQuery();
        }
        return def;
    }

    // ---------- tables ----------
    TableDef BuildDef(string name, TableDefinition d)
    {
        var def = new TableDef { Name = name };
        foreach (var c in d.ColumnDefinitions) def.Cols.Add(BuildCol(c, def));
        foreach (var tc in d.TableConstraints) AddConstraint(def, tc, null);
        foreach (var p in def.Pk) { var c = def.Col(p); if (c != null) c.Null = false; }
        return def;
    }

    ColDef BuildCol(ColumnDefinition c, TableDef def)
    {
        var cd = new ColDef { Name = c.ColumnIdentifier.Value };
        if (c.ComputedColumnExpression != null)
        {
            cd.Computed = Text(c.ComputedColumnExpression);
            var sc = new Scope(null);
            sc.Srcs.Add(new Src { Name = def.Name, Cols = def.Cols.Where(x => x.Computed == null).Select(x => (x.Name, x.T())).ToList() });
            var saved = P; P = new();
            try { cd.Type = Expr(c.ComputedColumnExpression, sc).T is var t && t.K != K.Unknown ? t.ToString() : "sql_variant"; }
            finally { P = saved; }
            return cd;
        }
        cd.Type = SqlType.Of(c.DataType).ToString();
        if (c.IdentityOptions != null)
        {
            cd.Ident = true; cd.Null = false;
            if (c.IdentityOptions.IdentitySeed != null) cd.Seed = Convert.ToInt64(Eval(c.IdentityOptions.IdentitySeed).Item1);
            if (c.IdentityOptions.IdentityIncrement != null) cd.Incr = Convert.ToInt64(Eval(c.IdentityOptions.IdentityIncrement).Item1);
        }
        if (c.DefaultConstraint != null) { cd.Default = Text(c.DefaultConstraint.Expression); cd.DefName = c.DefaultConstraint.ConstraintIdentifier?.Value; }
        foreach (var k in c.Constraints)
            switch (k)
            {
                case NullableConstraintDefinition n: cd.Null = n.Nullable; break;
                case UniqueConstraintDefinition u when u.IsPrimaryKey: def.Pk = new() { cd.Name }; def.PkName = u.ConstraintIdentifier?.Value; cd.Null = false; break;
                case UniqueConstraintDefinition u: def.Uniques.Add(new() { cd.Name }); break;
                case DefaultConstraintDefinition dc: cd.Default = Text(dc.Expression); cd.DefName = dc.ConstraintIdentifier?.Value; break;
            }
        return cd;
    }

    void AddConstraint(TableDef def, ConstraintDefinition tc, string forCol)
    {
        // Only UNIQUE, PRIMARY KEY and DEFAULT constraints are taken, here and among column
        // constraints; CHECK and FOREIGN KEY constraints are dropped without a message and never
        // enforced, whereas SQL Server enforces them.
        switch (tc)
        {
            case UniqueConstraintDefinition u:
            {
                var cols = u.Columns.Select(c => c.Column.MultiPartIdentifier.Identifiers[^1].Value).ToList();
                foreach (var cn in cols) if (def.Col(cn) == null) throw new SqlErr(1911, 16, $"Column name '{cn}' does not exist in the target table or view.");
                if (u.IsPrimaryKey)
                {
                    if (def.Pk.Count > 0) throw new SqlErr(1779, 16, $"Table '{def.Name}' already has a primary key defined on it.");
                    // An unnamed table-level key is named PK__ plus the table name, without the
                    // generated suffix SQL Server adds; an unnamed column-level key gets no name
                    // at all.
                    def.Pk = cols; def.PkName = u.ConstraintIdentifier?.Value ?? $"PK__{def.Name}";
                    foreach (var cn in cols) def.Col(cn).Null = false;
                }
                else def.Uniques.Add(cols);
                break;
            }
            case DefaultConstraintDefinition d:
            {
                var cn = d.Column?.Value ?? forCol;
                var col = def.Col(cn) ?? throw new SqlErr(1911, 16, $"Column name '{cn}' does not exist in the target table or view.");
                col.Default = Text(d.Expression); col.DefName = d.ConstraintIdentifier?.Value;
                break;
            }
        }
    }

    string ColSql(ColDef c, TableDef def)
    {
        var t = c.T();
        var s = Qn(c.Name) + " " + t.Affinity;
        if (c.Computed != null)
        {
            var e = Parser.ParseExpression(new StringReader(c.Computed), out _);
            var saved = P; P = new();
            var sc = new Scope(null);
            sc.Srcs.Add(new Src { Name = def.SqlName, Cols = def.Cols.Where(x => x.Computed == null).Select(x => (x.Name, x.T())).ToList() });
            try { return s + $" GENERATED ALWAYS AS ({Expr(e, sc).S}) VIRTUAL"; }
            catch (SqlErr) { return s; }
            finally { P = saved; }
        }
        if (!c.Null && !c.Ident && t.K != K.Timestamp) s += " NOT NULL";
        if (c.Default != null && !c.Ident && t.K != K.Timestamp) s += $" DEFAULT ({DefaultSql(c)})";
        return s;
    }

    // Creates the SQLite table (schema is a database name or "temp") with its IDENTITY and rowversion triggers.
    void CreateTable(TableDef def, string schema, string sqliteName)
    {
        def.Schema = schema; def.SqlName = sqliteName;
        bool temp = schema == "temp";
        var parts = def.Cols.Select(c => ColSql(c, def)).ToList();
        if (def.Pk.Count > 0) parts.Add($"{(def.PkName != null ? "CONSTRAINT " + Qn(def.PkName) + " " : "")}PRIMARY KEY ({string.Join(", ", def.Pk.Select(Qn))})");
        // SQLite's UNIQUE lets any number of rows hold NULL in the key, while a SQL Server UNIQUE
        // constraint or index allows only one.
        foreach (var u in def.Uniques) parts.Add($"UNIQUE ({string.Join(", ", u.Select(Qn))})");
        NonQuery($"CREATE {(temp ? "TEMP " : "")}TABLE {def.Sql} ({string.Join(", ", parts)})");
        MakeTriggers(def);
        var id = def.Ident();
        if (id != null) NonQuery($"INSERT OR REPLACE INTO {IdentTable(def)}(tbl, seed, incr, cur) VALUES (@t, @s, @i, NULL)", new() { ["@t"] = sqliteName, ["@s"] = id.Seed, ["@i"] = id.Incr });
        if (!temp) SaveObj(def);
    }

    void SaveObj(TableDef def)
    {
        def.Created ??= Conv.DtText(DateTime.Now);
        NonQuery($"INSERT OR REPLACE INTO {Qn(def.Schema)}.__objects(name, kind, def) VALUES (@n, @k, @d)", new() { ["@n"] = def.Name, ["@k"] = def.Kind, ["@d"] = def.Json() });
        Interlocked.Increment(ref _server.DdlVersion);
    }

    void DropObj(string db, string name)
    {
        NonQuery($"DELETE FROM {Qn(db)}.__objects WHERE name = @n", new() { ["@n"] = name });
        Interlocked.Increment(ref _server.DdlVersion);
    }

    void MakeTriggers(TableDef def)
    {
        bool temp = def.Schema == "temp";
        string pre = temp ? "CREATE TEMP TRIGGER " : "CREATE TRIGGER " + Qn(def.Schema) + ".";
        string tbl = Qn(def.SqlName), key = Lit(def.SqlName), idt = temp ? "__tident" : "__ident", ts = temp ? "__tdbts" : "__dbts";
        var sb = new System.Text.StringBuilder();
        var id = def.Ident();
        if (id != null)
        {
            var c = Qn(id.Name);
            // The counter moves by an ordinary UPDATE inside the inserting transaction, so a
            // rolled-back insert hands its value back: with seed 1, incr 1 and cur 3, an insert
            // sets cur to 4, and after the rollback cur is 3 again and the next row gets 4. SQL
            // Server keeps that gap.
            sb.Append($"{pre}{Qn("__id_" + def.SqlName)} AFTER INSERT ON {tbl} WHEN NEW.{c} IS NULL BEGIN UPDATE {idt} SET cur = CASE WHEN cur IS NULL THEN seed ELSE cur + incr END WHERE tbl = {key}; UPDATE {tbl} SET {c} = (SELECT cur FROM {idt} WHERE tbl = {key}) WHERE _rowid_ = NEW._rowid_; END;");
            sb.Append($"{pre}{Qn("__idx_" + def.SqlName)} AFTER INSERT ON {tbl} WHEN NEW.{c} IS NOT NULL BEGIN UPDATE {idt} SET cur = CASE WHEN cur IS NULL OR (incr > 0 AND NEW.{c} > cur) OR (incr < 0 AND NEW.{c} < cur) THEN NEW.{c} ELSE cur END WHERE tbl = {key}; END;");
        }
        foreach (var rv in def.Cols.Where(c => c.T().K == K.Timestamp))
        {
            var body = $"BEGIN UPDATE {ts} SET v = v + 1; UPDATE {tbl} SET {Qn(rv.Name)} = (SELECT v FROM {ts}) WHERE _rowid_ = NEW._rowid_; END;";
            sb.Append($"{pre}{Qn("__rv_" + def.SqlName)} AFTER INSERT ON {tbl} {body}");
            sb.Append($"{pre}{Qn("__rvu_" + def.SqlName)} AFTER UPDATE ON {tbl} {body}");
        }
        if (sb.Length > 0) NonQuery(sb.ToString());
    }

    // ALTER TABLE: the table is made anew with the changed definition and its rows copied over.
    void Rebuild(TableDef old, TableDef neu)
    {
        var db = old.Schema;
        var idx = Rows($"SELECT sql FROM {Qn(db)}.sqlite_master WHERE type = 'index' AND tbl_name = @t AND sql IS NOT NULL", new() { ["@t"] = old.SqlName }).Select(r => (string)r[0]).ToList();
        var common = neu.Cols.Where(c => c.Computed == null && old.Col(c.Name) is ColDef o && o.Computed == null).Select(c => Qn(c.Name)).ToList();
        var cur = Scalar($"SELECT cur FROM {IdentTable(old)} WHERE tbl = @t", new() { ["@t"] = old.SqlName });
        var tmp = "__rebuild_" + old.SqlName;
        NonQuery("PRAGMA legacy_alter_table = ON");
        NonQuery("SAVEPOINT __alter");
        try
        {
            CreateTable(neu, db, tmp);
            NonQuery($"INSERT INTO {Qn(db)}.{Qn(tmp)} ({string.Join(", ", common)}) SELECT {string.Join(", ", common)} FROM {old.Sql}");
            NonQuery($"DROP TABLE {old.Sql}");
            NonQuery($"DROP TRIGGER IF EXISTS {Qn(db)}.{Qn("__id_" + tmp)}; DROP TRIGGER IF EXISTS {Qn(db)}.{Qn("__idx_" + tmp)}; DROP TRIGGER IF EXISTS {Qn(db)}.{Qn("__rv_" + tmp)}; DROP TRIGGER IF EXISTS {Qn(db)}.{Qn("__rvu_" + tmp)};");
            NonQuery($"ALTER TABLE {Qn(db)}.{Qn(tmp)} RENAME TO {Qn(old.SqlName)}");
            NonQuery($"DELETE FROM {Qn(db)}.__ident WHERE tbl = @a OR tbl = @b", new() { ["@a"] = tmp, ["@b"] = old.SqlName });
            neu.Schema = db; neu.SqlName = old.SqlName;
            MakeTriggers(neu);
            if (neu.Ident() is ColDef id) NonQuery($"INSERT INTO {Qn(db)}.__ident(tbl, seed, incr, cur) VALUES (@t, @s, @i, @c)", new() { ["@t"] = neu.SqlName, ["@s"] = id.Seed, ["@i"] = id.Incr, ["@c"] = cur });
            // An index that cannot be made again, such as one on a dropped column, is left out
            // without a message; SQL Server refuses to drop a column that an index still uses.
            foreach (var sql in idx) try { NonQuery(sql.Replace("CREATE INDEX ", $"CREATE INDEX {Qn(db)}.").Replace("CREATE UNIQUE INDEX ", $"CREATE UNIQUE INDEX {Qn(db)}.")); } catch (SqliteException) { }
            neu.Name = old.Name;
            SaveObj(neu);
            NonQuery("RELEASE __alter");
        }
        catch { NonQuery("ROLLBACK TO __alter"); NonQuery("RELEASE __alter"); throw; }
        finally { NonQuery("PRAGMA legacy_alter_table = OFF"); }
    }

    TableDef AlterTarget(SchemaObjectName n)
    {
        var def = Table(n);
        if (def.Kind != "U" || def.Schema == "temp" && !n.BaseIdentifier.Value.StartsWith('#')) throw new SqlErr(4902, 16, $"Cannot find the object \"{n.BaseIdentifier.Value}\" because it does not exist or you do not have permissions.");
        // ALTER TABLE on a #temp table is refused here, though SQL Server allows it.
        if (def.Schema == "temp") throw NotSupported(n);
        return def;
    }

    // ---------- the DDL statements ----------
    bool Ddl(TSqlStatement st)
    {
        switch (st)
        {
            case CreateTableStatement ct:
            {
                var n = ct.SchemaObjectName;
                var name = n.BaseIdentifier.Value;
                var def = BuildDef(name, ct.Definition);
                if (name.StartsWith('#'))
                {
                    if (_temps.ContainsKey(name)) throw new SqlErr(2714, 16, $"There is already an object named '{name}' in the database.");
                    CreateTable(def, "temp", name);
                    _temps[name] = def;
                }
                else
                {
                    var db = n.DatabaseIdentifier == null ? CurrentDb : Canonical(n.DatabaseIdentifier.Value);
                    if (Obj(db, name, "U", "V", "P", "FN", "IF", "TF", "TR") != null) throw new SqlErr(2714, 16, $"There is already an object named '{name}' in the database.");
                    CreateTable(def, db, name);
                }
                foreach (var ix in ct.Definition.Indexes) CreateIndex(def, ix.Name.Value, ix.Unique, ix.Columns);
                return true;
            }
            case DropTableStatement dt:
                foreach (var n in dt.Objects)
                {
                    var name = n.BaseIdentifier.Value;
                    if (name.StartsWith('#'))
                    {
                        if (!_temps.TryGetValue(name, out var t)) { if (dt.IsIfExists) continue; throw new SqlErr(3701, 11, $"Cannot drop the table '{name}', because it does not exist or you do not have permission."); }
                        NonQuery($"DROP TABLE temp.{Qn(t.SqlName)}; DELETE FROM temp.__tident WHERE tbl = @t", new() { ["@t"] = t.SqlName });
                        _temps.Remove(name);
                        continue;
                    }
                    var db = n.DatabaseIdentifier == null ? CurrentDb : Canonical(n.DatabaseIdentifier.Value);
                    var def = Obj(db, name, "U");
                    if (def == null) { if (dt.IsIfExists) continue; throw new SqlErr(3701, 11, $"Cannot drop the table '{Text(n)}', because it does not exist or you do not have permission."); }
                    NonQuery($"DROP TABLE {def.Sql}; DELETE FROM {Qn(db)}.__ident WHERE tbl = @t; DELETE FROM {Qn(db)}.__objects WHERE kind = 'TR' AND json_extract(def, '$.Parent') = @t COLLATE NOCASE", new() { ["@t"] = def.SqlName });
                    DropObj(db, def.Name);
                }
                return true;
            case AlterTableAddTableElementStatement add:
            {
                var old = AlterTarget(add.SchemaObjectName);
                var neu = old.Clone();
                foreach (var c in add.Definition.ColumnDefinitions)
                {
                    if (neu.Col(c.ColumnIdentifier.Value) != null) throw new SqlErr(2705, 16, $"Column names in each table must be unique. Column name '{c.ColumnIdentifier.Value}' in table '{old.Name}' is specified more than once.");
                    neu.Cols.Add(BuildCol(c, neu));
                }
                foreach (var tc in add.Definition.TableConstraints) AddConstraint(neu, tc, null);
                Rebuild(old, neu);
                return true;
            }
            case AlterTableAlterColumnStatement ac:
            {
                var old = AlterTarget(ac.SchemaObjectName);
                var neu = old.Clone();
                var col = neu.Col(ac.ColumnIdentifier.Value) ?? throw new SqlErr(4924, 16, $"ALTER TABLE ALTER COLUMN failed because column '{ac.ColumnIdentifier.Value}' does not exist in table '{old.Name}'.");
                if (ac.DataType != null) col.Type = SqlType.Of(ac.DataType).ToString();
                if (ac.AlterTableAlterColumnOption == AlterTableAlterColumnOption.NoOptionDefined || ac.AlterTableAlterColumnOption == AlterTableAlterColumnOption.Null)
                    col.Null = ac.AlterTableAlterColumnOption == AlterTableAlterColumnOption.Null || !Text(ac).Contains("NOT NULL", StringComparison.OrdinalIgnoreCase);
                else if (ac.AlterTableAlterColumnOption == AlterTableAlterColumnOption.NotNull) col.Null = false;
                Rebuild(old, neu);
                return true;
            }
            case AlterTableDropTableElementStatement drop:
            {
                var old = AlterTarget(drop.SchemaObjectName);
                var neu = old.Clone();
                foreach (var el in drop.AlterTableDropTableElements)
                {
                    var nm = el.Name.Value;
                    if (el.TableElementType == TableElementType.Column || (el.TableElementType == TableElementType.NotSpecified && neu.Col(nm) != null))
                    {
                        var c = neu.Col(nm) ?? throw new SqlErr(4924, 16, $"ALTER TABLE DROP COLUMN failed because column '{nm}' does not exist in table '{old.Name}'.");
                        neu.Cols.Remove(c);
                        // A dropped column is silently taken out of the primary key and unique
                        // constraints; SQL Server refuses to drop a column that a constraint
                        // depends on.
                        neu.Pk.RemoveAll(p => p.Equals(nm, StringComparison.OrdinalIgnoreCase));
                        neu.Uniques.RemoveAll(u => u.Contains(nm, StringComparer.OrdinalIgnoreCase));
                    }
                    else if (nm.Equals(neu.PkName, StringComparison.OrdinalIgnoreCase)) { neu.Pk.Clear(); neu.PkName = null; }
                    else foreach (var c in neu.Cols.Where(c => nm.Equals(c.DefName, StringComparison.OrdinalIgnoreCase))) { c.Default = null; c.DefName = null; }
                }
                Rebuild(old, neu);
                return true;
            }
            // These are accepted and do nothing here: constraint checking switches, table and
            // index rebuilds and settings, statistics updates and CHECKPOINT.
            case AlterTableConstraintModificationStatement: case AlterTableRebuildStatement: case AlterTableSetStatement: case AlterIndexStatement:
            case UpdateStatisticsStatement: case CheckpointStatement:
                return true;
            case ViewStatementBody v: CreateView(v, v is AlterViewStatement or CreateOrAlterViewStatement); return true;
            case DropViewStatement dv:
                foreach (var n in dv.Objects)
                {
                    var db = n.DatabaseIdentifier == null ? CurrentDb : Canonical(n.DatabaseIdentifier.Value);
                    var def = Obj(db, n.BaseIdentifier.Value, "V");
                    if (def == null) { if (dv.IsIfExists) continue; throw new SqlErr(3701, 11, $"Cannot drop the view '{Text(n)}', because it does not exist or you do not have permission."); }
                    NonQuery($"DROP VIEW {def.Sql}");
                    DropObj(db, def.Name);
                }
                return true;
            case CreateIndexStatement ci:
            {
                var def = Table(ci.OnName);
                if (def.Kind != "U") throw NotSupported(ci);
                // Only the name, uniqueness and key columns reach CreateIndex, so INCLUDE columns,
                // a WHERE filter, CLUSTERED and index options are dropped; a filtered unique index
                // therefore covers every row here.
                CreateIndex(def, ci.Name.Value, ci.Unique, ci.Columns);
                return true;
            }
            case DropIndexStatement di:
                foreach (var c in di.DropIndexClauses)
                {
                    var (tname, iname) = c switch
                    {
                        DropIndexClause d => (d.Object, d.Index.Value),
                        BackwardsCompatibleDropIndexClause b => (new SchemaObjectName { Identifiers = { b.Index.BaseIdentifier } }, b.Index.ChildIdentifier.Value),
                        _ => throw NotSupported(c)
                    };
                    var def = Table(tname);
                    var full = def.SqlName + "." + iname;
                    var exists = Scalar($"SELECT count(*) FROM {(def.Schema == "temp" ? "temp" : Qn(def.Schema))}.sqlite_master WHERE type = 'index' AND name = @n", new() { ["@n"] = full });
                    if (Convert.ToInt64(exists) == 0) { if (di.IsIfExists) continue; throw new SqlErr(3701, 11, $"Cannot drop the index '{def.Name}.{iname}', because it does not exist or you do not have permission."); }
                    NonQuery($"DROP INDEX {(def.Schema == "temp" ? "temp" : Qn(def.Schema))}.{Qn(full)}");
                }
                return true;
            case ProcedureStatementBody p: SaveCode(p.ProcedureReference.Name, "P", p, p is AlterProcedureStatement or CreateOrAlterProcedureStatement, null); return true;
            case FunctionStatementBody fn:
                SaveCode(fn.Name, fn.ReturnType switch { ScalarFunctionReturnType => "FN", SelectFunctionReturnType => "IF", _ => "TF" }, fn, fn is AlterFunctionStatement or CreateOrAlterFunctionStatement, null);
                return true;
            case TriggerStatementBody tr:
            {
                var tdef = Table(tr.TriggerObject.Name);
                SaveCode(tr.Name, "TR", tr, tr is AlterTriggerStatement or CreateOrAlterTriggerStatement, tdef);
                return true;
            }
            case DropProcedureStatement dp: DropCode(dp.Objects, "P", dp.IsIfExists, "procedure"); return true;
            case DropFunctionStatement df: DropCode(df.Objects, null, df.IsIfExists, "function"); return true;
            case DropTriggerStatement dtr: DropCode(dtr.Objects, "TR", dtr.IsIfExists, "trigger"); return true;
            case CreateDatabaseStatement cd:
                if (_tranCount > 0) throw new SqlErr(226, 16, "CREATE DATABASE statement not allowed within multi-statement transaction.");
                _server.Create(cd.DatabaseName.Value);
                return true;
            case DropDatabaseStatement dd:
                if (_tranCount > 0) throw new SqlErr(574, 16, "DROP DATABASE statement cannot be used inside a user transaction.");
                foreach (var id in dd.Databases)
                {
                    var d = _server.Find(id.Value);
                    if (d == null || id.Value.Equals("master", StringComparison.OrdinalIgnoreCase))
                    {
                        if (dd.IsIfExists && d == null) continue;
                        throw new SqlErr(3701, 11, $"Cannot drop the database '{id.Value}', because it does not exist or you do not have permission.");
                    }
                    if (d.Value.Name.Equals(CurrentDb, StringComparison.OrdinalIgnoreCase))
                        throw new SqlErr(3702, 16, $"Cannot drop database \"{d.Value.Name}\" because it is currently in use.");
                    try { _server.WaitUnused(d.Value.Name, this, _server.SingleUser.TryGetValue(d.Value.Name, out var o) && o == this); }
                    catch (SqlErr) { throw new SqlErr(3702, 16, $"Cannot drop database \"{d.Value.Name}\" because it is currently in use."); }
                    Detach(d.Value.Name);
                    _server.Drop(d.Value.Name);
                    Interlocked.Increment(ref _server.DdlVersion);
                }
                return true;
            case AlterDatabaseSetStatement ads:
            {
                var db = Canonical(ads.UseCurrent ? CurrentDb : ads.DatabaseName.Value);
                foreach (var o in ads.Options)
                {
                    // Only SINGLE_USER, MULTI_USER and RESTRICTED_USER have any effect, and
                    // RESTRICTED_USER just lifts single-user mode, where SQL Server limits the
                    // database to privileged users.
                    if (o.OptionKind == DatabaseOptionKind.SingleUser)
                    {
                        lock (_server.Lock)
                        {
                            if (_server.SingleUser.TryGetValue(db, out var owner) && owner != this)
                                throw new SqlErr(5064, 16, $"Changes to the state or options of database '{db}' cannot be made at this time. The database is in single-user mode, and a user is currently connected to it.");
                            _server.SingleUser[db] = this;
                        }
                        // ROLLBACK AFTER kills the other sessions at once rather than after the
                        // given number of seconds.
                        if (ads.Termination?.ImmediateRollback == true || ads.Termination?.RollbackAfter != null)
                            foreach (var u in _server.Users(db, this)) u.Kill();
                        else if (_server.Users(db, this).Count > 0)
                        {
                            lock (_server.Lock) _server.SingleUser.Remove(db);
                            throw new SqlErr(5070, 16, $"Database state cannot be changed while other users are using the database '{db}'");
                        }
                    }
                    else if (o.OptionKind is DatabaseOptionKind.MultiUser or DatabaseOptionKind.RestrictedUser)
                        lock (_server.Lock) _server.SingleUser.Remove(db);
                }
                return true;
            }
            // Other ALTER DATABASE forms are accepted and change nothing.
            case AlterDatabaseStatement: return true;
            case BackupDatabaseStatement bd: Backup(bd); return true;
            // BACKUP LOG succeeds without writing any file.
            case BackupTransactionLogStatement: return true;
            case RestoreStatement rs: Restore(rs); return true;
            case DbccStatement dbcc: Dbcc(dbcc); return true;
        }
        return false;
    }

    void CreateIndex(TableDef def, string name, bool unique, IList<ColumnWithSortOrder> cols)
    {
        var schema = def.Schema == "temp" ? "temp" : Qn(def.Schema);
        var full = def.SqlName + "." + name;
        if (Convert.ToInt64(Scalar($"SELECT count(*) FROM {schema}.sqlite_master WHERE type = 'index' AND name = @n", new() { ["@n"] = full })) > 0)
            throw new SqlErr(1913, 16, $"The operation failed because an index or statistics with name '{name}' already exists on table '{def.Name}'.");
        var cs = cols.Select(c =>
        {
            var cn = c.Column.MultiPartIdentifier.Identifiers[^1].Value;
            if (def.Col(cn) == null) throw new SqlErr(1911, 16, $"Column name '{cn}' does not exist in the target table or view.");
            return Qn(cn) + (c.SortOrder == SortOrder.Descending ? " DESC" : "");
        });
        NonQuery($"CREATE {(unique ? "UNIQUE " : "")}INDEX {schema}.{Qn(full)} ON {Qn(def.SqlName)} ({string.Join(", ", cs)})");
    }

    void CreateView(ViewStatementBody v, bool replace)
    {
        var n = v.SchemaObjectName;
        var db = n.DatabaseIdentifier == null ? CurrentDb : Canonical(n.DatabaseIdentifier.Value);
        var name = n.BaseIdentifier.Value;
        var existing = Obj(db, name, "U", "V", "P", "FN", "IF", "TF", "TR");
        if (existing != null && (!replace || existing.Kind != "V")) throw new SqlErr(2714, 16, $"There is already an object named '{name}' in the database.");
        if (existing == null && v is AlterViewStatement) throw new SqlErr(208, 16, $"Invalid object name '{name}'.");
        SqlQuery q;
        var savedDb = CurrentDb;
        _viewDb = CurrentDb = db;
        try { q = Query(v.SelectStatement.QueryExpression, null); }
        finally { _viewDb = null; CurrentDb = savedDb; }
        if (P.Count > 0) throw new SqlErr(1050, 15, "This syntax is only allowed for parameterized queries.", true);
        var names = v.Columns.Count > 0 ? v.Columns.Select(c => c.Value).ToList() : q.Cols.Select(c => c.Name).ToList();
        for (int i = 0; i < names.Count; i++)
            if (names[i] == "") throw new SqlErr(4511, 16, $"Create View or Function failed because no column name was specified for column {i + 1}.");
        if (names.Distinct(StringComparer.OrdinalIgnoreCase).Count() != names.Count)
            throw new SqlErr(4506, 16, $"Column names in each view or function must be unique. Column name '{names.GroupBy(x => x, StringComparer.OrdinalIgnoreCase).First(g => g.Count() > 1).Key}' in view or function '{name}' is specified more than once.");
        if (existing != null) NonQuery($"DROP VIEW {existing.Sql}");
        NonQuery($"CREATE VIEW {Qn(db)}.{Qn(name)} ({string.Join(", ", names.Select(Qn))}) AS {q.Sql}");
        SaveObj(new TableDef { Name = name, Kind = "V", Schema = db, Text = Text(v), Created = existing?.Created, Cols = names.Select((c, i) => new ColDef { Name = c, Type = (q.Cols[i].T.K == K.Unknown ? SqlType.Int : q.Cols[i].T).ToString() }).ToList() });
    }

    void SaveCode(SchemaObjectName n, string kind, TSqlFragment body, bool replace, TableDef parent)
    {
        var db = n.DatabaseIdentifier == null ? CurrentDb : Canonical(n.DatabaseIdentifier.Value);
        var name = n.BaseIdentifier.Value;
        var existing = Obj(db, name, "U", "V", "P", "FN", "IF", "TF", "TR");
        if (existing != null && !replace) throw new SqlErr(2714, 16, $"There is already an object named '{name}' in the database.");
        if (existing == null && Text(body).TrimStart().StartsWith("ALTER", StringComparison.OrdinalIgnoreCase)) throw new SqlErr(208, 16, $"Invalid object name '{name}'.");
        var def = new TableDef { Name = name, Kind = kind, Schema = db, Text = Text(body), Parent = parent?.Name, Created = existing?.Created };
        if (body is TriggerStatementBody tr)
            def.Cols = tr.TriggerActions.Select(a => new ColDef { Name = a.TriggerActionType.ToString().ToUpperInvariant(), Type = "int" }).ToList();
        if (body is FunctionStatementBody fb && fb.ReturnType is SelectFunctionReturnType)
        {
            var q = InlineQuery(def, fb, new List<SqlExpr>(fb.Parameters.Select(p => new SqlExpr("NULL", SqlType.Of(p.DataType)))));
            def.Cols = q.Cols.Select(c => new ColDef { Name = c.Name, Type = (c.T.K == K.Unknown ? SqlType.Int : c.T).ToString() }).ToList();
        }
        SaveObj(def);
    }

    void DropCode(IList<SchemaObjectName> names, string kind, bool ifExists, string what)
    {
        foreach (var n in names)
        {
            var db = n.DatabaseIdentifier == null ? CurrentDb : Canonical(n.DatabaseIdentifier.Value);
            var def = kind == null ? Obj(db, n.BaseIdentifier.Value, "FN", "IF", "TF") : Obj(db, n.BaseIdentifier.Value, kind);
            if (def == null) { if (ifExists) continue; throw new SqlErr(3701, 11, $"Cannot drop the {what} '{Text(n)}', because it does not exist or you do not have permission."); }
            DropObj(db, def.Name);
        }
    }

    // ---------- functions written in T-SQL (inline ones) ----------
    SqlExpr ScalarFunction(FunctionCall f, Scope sc)
    {
        var t = f.CallTarget as MultiPartIdentifierCallTarget;
        var ids = t?.MultiPartIdentifier.Identifiers;
        var db = ids != null && ids.Count >= 2 ? Canonical(ids[^2].Value) : CurrentDb;
        var def = Obj(db, f.FunctionName.Value, "FN") ?? throw new SqlErr(195, 15, $"'{f.FunctionName.Value}' is not a recognized built-in function name.", true);
        var body = Parse(def.Text, out _).Batches[0].Statements[0] as FunctionStatementBody;
        var ret = body.ReturnType as ScalarFunctionReturnType;
        IList<TSqlStatement> stmts = body.StatementList.Statements;
        while (stmts.Count == 1 && stmts[0] is BeginEndBlockStatement b) stmts = b.StatementList.Statements;
        if (stmts.Count != 1 || stmts[0] is not ReturnStatement rs || rs.Expression == null) throw new SqlErr(50000, 16, $"Function '{def.Name}' has more than one statement; the stand-in runs only inline functions.", true);
        var map = new Dictionary<string, SqlExpr>(StringComparer.OrdinalIgnoreCase);
        for (int i = 0; i < body.Parameters.Count; i++)
        {
            var pt = SqlType.Of(body.Parameters[i].DataType);
            // A missing argument becomes NULL and extra arguments are ignored, whereas SQL Server
            // rejects a call with the wrong number of arguments.
            map[body.Parameters[i].VariableName.Value] = i < f.Parameters.Count ? new SqlExpr("(" + Coerce(Expr(f.Parameters[i], sc), pt) + ")", pt) : new SqlExpr("NULL", pt);
        }
        _subst.Add(map);
        try
        {
            var rt = SqlType.Of(ret.DataType);
            return new SqlExpr("(" + Coerce(Expr(rs.Expression, null), rt) + ")", rt);
        }
        finally { _subst.RemoveAt(_subst.Count - 1); }
    }

    SqlQuery InlineQuery(TableDef def, FunctionStatementBody body, List<SqlExpr> args)
    {
        var sel = ((SelectFunctionReturnType)body.ReturnType).SelectStatement;
        var map = new Dictionary<string, SqlExpr>(StringComparer.OrdinalIgnoreCase);
        // Here too a missing argument becomes NULL.
        for (int i = 0; i < body.Parameters.Count; i++) map[body.Parameters[i].VariableName.Value] = i < args.Count ? args[i] : new SqlExpr("NULL", SqlType.Unknown);
        _subst.Add(map);
        try { return Query(sel.QueryExpression, null); }
        finally { _subst.RemoveAt(_subst.Count - 1); }
    }

    string InlineTableFunction(SchemaObjectFunctionTableReference f, Scope sc)
    {
        var n = f.SchemaObject;
        var db = n.DatabaseIdentifier == null ? CurrentDb : Canonical(n.DatabaseIdentifier.Value);
        var def = Obj(db, n.BaseIdentifier.Value, "IF") ?? throw Invalid(Text(n));
        var body = (FunctionStatementBody)Parse(def.Text, out _).Batches[0].Statements[0];
        var args = f.Parameters.Select((p, i) =>
        {
            var pt = i < body.Parameters.Count ? SqlType.Of(body.Parameters[i].DataType) : SqlType.Unknown;
            return new SqlExpr("(" + Coerce(Expr(p, sc), pt) + ")", pt);
        }).ToList();
        var q = InlineQuery(def, body, args);
        var alias = f.Alias?.Value ?? n.BaseIdentifier.Value;
        sc.Srcs.Add(new Src { Name = alias, Cols = q.Cols.Select(c => (c.Name, c.T)).ToList() });
        return $"(SELECT {string.Join(", ", q.Cols.Select(c => Qn(c.Alias) + " AS " + Qn(c.Name)))} FROM ({q.Sql})) AS {Qn(alias)}";
    }

    // ---------- T-SQL triggers: inserted/deleted are caught by temporary SQLite triggers ----------
    sealed class Capture { public List<TableDef> Triggers; public string Action; }
    readonly HashSet<string> _firing = new(StringComparer.OrdinalIgnoreCase);

    Capture BeginCapture(TableDef def, string action)
    {
        if (def.Schema == "temp") return null;
        var trs = Objects(def.Schema).Where(o => o.Kind == "TR" && def.Name.Equals(o.Parent, StringComparison.OrdinalIgnoreCase)
            && o.Cols.Any(c => c.Name == action) && !_firing.Contains(o.Name)).ToList();
        if (trs.Count == 0) return null;
        var cols = string.Join(", ", def.Cols.Select(c => "OLD." + Qn(c.Name)));
        NonQuery($@"DROP TABLE IF EXISTS temp.__cap_ins; DROP TABLE IF EXISTS temp.__cap_del;
CREATE TEMP TABLE __cap_ins(rid INT);
CREATE TEMP TABLE __cap_del AS SELECT * FROM {def.Sql} WHERE 0;
CREATE TEMP TRIGGER __cap_i AFTER INSERT ON {def.Sql} BEGIN INSERT INTO __cap_ins VALUES (NEW._rowid_); END;
CREATE TEMP TRIGGER __cap_u AFTER UPDATE ON {def.Sql} BEGIN INSERT INTO __cap_ins VALUES (NEW._rowid_); INSERT INTO __cap_del SELECT {cols}; END;
CREATE TEMP TRIGGER __cap_d AFTER DELETE ON {def.Sql} BEGIN INSERT INTO __cap_del SELECT {cols}; END;");
        return new Capture { Triggers = trs, Action = action };
    }

    void EndCapture(TableDef def, Capture cap)
    {
        if (cap == null) return;
        int seq = Interlocked.Increment(ref _seq);
        string ins = "inserted#" + seq, del = "deleted#" + seq;
        NonQuery($@"DROP TRIGGER temp.__cap_i; DROP TRIGGER temp.__cap_u; DROP TRIGGER temp.__cap_d;
CREATE TEMP TABLE {Qn(ins)} AS SELECT * FROM {def.Sql} WHERE _rowid_ IN (SELECT rid FROM temp.__cap_ins);
CREATE TEMP TABLE {Qn(del)} AS SELECT * FROM temp.__cap_del;
DROP TABLE temp.__cap_ins; DROP TABLE temp.__cap_del;");
        var cols = def.Cols.Select(c => new ColDef { Name = c.Name, Type = c.Type }).ToList();
        _trig.Add(new TableDef { Name = "inserted", Schema = "temp", SqlName = ins, Cols = cols });
        _trig.Add(new TableDef { Name = "deleted", Schema = "temp", SqlName = del, Cols = cols });
        var (rc, err) = (RowCount, Error);
        try
        {
            foreach (var t in cap.Triggers)
            {
                var body = (TriggerStatementBody)Parse(t.Text, out _).Batches[0].Statements[0];
                _firing.Add(t.Name);
                var saved = F;
                F = new Frame();
                _nest++;
                try { RowCount = rc; ExecList(body.StatementList.Statements); }
                finally { _nest--; F = saved; _firing.Remove(t.Name); }
            }
        }
        finally
        {
            _trig.RemoveRange(_trig.Count - 2, 2);
            NonQuery($"DROP TABLE IF EXISTS temp.{Qn(ins)}; DROP TABLE IF EXISTS temp.{Qn(del)};");
            (RowCount, Error) = (rc, err);
        }
    }

    // ---------- backup, restore, DBCC ----------
    static string Device(IList<DeviceInfo> devs, Func<ScalarExpression, object> eval)
    {
        var d = devs.FirstOrDefault() ?? throw new SqlErr(3206, 16, "No entry in sysdevices for backup device. Update sysdevices and rerun statement.");
        if (d.PhysicalDevice == null) throw new SqlErr(3206, 16, $"No entry in sysdevices for backup device '{d.LogicalDevice?.Value}'. Update sysdevices and rerun statement.");
        // a Windows path from the client (backslashes) names the same file here
        return Convert.ToString(eval(d.PhysicalDevice)).Replace('\\', Path.DirectorySeparatorChar);
    }

    string DbNameOf(IdentifierOrValueExpression n) => n.Identifier?.Value ?? Convert.ToString(Eval(n.ValueExpression).Item1);

    void Backup(BackupDatabaseStatement b)
    {
        if (_tranCount > 0) throw new SqlErr(3021, 16, "Cannot perform a backup or restore operation within a transaction.");
        var db = Canonical(DbNameOf(b.DatabaseName));
        var path = Device(b.Devices, e => Eval(e).Item1);
        Attach(db);
        // Each backup replaces the file, where SQL Server by default appends a new backup set to
        // it; WITH options such as INIT or DIFFERENTIAL are not read.
        try { File.Delete(path); }
        catch (Exception e) { throw new SqlErr(3201, 16, $"Cannot open backup device '{path}'. Operating system error 5({e.Message})."); }
        try { NonQuery($"VACUUM {Qn(db)} INTO @p", new() { ["@p"] = path }); }
        catch (SqliteException e) when (e.SqliteErrorCode is 14 or 10) { throw new SqlErr(3201, 16, $"Cannot open backup device '{path}'. Operating system error 3(The system cannot find the path specified.)."); }
        using (var c = new SqliteConnection($"Data Source={path};Pooling=False"))
        {
            c.Open();
            using var cmd = c.CreateCommand();
            cmd.CommandText = "CREATE TABLE IF NOT EXISTS __backup(name TEXT, created TEXT); DELETE FROM __backup; INSERT INTO __backup VALUES (@n, @c);";
            cmd.Parameters.AddWithValue("@n", db);
            cmd.Parameters.AddWithValue("@c", Conv.DtText(DateTime.Now));
            cmd.ExecuteNonQuery();
        }
        long pages = Math.Max(1, new FileInfo(path).Length / 8192);
        // Page counts come from the file size in 8192-byte pages, and the time shown is always the
        // same rather than measured.
        Info(4035, $"Processed {pages} pages for database '{db}', file '{db}' on file 1.");
        Info(3014, $"BACKUP DATABASE successfully processed {pages} pages in 0.010 seconds ({pages * 8192 / 10485.76:0.000} MB/sec).");
    }

    void Restore(RestoreStatement r)
    {
        if (_tranCount > 0) throw new SqlErr(3021, 16, "Cannot perform a backup or restore operation within a transaction.");
        var path = Device(r.Devices, e => Eval(e).Item1);
        if (!File.Exists(path)) throw new SqlErr(3201, 16, $"Cannot open backup device '{path}'. Operating system error 2(The system cannot find the file specified.).");
        var head = new byte[16];
        using (var fs = File.OpenRead(path)) fs.ReadExactly(head, 0, Math.Min(16, (int)fs.Length));
        if (System.Text.Encoding.ASCII.GetString(head) != "SQLite format 3\0")
            throw new SqlErr(3241, 16, $"The media family on device '{path}' is incorrectly formed. SQL Server cannot process this media family.");
        string orig = null, created = null;
        using (var c = new SqliteConnection($"Data Source={path};Mode=ReadOnly;Pooling=False"))
        {
            c.Open();
            using var cmd = c.CreateCommand();
            cmd.CommandText = "SELECT name, created FROM __backup";
            try { using var rd = cmd.ExecuteReader(); if (rd.Read()) { orig = rd.GetString(0); created = rd.GetString(1); } } catch (SqliteException) { }
        }
        // Any SQLite file passes the header check; one without a __backup table is restored under
        // its file name without the extension.
        orig ??= Path.GetFileNameWithoutExtension(path);
        switch (r.Kind)
        {
            case RestoreStatementKind.FileListOnly:
                // FILELISTONLY and HEADERONLY return only these few columns, where SQL Server
                // returns many more; VERIFYONLY checks nothing beyond the header.
                SendRows(new() { new OutCol { Name = "LogicalName", T = new(K.NVarChar, 128) }, new OutCol { Name = "PhysicalName", T = new(K.NVarChar, 260) }, new OutCol { Name = "Type", T = new(K.Char, 1) },
                    new OutCol { Name = "FileGroupName", T = new(K.NVarChar, 128) }, new OutCol { Name = "Size", T = new(K.Decimal, 0, 20, 0) }, new OutCol { Name = "MaxSize", T = new(K.Decimal, 0, 20, 0) }, new OutCol { Name = "FileId", T = SqlType.BigInt } },
                    new() { new object[] { orig, _server.FileFor(orig), "D", "PRIMARY", (double)new FileInfo(path).Length, 35184372064256d, 1L },
                            new object[] { orig + "_log", _server.FileFor(orig) + "-wal", "L", null, 0d, 2199023255552d, 2L } });
                return;
            case RestoreStatementKind.HeaderOnly:
                SendRows(new() { new OutCol { Name = "BackupName", T = new(K.NVarChar, 128) }, new OutCol { Name = "BackupType", T = new(K.SmallInt) }, new OutCol { Name = "DatabaseName", T = new(K.NVarChar, 128) },
                    new OutCol { Name = "BackupStartDate", T = SqlType.DateTime }, new OutCol { Name = "BackupFinishDate", T = SqlType.DateTime }, new OutCol { Name = "Position", T = new(K.SmallInt) } },
                    new() { new object[] { null, 1L, orig, created, created, 1L } });
                return;
            case RestoreStatementKind.VerifyOnly:
                Info(3262, $"The backup set on file 1 is valid.");
                return;
            case RestoreStatementKind.Database:
                break;
            default: throw NotSupported(r);
        }
        var name = r.DatabaseName == null ? orig : DbNameOf(r.DatabaseName);
        var d = _server.Find(name);
        if (d != null)
        {
            name = d.Value.Name;
            if (name.Equals(CurrentDb, StringComparison.OrdinalIgnoreCase))
                throw new SqlErr(3102, 16, $"RESTORE cannot process database '{name}' because it is in use by this session. It is recommended that the master database be used when performing this operation.");
            _server.WaitUnused(name, this, _server.SingleUser.TryGetValue(name, out var o) && o == this);
            Detach(name);
        }
        // WITH MOVE, REPLACE, NORECOVERY and the other options are not read: the database always
        // goes to this server's folder under its name, comes online at once and overwrites an
        // existing database whether or not REPLACE is given.
        var file = _server.FileFor(name);
        foreach (var f in new[] { file + "-wal", file + "-shm" }) File.Delete(f);
        File.Copy(path, file + ".restoring", true);
        File.Move(file + ".restoring", file, true);
        _server.Renew(name);
        using (var c = new SqliteConnection($"Data Source={file};Pooling=False"))
        {
            c.Open();
            using var cmd = c.CreateCommand();
            cmd.CommandText = "DROP TABLE IF EXISTS __backup; PRAGMA journal_mode=WAL;";
            cmd.ExecuteNonQuery();
        }
        _server.Register(name, file);
        Interlocked.Increment(ref _server.DdlVersion);
        long pages = Math.Max(1, new FileInfo(file).Length / 8192);
        Info(4035, $"Processed {pages} pages for database '{name}', file '{name}' on file 1.");
        Info(3014, $"RESTORE DATABASE successfully processed {pages} pages in 0.010 seconds ({pages * 8192 / 10485.76:0.000} MB/sec).");
    }

    void Dbcc(DbccStatement d)
    {
        if (d.Command == DbccCommand.CheckIdent)
        {
            var lits = d.Literals.Select(l => l.Value).ToList();
            var tn = lits.Count > 0 ? Convert.ToString(lits[0] is IdentifierLiteral il ? il.Value : Eval(lits[0]).Item1) : null;
            var parts = SplitName(tn ?? "");
            var def = parts[^1].StartsWith('#') ? Temp(parts[^1]) : Obj(parts.Count >= 3 && parts[^3] != "" ? Canonical(parts[^3]) : CurrentDb, parts[^1], "U");
            if (def == null) throw new SqlErr(2501, 16, $"Cannot find a table or object with the name \"{tn}\". Check the system catalog.");
            var id = def.Ident() ?? throw new SqlErr(7997, 16, $"'{def.Name}' does not contain an identity column.");
            var key = new Dictionary<string, object> { ["@t"] = def.SqlName };
            var cur = Scalar($"SELECT cur FROM {IdentTable(def)} WHERE tbl = @t", key);
            var opt = lits.Count > 1 && lits[1] is IdentifierLiteral o ? o.Value.ToUpperInvariant() : "RESEED";
            var max = Scalar($"SELECT max({Qn(id.Name)}) FROM {def.Sql}");
            if (opt == "RESEED")
            {
                if (lits.Count > 2)
                {
                    var nv = Convert.ToInt64(Eval(lits[2]).Item1);
                    if (cur == null && max == null) NonQuery($"UPDATE {IdentTable(def)} SET seed = @v WHERE tbl = @t", new() { ["@t"] = def.SqlName, ["@v"] = nv });
                    else NonQuery($"UPDATE {IdentTable(def)} SET cur = @v WHERE tbl = @t", new() { ["@t"] = def.SqlName, ["@v"] = nv });
                }
                else if (max != null && (cur == null || Convert.ToInt64(max) > Convert.ToInt64(cur)))
                    NonQuery($"UPDATE {IdentTable(def)} SET cur = @v WHERE tbl = @t", new() { ["@t"] = def.SqlName, ["@v"] = max });
                Info(2559, $"Checking identity information: current identity value '{cur?.ToString() ?? "NULL"}'.");
            }
            else Info(2559, $"Checking identity information: current identity value '{cur?.ToString() ?? "NULL"}', current column value '{max?.ToString() ?? "NULL"}'.");
        }
        // Every other DBCC command only prints this, and WITH NO_INFOMSGS is not read, so these
        // messages always appear.
        Info(2528, "DBCC execution completed. If DBCC printed error messages, contact your system administrator.");
    }
}
