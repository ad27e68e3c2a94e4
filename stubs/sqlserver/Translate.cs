// Stands in for SQL Server's query compiler: turns ScriptDom's T-SQL tree into SQLite SQL, giving
// every expression SQL Server's type (so results carry int, money, datetime ... and '+' on strings
// concatenates) and its collation (text compares case-insensitively).
using System.Globalization;
using System.Text;
using Microsoft.SqlServer.TransactSql.ScriptDom;

namespace SqlServerStandIn;

sealed class Src { public string Name; public List<(string Name, SqlType T)> Cols; }
sealed class Scope { public readonly List<Src> Srcs = new(); public readonly Scope Up; public Scope(Scope up) { Up = up; } }
readonly record struct SqlExpr(string S, SqlType T);
sealed class OutCol { public string Name, Alias, Var; public SqlType T; }
sealed class SqlQuery { public string Sql; public List<OutCol> Cols; }

sealed partial class Session
{
    Dictionary<string, object> P = new();
    string _viewDb;                                         // translating a view: names stay unqualified
    readonly List<Dictionary<string, SqlExpr>> _subst = new();     // inline function arguments
    readonly List<Dictionary<string, SqlQuery>> _ctes = new();

    static string Qn(string s) => TableDef.Q(s);
    static string Lit(string s) => "'" + s.Replace("'", "''") + "'";
    static readonly CultureInfo Inv = CultureInfo.InvariantCulture;
    static SqlErr NotSupported(TSqlFragment f) => new(50000, 16, $"The SQL Server stand-in does not support '{Text(f)}'.", true);

    public static string Text(TSqlFragment f)
    {
        if (f == null || f.FirstTokenIndex < 0) return "";
        var sb = new StringBuilder();
        for (int i = f.FirstTokenIndex; i <= f.LastTokenIndex; i++) sb.Append(f.ScriptTokenStream[i].Text);
        return sb.ToString();
    }

    string Param(object v)
    {
        var n = "@p" + P.Count;
        P[n] = v;
        return n;
    }

    static string ConvSql(SqlExpr x, SqlType dst, int style = -1) => $"tconv({x.S}, '{x.T}', '{dst}', {style})";

    // The value of x as a dst (for INSERT, UPDATE and the like); strings are not cut here.
    static string Coerce(SqlExpr x, SqlType dst)
    {
        var s = x.T;
        if (dst.K == K.Unknown || x.S == "NULL") return x.S;
        if (dst.IsDate) return s.K == dst.K || (s.IsDate && s.K != K.Date && dst.K != K.Date) ? x.S : ConvSql(x, dst);
        if (dst.K == K.Bit) return s.K == K.Bit ? x.S : ConvSql(x, dst);
        if (dst.IsInt) return s.IsInt || s.K == K.Timestamp ? x.S : ConvSql(x, dst);
        if (dst.K is K.Money or K.SmallMoney or K.Decimal) return s.IsInt || (s.K == dst.K && s.Scale <= dst.Scale) ? x.S : ConvSql(x, dst);
        if (dst.IsApprox) return s.IsNum ? x.S : ConvSql(x, dst);
        if (dst.IsStr) return s.IsStr || s.K == K.Unknown ? x.S : ConvSql(x, dst);
        if (dst.IsBin) return s.IsBin || s.K == K.Unknown ? x.S : ConvSql(x, dst);
        return x.S;
    }

    // ---------- names ----------
    TableDef Table(SchemaObjectName n)
    {
        var name = n.BaseIdentifier.Value;
        var db = n.DatabaseIdentifier?.Value;
        var schema = n.SchemaIdentifier?.Value;
        if (name.StartsWith('#') || (_trig.Count > 0 && db == null && schema == null && Temp(name) != null)) return Temp(name) ?? throw Invalid(Text(n));
        // In this stub a tempdb-qualified name is accepted only for a # table, and any other name
        // throws as invalid. SQL Server also resolves ordinary tables created in tempdb, such as
        // tempdb.dbo.T.
        if (db != null && db.Equals("tempdb", StringComparison.OrdinalIgnoreCase) && !name.StartsWith('#')) throw Invalid(Text(n));
        if (_subst.Count == 0 && _ctes.Count > 0 && db == null && schema == null)
            foreach (var c in _ctes) if (c.TryGetValue(name, out var cq))
                return new TableDef { Name = name, SqlName = name, Cols = cq.Cols.Select(x => new ColDef { Name = x.Name, Type = x.T.ToString() }).ToList() };
        var v = Virtual(db ?? CurrentDb, schema, name);
        if (v != null) return v;
        db = db == null ? CurrentDb : Canonical(db);
        var def = Obj(db, name, "U", "V");
        if (def == null) throw Invalid(Text(n));
        if (_viewDb != null)
        {
            // A view translated here cannot name any object of another database. SQL Server lets a
            // view reference objects in other databases through three-part names.
            if (!db.Equals(_viewDb, StringComparison.OrdinalIgnoreCase)) throw new SqlErr(50000, 16, $"A view here can't name another database's object ({Text(n)}).", true);
            def = def.Clone(); def.SqlName = def.Name;
        }
        return def;
    }

    static SqlErr Invalid(string name) => new(208, 16, $"Invalid object name '{name}'.", true);

    TableDef TableVar(string name) =>
        F.Tables.TryGetValue(name, out var t) ? t : throw new SqlErr(1087, 15, $"Must declare the table variable \"{name}\".", true);

    // ---------- FROM ----------
    string FromClause(FromClause f, Scope sc)
    {
        return string.Join(", ", f.TableReferences.Select(t => JoinSql(t, sc)));
    }

    string JoinSql(TableReference t, Scope sc)
    {
        var flat = new List<(string Kw, string Sql, BooleanExpression On)>();
        Flatten(t, null, null, flat, sc);
        var sb = new StringBuilder();
        foreach (var (kw, sql, on) in flat)
        {
            if (kw != null) sb.Append(' ').Append(kw).Append(' ');
            sb.Append(sql);
            if (on != null) sb.Append(" ON ").Append(Bool(on, sc));
        }
        return sb.ToString();
    }

    // A join on the right of a join keeps its parentheses: A LEFT JOIN B JOIN C ON x ON y (the ON y
    // may name C) is written A LEFT JOIN (B JOIN C ON x) ON y.
    void Flatten(TableReference t, string kw, BooleanExpression on, List<(string, string, BooleanExpression)> flat, Scope sc)
    {
        while (t is JoinParenthesisTableReference p) t = p.Join;
        if (t is QualifiedJoin q)
        {
            Flatten(q.FirstTableReference, kw, on, flat, sc);
            var k = q.QualifiedJoinType switch
            {
                QualifiedJoinType.Inner => "JOIN", QualifiedJoinType.LeftOuter => "LEFT JOIN",
                QualifiedJoinType.RightOuter => "RIGHT JOIN", _ => "FULL JOIN"
            };
            var second = q.SecondTableReference;
            while (second is JoinParenthesisTableReference sp) second = sp.Join;
            if (second is QualifiedJoin or UnqualifiedJoin) flat.Add((k, "(" + JoinSql(second, sc) + ")", q.SearchCondition));
            else Flatten(second, k, q.SearchCondition, flat, sc);
            return;
        }
        if (t is UnqualifiedJoin u)
        {
            // Among joins without ON, only CROSS JOIN is translated. SQL Server also accepts CROSS
            // APPLY and OUTER APPLY, which throw here.
            if (u.UnqualifiedJoinType != UnqualifiedJoinType.CrossJoin) throw NotSupported(u);
            Flatten(u.FirstTableReference, kw, on, flat, sc);
            Flatten(u.SecondTableReference, "CROSS JOIN", null, flat, sc);
            return;
        }
        flat.Add((kw, Single(t, sc), on));
    }

