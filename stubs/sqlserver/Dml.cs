// Stands in for SQL Server's SELECT/INSERT/UPDATE/DELETE, EXEC (procedures, dynamic SQL,
// sp_executesql, sp_getapplock ...) and RPC calls.
using Microsoft.SqlServer.TransactSql.ScriptDom;

namespace SqlServerStandIn;

sealed partial class Session
{
    void Select(SelectStatement s)
    {
        string with = "";
        // Only the common table expressions are read. Any WITH XMLNAMESPACES declarations in the
        // same clause are ignored, whereas SQL Server applies them to the query.
        if (s.WithCtesAndXmlNamespaces != null)
        {
            var ctes = new Dictionary<string, SqlQuery>(StringComparer.OrdinalIgnoreCase);
            _ctes.Add(ctes);
            var parts = new List<string>();
            foreach (var c in s.WithCtesAndXmlNamespaces.CommonTableExpressions)
            {
                var q = Query(c.QueryExpression, null);
                if (c.Columns.Count > 0) for (int i = 0; i < c.Columns.Count && i < q.Cols.Count; i++) q.Cols[i].Name = c.Columns[i].Value;
                ctes[c.ExpressionName.Value] = q;
                parts.Add($"{Qn(c.ExpressionName.Value)}({string.Join(", ", q.Cols.Select(x => Qn(x.Name)))}) AS ({q.Sql})");
            }
            with = "WITH " + string.Join(", ", parts) + " ";
        }
        try
        {
            var q = Query(s.QueryExpression, null);
            q.Sql = with + q.Sql;
            if (s.Into != null) { SelectInto(s.Into, q); return; }
            var rows = Rows(q.Sql, P);
            if (q.Cols.Any(c => c.Var != null))
            {
                foreach (var r in rows)
                    for (int i = 0; i < q.Cols.Count; i++)
                        if (q.Cols[i].Var != null) SetVar(q.Cols[i].Var, r[i], q.Cols[i].T);
                RowCount = rows.Count;
                return;
            }
            SendRows(q.Cols, rows);
        }
        finally { if (with != "") _ctes.RemoveAt(_ctes.Count - 1); }
    }

    void SelectInto(SchemaObjectName into, SqlQuery q)
    {
        var name = into.BaseIdentifier.Value;
        var def = new TableDef { Name = name };
        foreach (var c in q.Cols)
        {
            if (c.Name == "") throw new SqlErr(1038, 15, "An object or column name is missing or empty. For SELECT INTO statements, verify each column has a name.", true);
            // A column of unknown or sql_variant type becomes int in the new table. SQL Server
            // keeps sql_variant for a sql_variant column.
            def.Cols.Add(new ColDef { Name = c.Name, Type = (c.T.K is K.Unknown or K.Variant ? SqlType.Int : c.T).ToString() });
        }
        if (name.StartsWith('#'))
        {
            if (_temps.ContainsKey(name)) throw new SqlErr(2714, 16, $"There is already an object named '{name}' in the database.");
            CreateTable(def, "temp", name);
            _temps[name] = def;
        }
        else
        {
            var db = into.DatabaseIdentifier == null ? CurrentDb : Canonical(into.DatabaseIdentifier.Value);
            if (Obj(db, name, "U", "V", "P", "FN", "IF", "TF", "TR") != null) throw new SqlErr(2714, 16, $"There is already an object named '{name}' in the database.");
            CreateTable(def, db, name);
        }
        var n = NonQuery($"INSERT INTO {def.Sql} ({string.Join(", ", def.Cols.Select(c => Qn(c.Name)))}) SELECT {string.Join(", ", q.Cols.Select(c => Qn(c.Alias)))} FROM ({q.Sql})", P);
        RowCount = n;
        Done(0, Tds.CmdSelect, n);
    }