    string Single(TableReference t, Scope sc)
    {
        switch (t)
        {
            case NamedTableReference n:
            {
                var def = Table(n.SchemaObject);
                var alias = n.Alias?.Value ?? n.SchemaObject.BaseIdentifier.Value;
                sc.Srcs.Add(new Src { Name = alias, Cols = def.Cols.Select(c => (c.Name, c.T())).ToList() });
                return def.Sql + " AS " + Qn(alias);
            }
            case VariableTableReference v:
            {
                var def = TableVar(v.Variable.Name);
                var alias = v.Alias?.Value ?? v.Variable.Name;
                sc.Srcs.Add(new Src { Name = alias, Cols = def.Cols.Select(c => (c.Name, c.T())).ToList() });
                return def.Sql + " AS " + Qn(alias);
            }
            case QueryDerivedTable d:
            {
                var q = Query(d.QueryExpression, sc.Up);
                var names = d.Columns.Count > 0 ? d.Columns.Select(c => c.Value).ToList() : q.Cols.Select(c => c.Name).ToList();
                var alias = d.Alias.Value;
                sc.Srcs.Add(new Src { Name = alias, Cols = names.Select((n, i) => (n, q.Cols[i].T)).ToList() });
                var sql = d.Columns.Count > 0 || q.Cols.Any(c => c.Alias != c.Name)
                    ? $"SELECT {string.Join(", ", q.Cols.Select((c, i) => Qn(c.Alias) + " AS " + Qn(names[i])))} FROM ({q.Sql})"
                    : q.Sql;
                return $"({sql}) AS {Qn(alias)}";
            }
            case PivotedTableReference p: return Pivot(p, sc);
            case SchemaObjectFunctionTableReference f: return InlineTableFunction(f, sc);
        }
        throw NotSupported(t);
    }

    string Pivot(PivotedTableReference p, Scope sc)
    {
        var inner = new Scope(sc.Up);
        var srcSql = Single(p.TableReference, inner);
        var src = inner.Srcs[0];
        string pcol = p.PivotColumn.MultiPartIdentifier.Identifiers[^1].Value;
        var vcols = p.ValueColumns.Select(v => v.MultiPartIdentifier.Identifiers[^1].Value).ToList();
        var agg = p.AggregateFunctionIdentifier.Identifiers[^1].Value.ToUpperInvariant();
        var group = src.Cols.Where(c => !c.Name.Equals(pcol, StringComparison.OrdinalIgnoreCase) && !vcols.Contains(c.Name, StringComparer.OrdinalIgnoreCase)).ToList();
        var ptype = src.Cols.FirstOrDefault(c => c.Name.Equals(pcol, StringComparison.OrdinalIgnoreCase)).T ?? SqlType.Unknown;
        var vtype = src.Cols.FirstOrDefault(c => c.Name.Equals(vcols[0], StringComparison.OrdinalIgnoreCase)).T ?? SqlType.Unknown;
        var rtype = agg switch { "COUNT" => SqlType.Int, "SUM" or "AVG" => SumType(vtype), _ => vtype };
        string Col(string c) => Qn(src.Name) + "." + Qn(c);
        var parts = group.Select(g => Col(g.Name)).ToList();
        foreach (var ic in p.InColumns)
        {
            parts.Add($"{agg}(CASE WHEN {Col(pcol)} = {(ptype.IsNum ? ic.Value : Lit(ic.Value) + " COLLATE CI")} THEN {Col(vcols[0])} END) AS {Qn(ic.Value)}");
        }
        var alias = p.Alias.Value;
        sc.Srcs.Add(new Src { Name = alias, Cols = group.Concat(p.InColumns.Select(ic => (ic.Value, rtype))).ToList() });
        var gb = group.Count > 0 ? " GROUP BY " + string.Join(", ", group.Select(g => Col(g.Name))) : "";
        return $"(SELECT {string.Join(", ", parts)} FROM {srcSql}{gb}) AS {Qn(alias)}";
    }

    // ---------- queries ----------
    public SqlQuery Query(QueryExpression q, Scope up, OrderByClause extra = null)
    {
        switch (q)
        {
            case QuerySpecification qs:
                if (qs.ForClause is XmlForClause) { var x = ForXml(qs, up, false); return new SqlQuery { Sql = "SELECT " + x.S + " AS \"__c0\"", Cols = new() { new OutCol { Name = "XML_F52E2B61-18A1-11d1-B105-00805F49916B", Alias = "__c0", T = new SqlType(K.NText, -1) } } }; }
                return Spec(qs, up, extra);
            case QueryParenthesisExpression p:
            {
                var ob = p.OrderByClause ?? extra;
                if (p.QueryExpression is QuerySpecification iqs && iqs.OrderByClause == null && iqs.TopRowFilter == null && iqs.ForClause == null)
                    return Spec(iqs, up, ob);
                var iq = Query(p.QueryExpression, up);
                if (ob == null) return iq;
                return new SqlQuery { Sql = $"SELECT * FROM ({iq.Sql}) ORDER BY {CompoundOrder(ob, iq.Cols)}", Cols = iq.Cols };
            }
            case BinaryQueryExpression b:
            {
                var l = Operand(b.FirstQueryExpression, up);
                var r = Operand(b.SecondQueryExpression, up);
                var op = b.BinaryQueryExpressionType switch
                {
                    BinaryQueryExpressionType.Union => b.All ? "UNION ALL" : "UNION",
                    BinaryQueryExpressionType.Except => "EXCEPT", _ => "INTERSECT"
                };
                var cols = l.Cols.Select((c, i) => new OutCol { Name = c.Name, Alias = c.Alias, T = i < r.Cols.Count ? SqlType.Higher(c.T, r.Cols[i].T) : c.T }).ToList();
                var ob = b.OrderByClause ?? extra;
                return new SqlQuery { Sql = $"{l.Sql} {op} {r.Sql}" + (ob != null ? " ORDER BY " + CompoundOrder(ob, cols) : ""), Cols = cols };
            }
        }
        throw NotSupported(q);
    }

    SqlQuery Operand(QueryExpression q, Scope up)
    {
        var x = Query(q, up);
        if (q is QuerySpecification qs && qs.OrderByClause == null && qs.TopRowFilter == null) return x;
        if (q is BinaryQueryExpression && q.OrderByClause == null) return x;
        return new SqlQuery { Sql = $"SELECT * FROM ({x.Sql})", Cols = x.Cols };
    }

    static string CompoundOrder(OrderByClause ob, List<OutCol> cols) => string.Join(", ", ob.OrderByElements.Select(e =>
    {
        string term = e.Expression switch
        {
            IntegerLiteral il => il.Value,
            ColumnReferenceExpression cr when cols.FindIndex(c => c.Name.Equals(cr.MultiPartIdentifier.Identifiers[^1].Value, StringComparison.OrdinalIgnoreCase)) is int i && i >= 0
                => (i + 1).ToString(Inv) + (cols[i].T.IsStr ? " COLLATE CI" : ""),
            _ => throw NotSupported(e)
        };
        return term + (e.SortOrder == SortOrder.Descending ? " DESC" : "");
    }));

    SqlQuery Spec(QuerySpecification qs, Scope up, OrderByClause extra = null)
    {
        var sc = new Scope(up);
        var sb = new StringBuilder("SELECT ");
        if (qs.UniqueRowFilter == UniqueRowFilter.Distinct) sb.Append("DISTINCT ");
        string from = qs.FromClause == null ? null : FromClause(qs.FromClause, sc);
        var cols = new List<OutCol>();
        var parts = new List<string>();
        foreach (var el in qs.SelectElements)
        {
            switch (el)
            {
                case SelectStarExpression st:
                {
                    var q = st.Qualifier?.Identifiers[^1].Value;
                    var srcs = sc.Srcs.Where(s => q == null || s.Name.Equals(q, StringComparison.OrdinalIgnoreCase)).ToList();
                    if (srcs.Count == 0) throw new SqlErr(q == null ? 263 : 4104, 16, q == null ? "Must specify table to select from." : $"The multi-part identifier \"{Text(st.Qualifier)}\" could not be bound.", true);
                    foreach (var s in srcs)
                        foreach (var c in s.Cols)
                        {
                            var alias = Alias(c.Name, cols);
                            parts.Add($"{Qn(s.Name)}.{Qn(c.Name)} AS {Qn(alias)}");
                            cols.Add(new OutCol { Name = c.Name, Alias = alias, T = c.T });
                        }
                    break;
                }
                case SelectScalarExpression se:
                {
                    var x = Expr(se.Expression, sc);
                    var inner = se.Expression;
                    while (inner is ParenthesisExpression pe) inner = pe.Expression;
                    var name = se.ColumnName?.Value ?? (inner is ColumnReferenceExpression cr && cr.ColumnType == ColumnType.Regular ? cr.MultiPartIdentifier.Identifiers[^1].Value : "");
                    var alias = Alias(name, cols);
                    parts.Add(x.S + " AS " + Qn(alias));
                    cols.Add(new OutCol { Name = name, Alias = alias, T = x.T });
                    break;
                }
                case SelectSetVariable sv:
                {
                    var x = Expr(sv.Expression, sc);
                    if (sv.AssignmentKind != AssignmentKind.Equals) x = Compound(sv.AssignmentKind, Expr(sv.Variable, sc), x);
                    var alias = "__c" + cols.Count;
                    parts.Add(x.S + " AS " + Qn(alias));
                    cols.Add(new OutCol { Name = "", Alias = alias, T = x.T, Var = sv.Variable.Name });
                    break;
                }
                default: throw NotSupported(el);
            }
        }
        sb.Append(string.Join(", ", parts));
        if (from != null) sb.Append(" FROM ").Append(from);
        if (qs.WhereClause?.SearchCondition != null) sb.Append(" WHERE ").Append(Bool(qs.WhereClause.SearchCondition, sc));
        if (qs.GroupByClause != null)
        {
            // Only plain expressions can be grouped here. SQL Server also accepts ROLLUP, CUBE and
            // GROUPING SETS, which throw in this stub.
            var gs = qs.GroupByClause.GroupingSpecifications.Select(g => g is ExpressionGroupingSpecification eg
                ? Expr(eg.Expression, sc) is var x && x.T.IsStr ? x.S + " COLLATE CI" : x.S
                : throw NotSupported(g));
            sb.Append(" GROUP BY ").Append(string.Join(", ", gs));
        }
        if (qs.HavingClause != null) sb.Append(" HAVING ").Append(Bool(qs.HavingClause.SearchCondition, sc));
        var ob = qs.OrderByClause ?? extra;
        if (ob != null) sb.Append(" ORDER BY ").Append(OrderBy(ob, sc, cols));
        if (qs.TopRowFilter != null)
        {
            // TOP ... PERCENT and TOP ... WITH TIES throw here, although SQL Server supports both.
            // A plain TOP becomes a LIMIT of the evaluated count.
            if (qs.TopRowFilter.Percent || qs.TopRowFilter.WithTies) throw NotSupported(qs.TopRowFilter);
            var (v, _) = Eval(qs.TopRowFilter.Expression);
            sb.Append(" LIMIT ").Append(Convert.ToInt64(v ?? 0L, Inv));
        }
        return new SqlQuery { Sql = sb.ToString(), Cols = cols };
    }

    // A result column keeps its own name in SQLite unless it has none or repeats one.
    static string Alias(string name, List<OutCol> cols) =>
        name != "" && !name.StartsWith("__c", StringComparison.Ordinal) && !cols.Any(c => c.Alias.Equals(name, StringComparison.OrdinalIgnoreCase)) ? name : "__c" + cols.Count;

    string OrderBy(OrderByClause ob, Scope sc, List<OutCol> cols) => string.Join(", ", ob.OrderByElements.Select(e =>
    {
        string term;
        if (e.Expression is IntegerLiteral il) term = il.Value;
        else if (e.Expression is ColumnReferenceExpression cr && cr.MultiPartIdentifier.Count == 1
                 && cols.FirstOrDefault(c => c.Var == null && c.Name.Equals(cr.MultiPartIdentifier.Identifiers[0].Value, StringComparison.OrdinalIgnoreCase)) is OutCol oc)
            term = Qn(oc.Alias) + (oc.T.IsStr ? " COLLATE CI" : "");
        else { var x = Expr(e.Expression, sc); term = x.S + (x.T.IsStr ? " COLLATE CI" : ""); }
        return term + (e.SortOrder == SortOrder.Descending ? " DESC" : "");
    }));