    TableDef Target(TableReference t, out string alias)
    {
        switch (t)
        {
            case NamedTableReference n:
                alias = n.Alias?.Value ?? n.SchemaObject.BaseIdentifier.Value;
                var def = Table(n.SchemaObject);
                if (def.Kind != "U") throw new SqlErr(4405, 16, $"View or function '{def.Name}' is not updatable in this stand-in.");
                return def;
            case VariableTableReference v:
                alias = v.Alias?.Value ?? v.Variable.Name;
                return TableVar(v.Variable.Name);
        }
        throw NotSupported(t);
    }

    string DefaultSql(ColDef c)
    {
        if (c.Default == null || c.Ident || c.T().K == K.Timestamp) return "NULL";
        var e = Parser.ParseExpression(new StringReader(c.Default), out var errs);
        if (errs.Count > 0) return "NULL";
        var saved = P;
        P = new();
        try { return Coerce(Expr(e, null), c.T()); }
        finally { P = saved; }
    }

    readonly HashSet<string> _identityInsert = new(StringComparer.OrdinalIgnoreCase);

    // A value for a column: converted to its type, and too long a string is an error as in SQL Server.
    string ToColumn(SqlExpr x, ColDef c, TableDef def)
    {
        var t = c.T();
        var s = Coerce(x, t);
        if ((t.IsStr || t.K is K.Binary or K.VarBinary) && t.Len > 0 && t.K is not (K.Text or K.NText or K.Xml or K.UniqueIdentifier or K.Time)
            && x.S != "NULL" && !(x.T.IsStr && x.T.Len > 0 && x.T.Len <= t.Len))
            s = $"tfit({s}, {t.Len}, {Lit(CurrentDb + ".dbo." + def.Name)}, {Lit(c.Name)})";
        return s;
    }

    void Insert(InsertStatement s)
    {
        var spec = s.InsertSpecification;
        // Any OUTPUT or OUTPUT INTO clause on INSERT is rejected as not supported, unlike SQL
        // Server, which returns or stores the inserted rows.
        if (spec.OutputClause != null || spec.OutputIntoClause != null) throw NotSupported(spec.OutputClause ?? (TSqlFragment)spec.OutputIntoClause);
        _dml = "INSERT";
        var def = Target(spec.Target, out _);
        var cols = spec.Columns.Count > 0
            ? spec.Columns.Select(c => def.Col(c.MultiPartIdentifier.Identifiers[^1].Value) ?? throw new SqlErr(207, 16, $"Invalid column name '{c.MultiPartIdentifier.Identifiers[^1].Value}'.", true)).ToList()
            : def.Cols.Where(c => !c.Ident && c.T().K != K.Timestamp && c.Computed == null).ToList();
        foreach (var c in cols)
        {
            if (c.Ident && !_identityInsert.Contains(def.SqlName))
                throw new SqlErr(544, 16, $"Cannot insert explicit value for identity column in table '{def.Name}' when IDENTITY_INSERT is set to OFF.");
            if (c.T().K == K.Timestamp)
                throw new SqlErr(273, 16, "Cannot insert an explicit value into a timestamp column. Use INSERT with a column list to exclude the timestamp column, or insert a DEFAULT into the timestamp column.");
        }
        var colList = string.Join(", ", cols.Select(c => Qn(c.Name)));
        string sql;
        switch (spec.InsertSource)
        {
            case ValuesInsertSource v when v.IsDefaultValues:
                sql = $"INSERT INTO {def.Sql} DEFAULT VALUES";
                break;
            case ValuesInsertSource v:
            {
                var rows = new List<string>();
                foreach (var rv in v.RowValues)
                {
                    if (rv.ColumnValues.Count != cols.Count)
                        throw rv.ColumnValues.Count < cols.Count
                            ? new SqlErr(109, 15, "There are more columns in the INSERT statement than values specified in the VALUES clause. The number of values in the VALUES clause must match the number of columns specified in the INSERT statement.", true)
                            : new SqlErr(110, 15, "There are fewer columns in the INSERT statement than values specified in the VALUES clause. The number of values in the VALUES clause must match the number of columns specified in the INSERT statement.", true);
                    rows.Add("(" + string.Join(", ", rv.ColumnValues.Select((x, i) => x is DefaultLiteral ? DefaultSql(cols[i]) : ToColumn(Expr(x, null), cols[i], def))) + ")");
                }
                sql = $"INSERT INTO {def.Sql} ({colList}) VALUES {string.Join(", ", rows)}";
                break;
            }
            case SelectInsertSource si:
            {
                var q = Query(si.Select, null);
                if (q.Cols.Count != cols.Count)
                    throw q.Cols.Count < cols.Count
                        ? new SqlErr(120, 15, "The select list for the INSERT statement contains fewer items than the insert list. The number of SELECT values must match the number of INSERT columns.", true)
                        : new SqlErr(121, 15, "The select list for the INSERT statement contains more items than the insert list. The number of SELECT values must match the number of INSERT columns.", true);
                sql = $"INSERT INTO {def.Sql} ({colList}) SELECT {string.Join(", ", q.Cols.Select((c, i) => ToColumn(new SqlExpr(Qn(c.Alias), c.T), cols[i], def)))} FROM ({q.Sql})";
                break;
            }
            default: throw NotSupported(spec.InsertSource);
        }
        var cap = BeginCapture(def, "INSERT");
        int n = NonQuery(sql, P);
        Identity = def.Ident() == null ? null : n > 0 ? Scalar($"SELECT cur FROM {IdentTable(def)} WHERE tbl = @t", new() { ["@t"] = def.SqlName }) : Identity;
        RowCount = n;
        Done(0, Tds.CmdInsert, n);
        EndCapture(def, cap);
    }

    void Update(UpdateStatement s)
    {
        var spec = s.UpdateSpecification;
        // OUTPUT, OUTPUT INTO and TOP (n) on UPDATE are all rejected here. SQL Server accepts each
        // of them.
        if (spec.OutputClause != null || spec.OutputIntoClause != null || spec.TopRowFilter != null) throw NotSupported(spec);
        _dml = "UPDATE";
        var sc = new Scope(null);
        TableDef def;
        string alias, from = null;
        var where = new List<string>();
        if (SelfDerived(spec) is QuerySpecification self)
        {
            // UPDATE t SET ... FROM (SELECT ... FROM t) t: the derived table is the target's own rows
            // (with computed columns such as ROW_NUMBER()), matched to them by rowid.
            def = Target(spec.Target, out alias);
            var q = Query(self, null);
            var dcols = string.Join(", ", q.Cols.Select(c => Qn(c.Alias) + " AS " + Qn(c.Name)));
            sc.Srcs.Add(new Src { Name = alias, Cols = q.Cols.Select(c => (c.Name, c.T)).ToList() });
            from = $"(SELECT \"__rid\", {dcols} FROM (SELECT rowid AS \"__rid\", {q.Sql.Substring(7)})) AS {Qn(alias)}";
            where.Add($"{Qn(alias)}.\"__rid\" = \"__t\".rowid");
            alias = "__t";
        }
        else if (spec.FromClause != null)
        {
            (def, alias, from) = FromWithoutTarget(spec.Target, spec.FromClause, sc, where);
        }
        else
        {
            def = Target(spec.Target, out alias);
            sc.Srcs.Add(new Src { Name = alias, Cols = def.Cols.Select(c => (c.Name, c.T())).ToList() });
        }
        var sets = new List<string>();
        foreach (var sc0 in spec.SetClauses)
        {
            if (sc0 is not AssignmentSetClause a || a.Column == null) throw NotSupported(sc0);
            var cn = a.Column.MultiPartIdentifier.Identifiers[^1].Value;
            var col = def.Col(cn) ?? throw new SqlErr(207, 16, $"Invalid column name '{cn}'.", true);
            if (col.Ident) throw new SqlErr(8102, 16, $"Cannot update identity column '{col.Name}'.");
            if (col.T().K == K.Timestamp) throw new SqlErr(272, 16, "Cannot update a timestamp column.");
            string v;
            if (a.NewValue is DefaultLiteral) v = DefaultSql(col);
            else
            {
                var x = Expr(a.NewValue, sc);
                if (a.AssignmentKind != AssignmentKind.Equals) x = Compound(a.AssignmentKind, new SqlExpr(Qn(alias) + "." + Qn(col.Name), col.T()), x);
                v = ToColumn(x, col, def);
            }
            sets.Add($"{Qn(col.Name)} = {v}");
        }
        if (spec.WhereClause?.SearchCondition != null) where.Add(Bool(spec.WhereClause.SearchCondition, sc));
        else if (spec.WhereClause != null) throw NotSupported(spec.WhereClause);
        var sql = $"UPDATE {def.Sql} AS {Qn(alias)} SET {string.Join(", ", sets)}" + (from != null ? " FROM " + from : "") + (where.Count > 0 ? " WHERE " + string.Join(" AND ", where) : "");
        var cap = BeginCapture(def, "UPDATE");
        int n = NonQuery(sql, P);
        RowCount = n;
        Done(0, Tds.CmdUpdate, n);
        EndCapture(def, cap);
    }