    SqlExpr ForXml(QuerySpecification qs, Scope up, bool value)
    {
        var xml = (XmlForClause)qs.ForClause;
        // Only FOR XML PATH is handled. SQL Server's RAW, AUTO and EXPLICIT modes throw here.
        var path = xml.Options.FirstOrDefault(o => o.OptionKind == XmlForClauseOptions.Path) ?? throw NotSupported(xml);
        var row = path.Value?.Value ?? "row";
        var q = Spec(qs, up);
        var parts = q.Cols.Select(c =>
        {
            var v = "__x." + Qn(c.Alias);
            var txt = $"tconv({v}, '{c.T}', 'nvarchar(max)', -1)";
            if (!value) txt = $"txml({txt})";
            // Every named column becomes a child element whose tag is the column name as written.
            // In PATH mode, SQL Server makes an alias starting with @ an attribute and an alias
            // containing / nested elements, but this stub puts such a name into the tag as it
            // stands.
            return c.Name == "" || value ? $"ifnull({txt}, '')" : $"CASE WHEN {v} IS NULL THEN '' ELSE '<{c.Name}>' || {txt} || '</{c.Name}>' END";
        });
        var r = string.Join(" || ", parts);
        if (!value && row != "") r = $"'<{row}>' || {r} || '</{row}>'";
        return new SqlExpr($"(SELECT group_concat({r}, '') FROM ({q.Sql}) AS __x)", new SqlType(K.NVarChar, -1));
    }

    // ---------- expressions ----------
    SqlExpr Compound(AssignmentKind k, SqlExpr target, SqlExpr v) => k switch
    {
        AssignmentKind.AddEquals => Arith(BinaryExpressionType.Add, target, v),
        AssignmentKind.SubtractEquals => Arith(BinaryExpressionType.Subtract, target, v),
        AssignmentKind.MultiplyEquals => Arith(BinaryExpressionType.Multiply, target, v),
        AssignmentKind.DivideEquals => Arith(BinaryExpressionType.Divide, target, v),
        AssignmentKind.ModEquals => Arith(BinaryExpressionType.Modulo, target, v),
        AssignmentKind.BitwiseAndEquals => Arith(BinaryExpressionType.BitwiseAnd, target, v),
        AssignmentKind.BitwiseOrEquals => Arith(BinaryExpressionType.BitwiseOr, target, v),
        _ => Arith(BinaryExpressionType.BitwiseXor, target, v)
    };

    static SqlType SumType(SqlType t) => t.K switch
    {
        K.Bit or K.TinyInt or K.SmallInt or K.Int => SqlType.Int, K.BigInt => SqlType.BigInt,
        K.Money or K.SmallMoney => SqlType.Money, K.Decimal => new SqlType(K.Decimal, 0, 38, t.Scale),
        K.Unknown => SqlType.Unknown, _ => SqlType.Float
    };

    static SqlType AsDecimal(SqlType t) => t.K switch
    {
        K.Decimal => t, K.BigInt => new SqlType(K.Decimal, 0, 19, 0), K.Int => new SqlType(K.Decimal, 0, 10, 0),
        K.SmallInt => new SqlType(K.Decimal, 0, 5, 0), _ => new SqlType(K.Decimal, 0, 3, 0)
    };

    SqlExpr Arith(BinaryExpressionType op, SqlExpr a, SqlExpr b)
    {
        var t = SqlType.Higher(a.T, b.T);
        if (t.K == K.Decimal && (a.T.IsInt || a.T.K == K.Decimal) && (b.T.IsInt || b.T.K == K.Decimal))
        {
            var (d1, d2) = (AsDecimal(a.T), AsDecimal(b.T));
            int scale = op switch
            {
                BinaryExpressionType.Multiply => d1.Scale + d2.Scale,
                BinaryExpressionType.Divide => Math.Max(6, d1.Scale + d2.Prec + 1),
                _ => Math.Max(d1.Scale, d2.Scale)
            };
            // Decimal results here always get precision 38, with scale capped at 20. For example,
            // decimal(10,2) * decimal(10,2) gives scale 2+2 = 4, so decimal(38,4). SQL Server
            // gives decimal(21,4) and lowers scale (not below 6) only when precision would pass
            // 38.
            t = new SqlType(K.Decimal, 0, 38, Math.Min(scale, 20));
        }
        switch (op)
        {
            case BinaryExpressionType.Add:
                if ((a.T.IsStr || a.T.K == K.Unknown) && (b.T.IsStr || b.T.K == K.Unknown) && (a.T.IsStr || b.T.IsStr))
                {
                    int len = a.T.Len < 0 || b.T.Len < 0 ? -1 : a.T.Len + b.T.Len;
                    return new SqlExpr($"({a.S} || {b.S})", new SqlType(a.T.IsUnicode || b.T.IsUnicode ? K.NVarChar : K.VarChar, len > 8000 ? -1 : len));
                }
                if (a.T.IsDate && b.T.IsNum) return new SqlExpr($"tdateadd('day', {b.S}, {a.S}, {(a.T.K == K.Date ? 1 : 0)})", a.T);
                if (b.T.IsDate && a.T.IsNum) return new SqlExpr($"tdateadd('day', {a.S}, {b.S}, {(b.T.K == K.Date ? 1 : 0)})", b.T);
                return new SqlExpr($"({Num(a, t)} + {Num(b, t)})", t);
            case BinaryExpressionType.Subtract:
                if (a.T.IsDate && b.T.IsNum) return new SqlExpr($"tdateadd('day', -({b.S}), {a.S}, {(a.T.K == K.Date ? 1 : 0)})", a.T);
                return new SqlExpr($"({Num(a, t)} - {Num(b, t)})", t);
            case BinaryExpressionType.Multiply: return new SqlExpr($"({Num(a, t)} * {Num(b, t)})", t);
            case BinaryExpressionType.Divide: return new SqlExpr($"tdiv({Num(a, t)}, {Num(b, t)}, {(t.IsInt ? 1 : 0)})", t);
            case BinaryExpressionType.Modulo: return new SqlExpr($"tmod({a.S}, {b.S})", t);
            case BinaryExpressionType.BitwiseAnd: return new SqlExpr($"({a.S} & {b.S})", t);
            case BinaryExpressionType.BitwiseOr: return new SqlExpr($"({a.S} | {b.S})", t);
            default: return new SqlExpr($"tbxor({a.S}, {b.S})", t);
        }
    }

    // a string used in arithmetic is converted to the number type first
    static string Num(SqlExpr x, SqlType t) => (x.T.IsStr || x.T.IsBin && x.T.K != K.Timestamp) && t.IsNum ? ConvSql(x, t) : x.S;