    static QuerySpecification SelfDerived(UpdateSpecification spec) =>
        spec.Target is NamedTableReference tn && spec.FromClause?.TableReferences.Count == 1 && spec.FromClause.TableReferences[0] is QueryDerivedTable d
        && d.Columns.Count == 0 && d.Alias.Value.Equals(tn.SchemaObject.BaseIdentifier.Value, StringComparison.OrdinalIgnoreCase)
        && d.QueryExpression is QuerySpecification qs && qs.UniqueRowFilter != UniqueRowFilter.Distinct && qs.GroupByClause == null && qs.TopRowFilter == null
        && qs.FromClause?.TableReferences.Count == 1 && qs.FromClause.TableReferences[0] is NamedTableReference n
        && n.SchemaObject.BaseIdentifier.Value.Equals(tn.SchemaObject.BaseIdentifier.Value, StringComparison.OrdinalIgnoreCase) ? qs : null;

    // UPDATE t ... FROM T t JOIN U ON ...: the target leaves the FROM list, its join condition goes to WHERE.
    (TableDef, string, string) FromWithoutTarget(TableReference target, FromClause f, Scope sc, List<string> where)
    {
        var tname = target is NamedTableReference tn ? tn.SchemaObject.BaseIdentifier.Value : ((VariableTableReference)target).Variable.Name;
        var flat = new List<(string Kw, string Sql, BooleanExpression On)>();
        foreach (var t in f.TableReferences)
        {
            var part = new List<(string, string, BooleanExpression)>();
            Flatten(t, flat.Count == 0 ? null : ",", null, part, sc);
            flat.AddRange(part);
        }
        int ti = sc.Srcs.FindIndex(x => x.Name.Equals(tname, StringComparison.OrdinalIgnoreCase));
        if (ti < 0) throw NotSupported(f);
        var alias = sc.Srcs[ti].Name;
        var tref = FindNamed(f, alias) ?? throw NotSupported(f);
        var def = tref is NamedTableReference n ? Table(n.SchemaObject) : TableVar(((VariableTableReference)tref).Variable.Name);
        if (flat[ti].On != null) where.Add(Bool(flat[ti].On, sc));
        var sb = new System.Text.StringBuilder();
        bool first = true;
        for (int i = 0; i < flat.Count; i++)
        {
            if (i == ti) continue;
            var (kw, sql, on) = flat[i];
            if (!first) sb.Append(kw == "," || kw == null || (i == ti + 1 && ti == 0) ? ", " : " " + kw + " ");
            sb.Append(sql);
            if (on != null)
            {
                if (first || (i == ti + 1 && ti == 0)) where.Add(Bool(on, sc));
                else sb.Append(" ON ").Append(Bool(on, sc));
            }
            first = false;
        }
        return (def, alias, sb.Length > 0 ? sb.ToString() : null);
    }

    static TableReference FindNamed(FromClause f, string alias)
    {
        TableReference found = null;
        void Walk(TableReference t)
        {
            switch (t)
            {
                case NamedTableReference n when (n.Alias?.Value ?? n.SchemaObject.BaseIdentifier.Value).Equals(alias, StringComparison.OrdinalIgnoreCase): found = n; break;
                case VariableTableReference v when (v.Alias?.Value ?? v.Variable.Name).Equals(alias, StringComparison.OrdinalIgnoreCase): found = v; break;
                case QualifiedJoin q: Walk(q.FirstTableReference); Walk(q.SecondTableReference); break;
                case UnqualifiedJoin u: Walk(u.FirstTableReference); Walk(u.SecondTableReference); break;
                case JoinParenthesisTableReference p: Walk(p.Join); break;
            }
        }
        foreach (var t in f.TableReferences) Walk(t);
        return found;
    }

    void Delete(DeleteStatement s)
    {
        var spec = s.DeleteSpecification;
        // As with UPDATE, DELETE with OUTPUT, OUTPUT INTO or TOP (n) is rejected, though SQL
        // Server supports all three.
        if (spec.OutputClause != null || spec.OutputIntoClause != null || spec.TopRowFilter != null) throw NotSupported(spec);
        _dml = "DELETE";
        string sql;
        TableDef def;
        if (spec.FromClause != null)
        {
            var sc = new Scope(null);
            var from = FromClause(spec.FromClause, sc);
            var tname = spec.Target is NamedTableReference tn ? tn.SchemaObject.BaseIdentifier.Value : ((VariableTableReference)spec.Target).Variable.Name;
            var tref = FindNamed(spec.FromClause, tname) ?? throw NotSupported(spec.FromClause);
            def = tref is NamedTableReference n ? Table(n.SchemaObject) : TableVar(((VariableTableReference)tref).Variable.Name);
            var alias = tref is NamedTableReference n2 ? n2.Alias?.Value ?? n2.SchemaObject.BaseIdentifier.Value : ((VariableTableReference)tref).Alias?.Value ?? tname;
            var w = spec.WhereClause?.SearchCondition != null ? " WHERE " + Bool(spec.WhereClause.SearchCondition, sc) : "";
            sql = $"DELETE FROM {def.Sql} WHERE _rowid_ IN (SELECT {Qn(alias)}._rowid_ FROM {from}{w})";
        }
        else
        {
            def = Target(spec.Target, out var alias);
            var sc = new Scope(null);
            sc.Srcs.Add(new Src { Name = alias, Cols = def.Cols.Select(c => (c.Name, c.T())).ToList() });
            sql = $"DELETE FROM {def.Sql} AS {Qn(alias)}" + (spec.WhereClause?.SearchCondition != null ? " WHERE " + Bool(spec.WhereClause.SearchCondition, sc) : "");
        }
        var cap = BeginCapture(def, "DELETE");
        int cnt = NonQuery(sql, P);
        RowCount = cnt;
        Done(0, Tds.CmdDelete, cnt);
        EndCapture(def, cap);
    }

    // ---------- EXEC ----------
    sealed class Arg { public string Name; public object Value; public SqlType T; public bool Output; public string CallerVar; }

    void ExecuteSt(ExecuteStatement s)
    {
        var spec = s.ExecuteSpecification;
        switch (spec.ExecutableEntity)
        {
            case ExecutableStringList sl:
            {
                var sql = string.Concat(sl.Strings.Select(x => Convert.ToString(Eval(x).Item1)));
                Dynamic(sql, new Frame());
                break;
            }
            case ExecutableProcedureReference pr:
            {
                var name = pr.ProcedureReference?.ProcedureReference?.Name;
                string pname = name?.BaseIdentifier.Value ?? Convert.ToString(Eval(pr.ProcedureReference.ProcedureVariable).Item1);
                var args = pr.Parameters.Select(p =>
                {
                    var a = new Arg { Name = p.Variable?.Name, Output = p.IsOutput };
                    if (p.ParameterValue is VariableReference vr && p.IsOutput) { a.CallerVar = vr.Name; var v = GetVar(vr.Name); (a.Value, a.T) = (v.V, v.T); }
                    else if (p.ParameterValue is DefaultLiteral) a.T = null;
                    else if (p.ParameterValue is ColumnReferenceExpression cr && cr.MultiPartIdentifier.Count == 1) (a.Value, a.T) = (cr.MultiPartIdentifier.Identifiers[0].Value, SqlType.NVarChar);
                    else (a.Value, a.T) = Eval(p.ParameterValue);
                    return a;
                }).ToList();
                var db = name?.DatabaseIdentifier != null ? Canonical(name.DatabaseIdentifier.Value) : CurrentDb;
                int rv = Call(pname, db, args);
                if (spec.Variable != null) SetVar(spec.Variable.Name, (long)rv, SqlType.Int);
                break;
            }
            default: throw NotSupported(spec);
        }
    }