    public SqlExpr Expr(ScalarExpression e, Scope sc)
    {
        switch (e)
        {
            case ColumnReferenceExpression c: return Column(c, sc);
            case IntegerLiteral i:
                return long.TryParse(i.Value, out var iv) && iv <= int.MaxValue ? new SqlExpr(i.Value, SqlType.Int)
                    : new SqlExpr(i.Value, new SqlType(K.Decimal, 0, Math.Max(i.Value.Length, 1), 0));
            case NumericLiteral n:
            {
                int dot = n.Value.IndexOf('.');
                int scale = dot < 0 ? 0 : n.Value.Length - dot - 1;
                var v = n.Value.StartsWith('.') ? "0" + n.Value : n.Value.EndsWith('.') ? n.Value + "0" : n.Value;
                return new SqlExpr(v, new SqlType(K.Decimal, 0, Math.Max(n.Value.Replace(".", "").Length, scale), scale));
            }
            case RealLiteral r: return new SqlExpr(double.Parse(r.Value, Inv).ToString("R", Inv), SqlType.Float);
            case MoneyLiteral m: return new SqlExpr(m.Value.TrimStart('$', '£', '€'), SqlType.Money);
            case StringLiteral s: return new SqlExpr(Lit(s.Value), new SqlType(s.IsNational ? K.NVarChar : K.VarChar, Math.Max(1, s.Value.Length)));
            case NullLiteral: return new SqlExpr("NULL", SqlType.Unknown);
            case BinaryLiteral b:
            {
                var hex = b.Value.Length > 2 ? b.Value[2..] : "";
                if (hex.Length % 2 == 1) hex = "0" + hex;
                return new SqlExpr("X'" + hex + "'", new SqlType(K.VarBinary, Math.Max(1, hex.Length / 2)));
            }
            case VariableReference v:
            {
                for (int i = _subst.Count - 1; i >= 0; i--) if (_subst[i].TryGetValue(v.Name, out var sx)) return sx;
                var var = GetVar(v.Name);
                return new SqlExpr(Param(var.V), var.T);
            }
            case GlobalVariableExpression g:
            {
                var (val, t) = Global(g.Name);
                return new SqlExpr(Param(val), t);
            }
            case ParenthesisExpression p: { var x = Expr(p.Expression, sc); return new SqlExpr("(" + x.S + ")", x.T); }
            case UnaryExpression u:
            {
                var x = Expr(u.Expression, sc);
                return u.UnaryExpressionType switch
                {
                    UnaryExpressionType.Negative => new SqlExpr("(-" + Num(x, x.T.IsStr ? SqlType.Float : x.T) + ")", x.T.IsStr ? SqlType.Float : x.T),
                    UnaryExpressionType.Positive => x,
                    _ => new SqlExpr("(~" + x.S + ")", x.T)
                };
            }
            case BinaryExpression b: return Arith(b.BinaryExpressionType, Expr(b.FirstExpression, sc), Expr(b.SecondExpression, sc));
            case CastCall cc: return Cast(Expr(cc.Parameter, sc), SqlType.Of(cc.DataType, true), -1);
            case TryCastCall tc: return Cast(Expr(tc.Parameter, sc), SqlType.Of(tc.DataType, true), -1);
            case ConvertCall cv: return Cast(Expr(cv.Parameter, sc), SqlType.Of(cv.DataType, true), cv.Style == null ? -1 : Convert.ToInt32(Eval(cv.Style).Item1, Inv));
            case TryConvertCall tv: return Cast(Expr(tv.Parameter, sc), SqlType.Of(tv.DataType, true), tv.Style == null ? -1 : Convert.ToInt32(Eval(tv.Style).Item1, Inv));
            case ScalarSubquery sq:
            {
                if (sq.QueryExpression is QuerySpecification fx && fx.ForClause is XmlForClause) return ForXml(fx, sc, false);
                var q = Query(sq.QueryExpression, sc);
                return new SqlExpr("(" + q.Sql + ")", q.Cols[0].T);
            }
            case SearchedCaseExpression sc2:
            {
                var sb = new StringBuilder("CASE");
                SqlType t = SqlType.Unknown;
                var thens = sc2.WhenClauses.Select(w => (Bool(w.WhenExpression, sc), Expr(w.ThenExpression, sc))).ToList();
                var els = sc2.ElseExpression == null ? (SqlExpr?)null : Expr(sc2.ElseExpression, sc);
                foreach (var (_, x) in thens) t = SqlType.Higher(t, x.T);
                if (els != null) t = SqlType.Higher(t, els.Value.T);
                foreach (var (w, x) in thens) sb.Append(" WHEN ").Append(w).Append(" THEN ").Append(Coerce(x, t));
                if (els != null) sb.Append(" ELSE ").Append(Coerce(els.Value, t));
                return new SqlExpr(sb.Append(" END").ToString(), t);
            }
            case SimpleCaseExpression sc3:
            {
                var input = Expr(sc3.InputExpression, sc);
                var sb = new StringBuilder("CASE ").Append(input.S).Append(input.T.IsStr ? " COLLATE CI" : "");
                SqlType t = SqlType.Unknown;
                var thens = sc3.WhenClauses.Select(w => (Expr(w.WhenExpression, sc), Expr(w.ThenExpression, sc))).ToList();
                var els = sc3.ElseExpression == null ? (SqlExpr?)null : Expr(sc3.ElseExpression, sc);
                foreach (var (_, x) in thens) t = SqlType.Higher(t, x.T);
                if (els != null) t = SqlType.Higher(t, els.Value.T);
                foreach (var (w, x) in thens) sb.Append(" WHEN ").Append(w.S).Append(" THEN ").Append(Coerce(x, t));
                if (els != null) sb.Append(" ELSE ").Append(Coerce(els.Value, t));
                return new SqlExpr(sb.Append(" END").ToString(), t);
            }
            case CoalesceExpression co:
            {
                var xs = co.Expressions.Select(x => Expr(x, sc)).ToList();
                var t = xs.Aggregate(SqlType.Unknown, (a, x) => SqlType.Higher(a, x.T));
                return new SqlExpr("coalesce(" + string.Join(", ", xs.Select(x => Coerce(x, t))) + ")", t);
            }
            case NullIfExpression ni: { var a = Expr(ni.FirstExpression, sc); var b = Expr(ni.SecondExpression, sc); return new SqlExpr($"nullif({a.S}, {b.S})", a.T); }
            case IIfCall ii:
            {
                var a = Expr(ii.ThenExpression, sc); var b = Expr(ii.ElseExpression, sc);
                var t = SqlType.Higher(a.T, b.T);
                return new SqlExpr($"CASE WHEN {Bool(ii.Predicate, sc)} THEN {Coerce(a, t)} ELSE {Coerce(b, t)} END", t);
            }
            case LeftFunctionCall lf:
            {
                var s = Expr(lf.Parameters[0], sc); var n = Expr(lf.Parameters[1], sc);
                return new SqlExpr($"substr({Str(s)}, 1, {n.S})", StrType(s.T));
            }
            case RightFunctionCall rf:
            {
                var s = Expr(rf.Parameters[0], sc); var n = Expr(rf.Parameters[1], sc);
                return new SqlExpr($"tright({Str(s)}, {n.S})", StrType(s.T));
            }
            case ParameterlessCall pc:
                return pc.ParameterlessCallType == ParameterlessCallType.CurrentTimestamp ? new SqlExpr("tgetdate()", SqlType.DateTime) : new SqlExpr(Lit(User ?? "dbo"), new SqlType(K.NVarChar, 128));
            case FunctionCall f: return Function(f, sc);
        }
        throw NotSupported(e);
    }