    // Runs T-SQL text as its own batch scope (EXEC('...'), sp_executesql).
    void Dynamic(string sql, Frame frame)
    {
        var script = Parse(sql, out var errors);
        if (ReportParse(errors)) return;
        _nest++;
        var savedReturn = _return;
        try
        {
            foreach (var b in script.Batches)
            {
                var saved = F;
                F = frame;
                try
                {
                    PreAttach(b.Statements);
                    ExecList(b.Statements);
                }
                finally
                {
                    foreach (var t in frame.Tables.Values) try { NonQuery($"DROP TABLE IF EXISTS temp.{Qn(t.SqlName)}"); } catch { }
                    frame.Tables.Clear();
                    F = saved;
                }
            }
        }
        finally { _nest--; _return = savedReturn; }
    }

    object ArgValue(List<Arg> args, string name, int pos, object dflt)
    {
        var a = args.FirstOrDefault(x => x.Name != null && x.Name.Equals(name, StringComparison.OrdinalIgnoreCase)) ?? (pos < args.Count && args[pos].Name == null ? args[pos] : null);
        return a == null || a.T == null ? dflt : a.Value;
    }

    // EXEC db..proc runs the procedure in that database's context.
    int Call(string name, string db, List<Arg> args)
    {
        if (db.Equals(CurrentDb, StringComparison.OrdinalIgnoreCase)) return CallHere(name, db, args);
        var saved = CurrentDb;
        Attach(db);
        CurrentDb = db;
        try { return CallHere(name, db, args); }
        finally { CurrentDb = saved; }
    }

    int CallHere(string name, string db, List<Arg> args)
    {
        switch (name.ToLowerInvariant())
        {
            case "sp_getapplock":
            {
                // Only @Resource, @LockMode, @LockOwner and @LockTimeout are read. @DbPrincipal is
                // ignored here, while SQL Server checks it and defaults it to public.
                var res = Convert.ToString(ArgValue(args, "@Resource", 0, null));
                var mode = Convert.ToString(ArgValue(args, "@LockMode", 1, "Exclusive"));
                var owner = Convert.ToString(ArgValue(args, "@LockOwner", 2, "Transaction"));
                // When @LockTimeout is omitted, the wait is fixed at -1 here. SQL Server instead
                // uses the session's current LOCK_TIMEOUT setting.
                var timeout = Convert.ToInt32(ArgValue(args, "@LockTimeout", 3, -1L));
                bool tran = !owner.Equals("Session", StringComparison.OrdinalIgnoreCase);
                if (tran && _tranCount == 0)
                {
                    Report(new SqlErr(1223, 16, $"Cannot acquire the application lock (Resource: '{res}') for the transaction because no transaction is active."), 0);
                    return -999;
                }
                int r = _server.GetAppLock(this, res, mode, tran, timeout);
                if (r < 0) Report(new SqlErr(1222, 16, "Lock request time out period exceeded."), 0);
                return r;
            }
            case "sp_releaseapplock":
            {
                var res = Convert.ToString(ArgValue(args, "@Resource", 0, null));
                var owner = Convert.ToString(ArgValue(args, "@LockOwner", 1, "Transaction"));
                if (_server.ReleaseAppLock(this, res, !owner.Equals("Session", StringComparison.OrdinalIgnoreCase))) return 0;
                Report(new SqlErr(1223, 16, $"Cannot release the application lock (Database Principal: 'public', Resource: '{res}') because it is not currently held."), 0);
                return -999;
            }
            case "sp_executesql":
            {
                var sql = Convert.ToString(ArgValue(args, "@stmt", 0, ""));
                var defs = args.Count > 1 ? Convert.ToString(ArgValue(args, "@params", 1, null)) : null;
                var frame = ParamFrame(defs, args.Skip(2).ToList());
                Dynamic(sql, frame);
                foreach (var a in args.Skip(2).Where(a => a.Output && a.CallerVar != null))
                    if (frame.Vars.TryGetValue(a.Name ?? "", out var v)) SetVar(a.CallerVar, v.V, v.T);
                return 0;
            }
            case "sp_msforeachtable":
            {
                // Unnamed arguments are taken as @command1, @command2 and @command3 from positions
                // 0, 1 and 2. @replacechar is looked up at position 9, so in practice it is found
                // only by name. SQL Server's sp_MSforeachtable puts @replacechar second, so a
                // positional call that passes it is read differently here.
                var cmds = new[] { "@command1", "@command2", "@command3" }.Select((n, i) => ArgValue(args, n, i, null) as string).Where(c => c != null).ToList();
                var ch = ArgValue(args, "@replacechar", 9, "?") as string ?? "?";
                var tables = Rows($"SELECT name FROM {Qn(CurrentDb)}.__objects WHERE kind = 'U' ORDER BY name").Select(r => (string)r[0]).ToList();
                // Every table is substituted as [dbo].[name], whatever its schema. The other
                // options of sp_MSforeachtable, such as @whereand, @precommand and @postcommand,
                // are not read. SQL Server substitutes each table's own quoted schema.
                foreach (var t in tables) foreach (var c in cmds) Dynamic(c.Replace(ch, "[dbo].[" + t + "]"), new Frame());
                return 0;
            }
            case "sp_reset_connection": Reset(false); return 0;
        }
        var p = Obj(db, name, "P");
        if (p == null) { Report(new SqlErr(2812, 16, $"Could not find stored procedure '{name}'."), 0); return -6; }
        return RunProc(p, args);
    }

    Frame ParamFrame(string defs, List<Arg> values)
    {
        var frame = new Frame();
        if (string.IsNullOrWhiteSpace(defs)) return frame;
        var script = Parse("DECLARE " + System.Text.RegularExpressions.Regex.Replace(defs, @"\s+(OUTPUT|OUT|READONLY)\b", "", System.Text.RegularExpressions.RegexOptions.IgnoreCase), out var errors);
        if (errors.Count > 0) throw new SqlErr(102, 15, errors[0].Message);
        var decl = (DeclareVariableStatement)script.Batches[0].Statements[0];
        int i = 0;
        foreach (var d in decl.Declarations)
        {
            var t = SqlType.Of(d.DataType);
            var a = values.FirstOrDefault(x => x.Name != null && x.Name.Equals(d.VariableName.Value, StringComparison.OrdinalIgnoreCase)) ?? (i < values.Count && string.IsNullOrEmpty(values[i].Name) ? values[i] : null);
            frame.Vars[d.VariableName.Value] = new Var { T = t, V = a == null ? null : Conv.To(a.Value, a.T, t) };
            i++;
        }
        return frame;
    }