    static SqlType StrType(SqlType t) => t.IsStr ? (t.K is K.Char or K.VarChar or K.Text ? new SqlType(K.VarChar, t.Len) : new SqlType(K.NVarChar, t.Len)) : new SqlType(K.VarChar, 30);
    static string Str(SqlExpr x) => x.T.IsStr || x.T.K == K.Unknown ? x.S : ConvSql(x, new SqlType(K.NVarChar, -1));

    SqlExpr Cast(SqlExpr x, SqlType dst, int style)
    {
        if (x.S == "NULL") return new SqlExpr("NULL", dst);
        var s = x.T;
        bool same = s.K == dst.K && !dst.IsStr && dst.K != K.Decimal && !dst.IsBin;
        if (same || (dst.IsInt && dst.K != K.Bit && (s.IsInt && s.K != K.Bit || s.K == K.Timestamp) && (dst.K == K.BigInt || s.K != K.BigInt)))
            return new SqlExpr(x.S, dst);
        return new SqlExpr(ConvSql(x, dst, style), dst);
    }

    SqlExpr Column(ColumnReferenceExpression c, Scope sc)
    {
        if (c.ColumnType == ColumnType.Wildcard) return new SqlExpr("*", SqlType.Unknown);
        var ids = c.MultiPartIdentifier.Identifiers;
        string col = ids[^1].Value, qual = ids.Count > 1 ? ids[^2].Value : null;
        if (c.ColumnType != ColumnType.Regular) throw NotSupported(c);
        for (var s = sc; s != null; s = s.Up)
            foreach (var src in s.Srcs)
            {
                if (qual != null && !src.Name.Equals(qual, StringComparison.OrdinalIgnoreCase)) continue;
                var i = src.Cols.FindIndex(x => x.Name.Equals(col, StringComparison.OrdinalIgnoreCase));
                if (i >= 0) return new SqlExpr((qual != null ? Qn(src.Name) + "." : "") + Qn(src.Cols[i].Name), src.Cols[i].T);
            }
        if (sc == null || (sc.Srcs.Count == 0 && sc.Up == null))
            throw new SqlErr(207, 16, $"Invalid column name '{col}'.", true);
        if (qual != null && !AnySource(sc, qual))
            throw new SqlErr(4104, 16, $"The multi-part identifier \"{Text(c.MultiPartIdentifier)}\" could not be bound.", true);
        throw new SqlErr(207, 16, $"Invalid column name '{col}'.", true);
    }

    static bool AnySource(Scope sc, string name)
    {
        for (var s = sc; s != null; s = s.Up) if (s.Srcs.Any(x => x.Name.Equals(name, StringComparison.OrdinalIgnoreCase))) return true;
        return false;
    }

    SqlExpr Function(FunctionCall f, Scope sc)
    {
        var name = f.FunctionName.Value.ToUpperInvariant();
        var ps = f.Parameters;
        SqlExpr A(int i) => Expr(ps[i], sc);
        string Unit(int i) => ps[i] switch
        {
            IdentifierLiteral il => il.Value, ColumnReferenceExpression cr => cr.MultiPartIdentifier.Identifiers[^1].Value,
            StringLiteral sl => sl.Value, _ => throw NotSupported(ps[i])
        };
        if (f.CallTarget is ExpressionCallTarget ect && name == "VALUE" && ect.Expression is ScalarSubquery xs && xs.QueryExpression is QuerySpecification xq && xq.ForClause is XmlForClause)
        {
            var x = ForXml(xq, sc, true);
            var t = ps.Count > 1 && ps[1] is StringLiteral tl ? SqlType.Parse(tl.Value) : x.T;
            return new SqlExpr(x.S, t);
        }
        if (f.CallTarget != null && f.CallTarget is not MultiPartIdentifierCallTarget) throw NotSupported(f);
        if (f.OverClause != null)
        {
            var over = new StringBuilder(" OVER (");
            // The window's ROWS or RANGE frame is never read, so a framed aggregate runs over
            // SQLite's default frame. SQL Server applies the frame written in the query.
            if (f.OverClause.Partitions.Count > 0) over.Append("PARTITION BY ").Append(string.Join(", ", f.OverClause.Partitions.Select(p => Expr(p, sc).S))).Append(' ');
            if (f.OverClause.OrderByClause != null) over.Append("ORDER BY ").Append(OrderBy(f.OverClause.OrderByClause, sc, new List<OutCol>()));
            over.Append(')');
            var args = ps.Select(p => Expr(p, sc)).ToList();
            var t = name switch
            {
                "ROW_NUMBER" or "RANK" or "DENSE_RANK" or "NTILE" => SqlType.BigInt, "COUNT" => SqlType.Int,
                "SUM" or "AVG" => SumType(args[0].T), _ => args.Count > 0 ? args[0].T : SqlType.Unknown
            };
            var fn = name switch { "ROW_NUMBER" => "row_number", "RANK" => "rank", "DENSE_RANK" => "dense_rank", "NTILE" => "ntile", _ => name.ToLowerInvariant() };
            return new SqlExpr($"{fn}({string.Join(", ", args.Select(a => a.S))}){over}", t);
        }
        if (f.CallTarget == null)
            switch (name)
            {
                case "ISNULL": { var a = A(0); var b = A(1); var t = a.T.K == K.Unknown ? b.T : a.T; return new SqlExpr($"ifnull({a.S}, {Coerce(b, t)})", t); }
                case "COUNT": case "COUNT_BIG":
                {
                    var t = name == "COUNT" ? SqlType.Int : SqlType.BigInt;
                    if (ps.Count == 0 || ps[0] is ColumnReferenceExpression { ColumnType: ColumnType.Wildcard }) return new SqlExpr("count(*)", t);
                    return new SqlExpr($"count({(f.UniqueRowFilter == UniqueRowFilter.Distinct ? "DISTINCT " : "")}{A(0).S})", t);
                }
                // In this stub a string argument is converted to float before it is summed. SQL
                // Server rejects SUM over varchar or nvarchar with an operand type error.
                case "SUM": { var a = A(0); return new SqlExpr($"sum({(f.UniqueRowFilter == UniqueRowFilter.Distinct ? "DISTINCT " : "")}{Num(a, SqlType.Float)})", SumType(a.T)); }
                case "AVG":
                {
                    // AVG of a decimal(p,s) keeps scale s here. SQL Server returns decimal(38, s)
                    // with s raised to at least 6, so AVG of a decimal(10,2) has scale 6 there but
                    // 2 here.
                    var a = A(0); var t = SumType(a.T);
                    var s = $"avg({(f.UniqueRowFilter == UniqueRowFilter.Distinct ? "DISTINCT " : "")}{a.S})";
                    return new SqlExpr(t.IsInt ? $"CAST({s} AS INTEGER)" : s, t);
                }
                case "MAX": case "MIN":
                {
                    var a = A(0);
                    return new SqlExpr($"{name.ToLowerInvariant()}({(f.UniqueRowFilter == UniqueRowFilter.Distinct ? "DISTINCT " : "")}{a.S}{(a.T.IsStr ? " COLLATE CI" : "")})", a.T);
                }
                // SYSDATETIME is typed datetime here, and so is SYSUTCDATETIME in the next case.
                // SQL Server returns datetime2(7) for both.
                case "GETDATE": case "SYSDATETIME": case "CURRENT_TIMESTAMP": return new SqlExpr("tgetdate()", SqlType.DateTime);
                case "GETUTCDATE": case "SYSUTCDATETIME": return new SqlExpr("tgetutcdate()", SqlType.DateTime);
                case "DATEADD": { var d = A(2); var t = d.T.IsDate ? d.T : SqlType.DateTime; return new SqlExpr($"tdateadd({Lit(Unit(0))}, {A(1).S}, {d.S}, {(t.K == K.Date ? 1 : 0)})", t); }
                case "DATEDIFF": return new SqlExpr($"tdatediff({Lit(Unit(0))}, {A(1).S}, {A(2).S})", SqlType.Int);
                case "DATEPART": return new SqlExpr($"tdatepart({Lit(Unit(0))}, {A(1).S})", SqlType.Int);
                case "DATENAME": return new SqlExpr($"tdatename({Lit(Unit(0))}, {A(1).S})", new SqlType(K.NVarChar, 30));
                case "YEAR": case "MONTH": case "DAY": return new SqlExpr($"tdatepart({Lit(name.ToLowerInvariant())}, {A(0).S})", SqlType.Int);
                case "ROUND": { var a = A(0); return new SqlExpr($"tround({a.S}, {A(1).S}, {(ps.Count > 2 ? A(2).S : "0")})", a.T.IsStr ? SqlType.Float : a.T); }
                case "ABS": { var a = A(0); return new SqlExpr($"abs({a.S})", a.T); }
                case "CEILING": { var a = A(0); return new SqlExpr($"tceil({a.S})", a.T); }
                case "FLOOR": { var a = A(0); return new SqlExpr($"tfloor({a.S})", a.T); }
                case "SIGN": { var a = A(0); return new SqlExpr($"tsign({a.S})", a.T); }
                // Here any non-integer base gives float. SQL Server keeps a decimal(p,s) base as
                // decimal(38,s) and returns money for a money base.
                case "POWER": { var a = A(0); return new SqlExpr($"tpow({a.S}, {A(1).S})", a.T.IsInt ? a.T : SqlType.Float); }
                case "SQRT": return new SqlExpr($"tsqrt({A(0).S})", SqlType.Float);
                case "LEN": return new SqlExpr($"tlen({A(0).S})", SqlType.Int);
                case "DATALENGTH": return new SqlExpr($"tdatalength({A(0).S})", SqlType.Int);
                case "SUBSTRING": { var s = A(0); return new SqlExpr($"substr({Str(s)}, {A(1).S}, {A(2).S})", StrType(s.T)); }
                case "UPPER": case "LOWER": { var s = A(0); return new SqlExpr($"t{name.ToLowerInvariant()}({Str(s)})", StrType(s.T)); }
                case "LTRIM": case "RTRIM": case "TRIM": { var s = A(0); return new SqlExpr($"{name.ToLowerInvariant()}({Str(s)}, ' ')", StrType(s.T)); }
                case "REPLACE": { var s = A(0); return new SqlExpr($"treplace({Str(s)}, {Str(A(1))}, {Str(A(2))})", new SqlType(StrType(s.T).K, -1)); }
                case "CHARINDEX": return new SqlExpr($"tcharindex({Str(A(0))}, {Str(A(1))}, {(ps.Count > 2 ? A(2).S : "NULL")})", SqlType.Int);
                case "REPLICATE": { var s = A(0); return new SqlExpr($"trepl({Str(s)}, {A(1).S})", new SqlType(StrType(s.T).K, -1)); }
                case "SPACE": return new SqlExpr($"trepl(' ', {A(0).S})", new SqlType(K.VarChar, -1));
                case "REVERSE": { var s = A(0); return new SqlExpr($"treverse({Str(s)})", StrType(s.T)); }
                // SQLite's char maps any code point to a character. SQL Server's CHAR returns NULL
                // outside 0 to 255 and maps 128 to 255 through the collation's code page.
                case "CHAR": case "NCHAR": return new SqlExpr($"char({A(0).S})", new SqlType(name == "CHAR" ? K.Char : K.NChar, 1));
                // ASCII gives the Unicode code point of the first character here. SQL Server's
                // ASCII gives the code-page value, which differs for non-ASCII characters such as
                // the euro sign.
                case "ASCII": case "UNICODE": return new SqlExpr($"unicode({A(0).S})", SqlType.Int);
                case "STUFF": { var s = A(0); return new SqlExpr($"tstuff({Str(s)}, {A(1).S}, {A(2).S}, {Str(A(3))})", new SqlType(StrType(s.T).K, -1)); }
                case "QUOTENAME": return new SqlExpr($"tquotename({Str(A(0))}, {(ps.Count > 1 ? A(1).S : "NULL")})", new SqlType(K.NVarChar, 258));
                case "CONCAT": return new SqlExpr($"tconcat({string.Join(", ", ps.Select(p => Str(Expr(p, sc))))})", new SqlType(K.NVarChar, -1));
                case "STR": return new SqlExpr($"tstr({A(0).S}, {(ps.Count > 1 ? A(1).S : "NULL")}, {(ps.Count > 2 ? A(2).S : "NULL")})", new SqlType(K.VarChar, 30));
                case "ISNUMERIC": return new SqlExpr($"tisnumeric({A(0).S})", SqlType.Int);
                case "ISDATE": return new SqlExpr($"tisdate({A(0).S})", SqlType.Int);
                case "NEWID": return new SqlExpr("tnewid()", new SqlType(K.UniqueIdentifier, 36));
                case "OBJECT_ID": { var n = Eval(ps[0]).Item1 as string; var k = ps.Count > 1 ? Eval(ps[1]).Item1 as string : null; return new SqlExpr(Param(n == null ? null : ObjectId(n, k)), SqlType.Int); }
                // The argument of DB_NAME is ignored here, and the current database's name is
                // always returned. SQL Server returns the name of the database whose id is passed.
                case "DB_NAME": return new SqlExpr(Lit(CurrentDb), new SqlType(K.NVarChar, 128));
                // DB_ID is typed smallint here, whereas SQL Server types it int.
                case "DB_ID": return new SqlExpr(Param(ps.Count == 0 ? _server.Find(CurrentDb)?.Id : _server.Find(Eval(ps[0]).Item1 as string ?? "")?.Id), SqlType.SmallInt);
                // Any argument is ignored here, and the session user, or sa when there is none, is
                // returned. In SQL Server, SUSER_SNAME(sid) and USER_NAME(id) return the name of
                // the principal passed.
                case "SUSER_SNAME": case "SUSER_NAME": case "USER_NAME": case "CURRENT_USER": return new SqlExpr(Lit(User ?? "sa"), new SqlType(K.NVarChar, 128));
                case "HOST_NAME": return new SqlExpr(Lit(Host ?? ""), new SqlType(K.NVarChar, 128));
                case "APP_NAME": return new SqlExpr(Lit(App ?? ""), new SqlType(K.NVarChar, 128));
                case "SCOPE_IDENTITY": return new SqlExpr(Param(Identity), SqlType.Ident);
                case "IDENT_CURRENT": return new SqlExpr(Param(IdentCurrent(Eval(ps[0]).Item1 as string)), SqlType.Ident);
                case "ERROR_NUMBER": return new SqlExpr(Param(_caught?.Number), SqlType.Int);
                case "ERROR_SEVERITY": return new SqlExpr(Param(_caught?.Severity), SqlType.Int);
                case "ERROR_STATE": return new SqlExpr(Param(_caught?.State), SqlType.Int);
                case "ERROR_MESSAGE": return new SqlExpr(Param(_caught?.Message), new SqlType(K.NVarChar, 4000));
                case "ERROR_LINE": return new SqlExpr(Param(_caughtLine), SqlType.Int);
                // ERROR_PROCEDURE is always NULL here. SQL Server gives the name of the procedure
                // or trigger in which the caught error arose.
                case "ERROR_PROCEDURE": return new SqlExpr("NULL", new SqlType(K.NVarChar, 128));
                case "@@IDENTITY": return new SqlExpr(Param(Identity), SqlType.Ident);
            }
        return ScalarFunction(f, sc);
    }