    int RunProc(TableDef p, List<Arg> args)
    {
        var script = Parse(p.Text, out var errors);
        if (errors.Count > 0) throw new SqlErr(102, 15, errors[0].Message);
        var body = script.Batches[0].Statements[0] as ProcedureStatementBody ?? throw new SqlErr(2812, 16, $"Could not find stored procedure '{p.Name}'.");
        var frame = new Frame();
        for (int i = 0; i < body.Parameters.Count; i++)
        {
            var pp = body.Parameters[i];
            var t = SqlType.Of(pp.DataType);
            var a = args.FirstOrDefault(x => x.Name != null && x.Name.Equals(pp.VariableName.Value, StringComparison.OrdinalIgnoreCase)) ?? (i < args.Count && args[i].Name == null ? args[i] : null);
            object v;
            if (a != null && a.T != null) v = Conv.To(a.Value, a.T, t);
            else if (pp.Value != null) { var (dv, dt) = Eval(pp.Value); v = Conv.To(dv, dt, t); }
            else throw new SqlErr(201, 16, $"Procedure or function '{p.Name}' expects parameter '{pp.VariableName.Value}', which was not supplied.");
            frame.Vars[pp.VariableName.Value] = new Var { T = t, V = v };
        }
        var saved = F;
        var savedReturn = _return;
        F = frame;
        _nest++;
        _return = null;
        int rv;
        try
        {
            ExecList(body.StatementList.Statements);
            rv = _return ?? 0;
        }
        finally
        {
            foreach (var t in frame.Tables.Values) try { NonQuery($"DROP TABLE IF EXISTS temp.{Qn(t.SqlName)}"); } catch { }
            F = saved;
            _nest--;
            _return = savedReturn;
        }
        foreach (var a in args.Where(a => a.Output && a.CallerVar != null && a.Name != null))
            if (frame.Vars.TryGetValue(a.Name, out var v)) SetVar(a.CallerVar, v.V, v.T);
        if (!_rpc) _tds.Done(Tds.DoneMore, 0, 0, 0xFE);
        return rv;
    }

    // An RPC request: sp_executesql with parameters, or a procedure by name.
    public void Rpc(string proc, List<Tds.Param> ps)
    {
        _rpc = true;
        Refresh();
        int rv = 0;
        var outs = new List<(int Ordinal, Tds.Param P, Frame F)>();
        try
        {
            var frame = new Frame();
            if (proc.Equals("sp_executesql", StringComparison.OrdinalIgnoreCase))
            {
                var sql = ps.Count > 0 ? Convert.ToString(ps[0].Value) : "";
                var defs = ps.Count > 1 ? Convert.ToString(ps[1].Value) : null;
                frame = ParamFrame(defs, ps.Skip(2).Select(p => new Arg { Name = p.Name, Value = p.Value, T = p.Type }).ToList());
                var script = Parse(sql, out var errors);
                if (!ReportParse(errors))
                    foreach (var b in script.Batches) if (!RunFrame(b.Statements, frame)) break;
                for (int i = 2; i < ps.Count; i++) if (ps[i].Output) outs.Add((i, ps[i], frame));
            }
            else
            {
                // An RPC to a procedure keeps only the last part of the name and runs it in the
                // current database. SQL Server honours a database or schema prefix given in the
                // RPC name.
                var name = proc.Split('.').Last().Trim('[', ']');
                var args = ps.Select(p => new Arg { Name = string.IsNullOrEmpty(p.Name) ? null : p.Name, Value = p.Value, T = p.Type, Output = p.Output }).ToList();
                var saved = F;
                F = frame;
                foreach (var a in args.Where(a => a.Output && a.Name != null)) { frame.Vars[a.Name] = new Var { T = a.T, V = a.Value }; a.CallerVar = a.Name; }
                try { rv = Call(name, CurrentDb, args); }
                catch (SqlErr e) { Report(e, 0); }
                finally { F = saved; }
                for (int i = 0; i < ps.Count; i++) if (ps[i].Output) outs.Add((i, ps[i], frame));
            }
        }
        catch (AbortBatch) { }
        catch (SqlErr e) { Report(e, 0); }
        _tds.ReturnStatus(rv);
        foreach (var (ord, p, fr) in outs)
            if (fr.Vars.TryGetValue(p.Name, out var v)) _tds.ReturnValue(ord, p.Name, v.T, Conv.To(v.V, v.T, Tds.Wire(v.T).K == K.NVarChar ? new SqlType(K.NVarChar, -1) : Tds.Wire(v.T)));
        _tds.Done(0, 0, 0, 0xFE);
        _rpc = false;
    }
}