    // ---------- predicates ----------
    (string, string) Pair(SqlExpr a, SqlExpr b)
    {
        string sa = a.S, sb = b.S;
        bool known(SqlExpr x) => x.T.K != K.Unknown;
        if (a.T.IsDate && !b.T.IsDate && known(b)) sb = ConvSql(b, a.T.K == K.Date ? SqlType.Date : SqlType.DateTime);
        else if (b.T.IsDate && !a.T.IsDate && known(a)) sa = ConvSql(a, b.T.K == K.Date ? SqlType.Date : SqlType.DateTime);
        else if (a.T.IsDate && b.T.IsDate && (a.T.K == K.Date) != (b.T.K == K.Date))
        {
            if (a.T.K == K.Date) sa = ConvSql(a, SqlType.DateTime); else sb = ConvSql(b, SqlType.DateTime);
        }
        else if (a.T.K == K.Timestamp && b.T.IsBin && b.T.K != K.Timestamp) sb = ConvSql(b, SqlType.BigInt);
        else if (b.T.K == K.Timestamp && a.T.IsBin && a.T.K != K.Timestamp) sa = ConvSql(a, SqlType.BigInt);
        else if (a.T.IsBin && a.T.K != K.Timestamp && b.T.IsNum) sa = ConvSql(a, b.T);
        else if (b.T.IsBin && b.T.K != K.Timestamp && a.T.IsNum) sb = ConvSql(b, a.T);
        else if (a.T.IsStr && b.T.IsNum) sa = ConvSql(a, b.T);
        else if (b.T.IsStr && a.T.IsNum) sb = ConvSql(b, a.T);
        else if ((a.T.IsStr || !known(a)) && (b.T.IsStr || !known(b)) && (a.T.IsStr || b.T.IsStr)) sa += " COLLATE CI";
        return (sa, sb);
    }

    public string Bool(BooleanExpression b, Scope sc)
    {
        switch (b)
        {
            case BooleanComparisonExpression c:
            {
                var (l, r) = Pair(Expr(c.FirstExpression, sc), Expr(c.SecondExpression, sc));
                var op = c.ComparisonType switch
                {
                    BooleanComparisonType.Equals => "=", BooleanComparisonType.NotEqualToBrackets or BooleanComparisonType.NotEqualToExclamation => "<>",
                    BooleanComparisonType.GreaterThan => ">", BooleanComparisonType.LessThan => "<",
                    BooleanComparisonType.GreaterThanOrEqualTo or BooleanComparisonType.NotLessThan => ">=",
                    BooleanComparisonType.LessThanOrEqualTo or BooleanComparisonType.NotGreaterThan => "<=",
                    _ => throw NotSupported(c)
                };
                return $"({l} {op} {r})";
            }
            case BooleanBinaryExpression bb:
                return $"({Bool(bb.FirstExpression, sc)} {(bb.BinaryExpressionType == BooleanBinaryExpressionType.And ? "AND" : "OR")} {Bool(bb.SecondExpression, sc)})";
            case BooleanNotExpression n: return $"(NOT {Bool(n.Expression, sc)})";
            case BooleanParenthesisExpression p: return Bool(p.Expression, sc);
            case BooleanIsNullExpression isn: return $"({Expr(isn.Expression, sc).S} IS {(isn.IsNot ? "NOT " : "")}NULL)";
            case LikePredicate lp:
            {
                var a = Expr(lp.FirstExpression, sc); var pat = Expr(lp.SecondExpression, sc);
                var esc = lp.EscapeExpression == null ? "" : " ESCAPE " + Expr(lp.EscapeExpression, sc).S;
                // The pattern is handed to SQLite's LIKE, which knows only % and _ besides ESCAPE.
                // SQL Server's bracket classes such as [a-c] or [^0-9] are therefore matched here
                // as literal characters.
                return $"({Str(a)} {(lp.NotDefined ? "NOT " : "")}LIKE {Str(pat)}{esc})";
            }
            case InPredicate ip:
            {
                var a = Expr(ip.Expression, sc);
                string list;
                if (ip.Subquery != null)
                {
                    var q = Query(ip.Subquery.QueryExpression, sc);
                    if (a.T.IsStr || q.Cols[0].T.IsStr) a = new SqlExpr(a.S + " COLLATE CI", a.T);
                    list = q.Sql;
                }
                else
                {
                    var vals = ip.Values.Select(v => Expr(v, sc)).ToList();
                    var conv = vals.Select(v => Pair(a, v)).ToList();
                    if (conv.Count > 0) a = new SqlExpr(conv[0].Item1, a.T);
                    list = string.Join(", ", conv.Select(p => p.Item2));
                }
                return $"({a.S} {(ip.NotDefined ? "NOT " : "")}IN ({list}))";
            }
            case BooleanTernaryExpression t:
            {
                var a = Expr(t.FirstExpression, sc);
                var (l, lo) = Pair(a, Expr(t.SecondExpression, sc));
                var (_, hi) = Pair(a, Expr(t.ThirdExpression, sc));
                return $"({l} {(t.TernaryExpressionType == BooleanTernaryExpressionType.NotBetween ? "NOT " : "")}BETWEEN {lo} AND {hi})";
            }
            case ExistsPredicate ep: return $"(EXISTS ({Query(ep.Subquery.QueryExpression, sc).Sql}))";
        }
        throw NotSupported(b);
    }
}
