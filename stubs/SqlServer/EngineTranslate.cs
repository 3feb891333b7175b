// Stand-in for Microsoft SQL Server (see Program.cs): T-SQL queries and data changes, parsed by
// ScriptDom, written out as SQLite SQL. Names lose their schema and brackets, '+' on strings becomes
// '||', TOP becomes LIMIT, SQL Server's functions become SQLite's or the engine's own (TSQL_*),
// views and inline table functions are expanded in place, and every expression carries the SQL
// Server type it would have so that results go back with their declared types.
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;
using Microsoft.SqlServer.TransactSql.ScriptDom;

namespace SqlServer
{
    /// <summary>A translated expression: its SQLite text and, where known, its SQL Server type.</summary>
    sealed class Ex
    {
        public string Sql;
        public ColumnInfo Type;
        public string Literal;      // the value of a string literal
        public bool IsColumn;
        public Ex(string sql, ColumnInfo type) { Sql = sql; Type = type; }
        public bool Is(Func<SqlType, bool> f) { return Type != null && f(Type.Type); }
    }

    sealed class Source
    {
        public string Alias, Name; // Alias: how SQLite knows it; Name: the object's name
        public List<ColumnInfo> Columns;
    }

    sealed class Scope
    {
        public readonly List<Source> Sources = new List<Source>();
        public Scope Parent;
        public List<ColumnInfo> Output; // the select list, for ORDER BY by alias
    }

    /// <summary>A translated query: its SQLite text and its result columns.</summary>
    sealed class Query
    {
        public string Sql;
        public List<ColumnInfo> Columns;
        public List<string> Assign; // SELECT @v = …: the variables, one per column
    }

    sealed class Translator
    {
        readonly Session s;
        Scope scope;
        readonly Dictionary<string, string> substitutions; // inline function parameters → argument SQL
        readonly Dictionary<string, Query> ctes = new Dictionary<string, Query>(StringComparer.OrdinalIgnoreCase);
        int aliasCounter;

        public Translator(Session session, Dictionary<string, string> substitutions = null) { s = session; this.substitutions = substitutions; }

        static string Q(string name) { return "\"" + name.Replace("\"", "\"\"") + "\""; }
        static string Lit(string v) { return v == null ? "NULL" : "'" + v.Replace("'", "''") + "'"; }
        static SqlError NotSupported(TSqlFragment f) { return new SqlError(40000, "The SQL Server stand-in does not support " + f.GetType().Name + ": " + Text(f)); }
        public static string Text(TSqlFragment f)
        {
            if (f == null || f.ScriptTokenStream == null) return "";
            var sb = new StringBuilder();
            for (int i = f.FirstTokenIndex; i <= f.LastTokenIndex && i >= 0; i++) sb.Append(f.ScriptTokenStream[i].Text);
            var t = sb.ToString();
            return t.Length > 200 ? t.Substring(0, 200) + "…" : t;
        }

        // ---------------------------------------------------------------- queries

        public Query Select(SelectStatement st)
        {
            if (st.WithCtesAndXmlNamespaces != null) AddCtes(st.WithCtesAndXmlNamespaces);
            return QueryExpr(st.QueryExpression, true);
        }

        void AddCtes(WithCtesAndXmlNamespaces w)
        {
            foreach (var cte in w.CommonTableExpressions)
            {
                var q = QueryExpr(cte.QueryExpression, false);
                if (cte.Columns.Count > 0)
                    for (int i = 0; i < cte.Columns.Count && i < q.Columns.Count; i++) q.Columns[i] = Types.Copy(q.Columns[i], cte.Columns[i].Value) ?? new ColumnInfo { Name = cte.Columns[i].Value };
                ctes[cte.ExpressionName.Value] = q;
            }
        }

        public Query QueryExpr(QueryExpression qe, bool top)
        {
            if (qe is QuerySpecification) return Spec((QuerySpecification)qe, top, false);
            if (qe is QueryParenthesisExpression) return QueryExpr(((QueryParenthesisExpression)qe).QueryExpression, top);
            if (qe is BinaryQueryExpression)
            {
                var b = (BinaryQueryExpression)qe;
                var first = Part(b.FirstQueryExpression);
                var second = Part(b.SecondQueryExpression);
                string op = b.BinaryQueryExpressionType == BinaryQueryExpressionType.Union ? (b.All ? "UNION ALL" : "UNION")
                    : b.BinaryQueryExpressionType == BinaryQueryExpressionType.Except ? "EXCEPT" : "INTERSECT";
                var cols = first.Columns.Select((c, i) => Merge(c, i < second.Columns.Count ? second.Columns[i] : null)).ToList();
                var sql = first.Sql + " " + op + " " + second.Sql;
                if (b.OrderByClause != null)
                {
                    var saved = scope; scope = new Scope { Parent = null, Output = cols };
                    sql += OrderBy(b.OrderByClause);
                    scope = saved;
                }
                return new Query { Sql = sql, Columns = cols, Assign = first.Assign };
            }
            throw NotSupported(qe);
        }

        Query Part(QueryExpression qe)
        {
            var spec = qe as QuerySpecification;
            if (spec != null) return Spec(spec, false, true);
            var q = QueryExpr(qe, false);
            if (qe is QueryParenthesisExpression) q.Sql = "SELECT * FROM (" + q.Sql + ")";
            return q;
        }

        static ColumnInfo Merge(ColumnInfo a, ColumnInfo b)
        {
            if (a == null || a.Type == SqlType.NVarChar && a.Size == -2) return b;
            if (b == null) return a;
            if (Types.Rank(b.Type) > Types.Rank(a.Type)) { var c = Types.Copy(b, a.Name); return c; }
            if (Types.IsString(a.Type) && Types.IsString(b.Type) && a.Size >= 0 && (b.Size < 0 || b.Size > a.Size)) { var c = Types.Copy(a); c.Size = b.Size; return c; }
            return a;
        }

        Query Spec(QuerySpecification qs, bool top, bool inCompound)
        {
            var saved = scope;
            scope = new Scope { Parent = saved };
            try
            {
                var sb = new StringBuilder("SELECT ");
                if (qs.UniqueRowFilter == UniqueRowFilter.Distinct) sb.Append("DISTINCT ");
                string from = qs.FromClause != null ? From(qs.FromClause) : null;
                var cols = new List<ColumnInfo>();
                var assign = new List<string>();
                var items = new List<string>();
                foreach (var el in qs.SelectElements) SelectElement(el, items, cols, assign);
                scope.Output = cols;
                sb.Append(string.Join(", ", items));
                if (from != null) sb.Append(" FROM ").Append(from);
                if (qs.WhereClause != null) sb.Append(" WHERE ").Append(Bool(qs.WhereClause.SearchCondition));
                if (qs.GroupByClause != null)
                    sb.Append(" GROUP BY ").Append(string.Join(", ", qs.GroupByClause.GroupingSpecifications.Select(g =>
                    {
                        var e = g as ExpressionGroupingSpecification;
                        if (e == null) throw NotSupported(g);
                        return Expr(e.Expression).Sql;
                    })));
                if (qs.HavingClause != null) sb.Append(" HAVING ").Append(Bool(qs.HavingClause.SearchCondition));
                if (qs.OrderByClause != null) sb.Append(OrderBy(qs.OrderByClause));
                bool limited = false;
                if (qs.TopRowFilter != null && !qs.TopRowFilter.Percent)
                {
                    sb.Append(" LIMIT ").Append(Expr(qs.TopRowFilter.Expression).Sql);
                    limited = true;
                }
                if (qs.OffsetClause != null)
                {
                    if (!limited) sb.Append(" LIMIT -1");
                    sb.Append(" OFFSET ").Append(Expr(qs.OffsetClause.OffsetExpression).Sql);
                }
                var sql = sb.ToString();
                if (inCompound && (limited || qs.OrderByClause != null)) sql = "SELECT * FROM (" + sql + ")";
                if (qs.ForClause is XmlForClause) return ForXmlPath((XmlForClause)qs.ForClause, sql, cols);
                return new Query { Sql = sql, Columns = cols, Assign = assign.Count > 0 ? assign : null };
            }
            finally { scope = saved; }
        }

        /// <summary>
        /// FOR XML PATH('row'), ROOT('root'): the rows as one string, each an element holding one element
        /// per named column (a NULL column left out); NULL when there are no rows.
        /// </summary>
        Query ForXmlPath(XmlForClause xml, string sql, List<ColumnInfo> cols)
        {
            Func<XmlForClauseOptions, string, string> option = (kind, name) =>
            {
                var o = xml.Options.FirstOrDefault(x => x.OptionKind == kind);
                return o == null ? null : o.Value != null ? o.Value.Value : name;
            };
            string row = option(XmlForClauseOptions.Path, "row"), root = option(XmlForClauseOptions.Root, "root");
            if (row == null) throw NotSupported(xml);
            var parts = cols.Select((c, i) =>
            {
                var col = Q(c.Name.Length > 0 ? c.Name : "_c" + (i + 1));
                var text = c.Type == SqlType.Decimal ? "printf('%." + c.Scale + "f', " + col + ")" : "replace(replace(replace(" + col + ", '&', '&amp;'), '<', '&lt;'), '>', '&gt;')";
                return c.Name.Length > 0 ? "IFNULL('<" + c.Name + ">' || " + text + " || '</" + c.Name + ">', '')" : "IFNULL(" + text + ", '')";
            });
            string element = string.Join(" || ", parts);
            if (row.Length > 0) element = "'<" + row + ">' || " + element + " || '</" + row + ">'";
            string all = "group_concat(" + element + ", '')";
            if (root != null) all = "'<" + root + ">' || " + all + " || '</" + root + ">'";
            return new Query { Sql = "SELECT " + all + " FROM (" + sql + ")", Columns = new List<ColumnInfo> { Types.Of(SqlType.NVarChar) } };
        }

        void SelectElement(SelectElement el, List<string> items, List<ColumnInfo> cols, List<string> assign)
        {
            var star = el as SelectStarExpression;
            if (star != null)
            {
                string qual = star.Qualifier != null ? star.Qualifier.Identifiers.Last().Value : null;
                foreach (var src in scope.Sources)
                {
                        if (qual != null && !qual.Equals(src.Alias, StringComparison.OrdinalIgnoreCase)) continue;
                    for (int i = 0; i < src.Columns.Count; i++)
                    {
                        var c = src.Columns[i];
                        items.Add(Q(src.Alias) + "." + Q(c.Name.Length > 0 ? c.Name : "_c" + (i + 1)) + " AS " + Q(c.Name.Length > 0 ? c.Name : "_c" + (items.Count + 1)));
                        cols.Add(Types.Keep(c, c.Name));
                    }
                }
                return;
            }
            var sse = el as SelectScalarExpression;
            if (sse != null)
            {
                var e = Expr(sse.Expression);
                var bare = sse.Expression;
                while (bare is ParenthesisExpression) bare = ((ParenthesisExpression)bare).Expression;
                string name = sse.ColumnName != null ? sse.ColumnName.Value
                    : bare is ColumnReferenceExpression && ((ColumnReferenceExpression)bare).MultiPartIdentifier != null
                        ? ((ColumnReferenceExpression)bare).MultiPartIdentifier.Identifiers.Last().Value : "";
                items.Add(e.Sql + " AS " + Q(name.Length > 0 ? name : "_c" + (items.Count + 1)));
                var info = (e.IsColumn ? Types.Keep(e.Type, name) : Types.Copy(e.Type)) ?? new ColumnInfo { Type = SqlType.NVarChar, Size = -2 };
                info.Name = name;
                cols.Add(info);
                return;
            }
            var ssv = el as SelectSetVariable;
            if (ssv != null)
            {
                var e = Expr(ssv.Expression);
                var name = ssv.Variable.Name;
                string sql = e.Sql;
                if (ssv.AssignmentKind != AssignmentKind.Equals)
                {
                    var v = Expr(ssv.Variable);
                    sql = Arith(v, e, ssv.AssignmentKind == AssignmentKind.AddEquals ? "+" : ssv.AssignmentKind == AssignmentKind.SubtractEquals ? "-" : ssv.AssignmentKind == AssignmentKind.MultiplyEquals ? "*" : "/").Sql;
                }
                items.Add(sql + " AS " + Q("_c" + (items.Count + 1)));
                cols.Add(Types.Copy(e.Type) ?? new ColumnInfo { Size = -2 });
                assign.Add(name);
                return;
            }
            throw NotSupported(el);
        }

        string OrderBy(OrderByClause ob)
        {
            return " ORDER BY " + string.Join(", ", ob.OrderByElements.Select(o =>
            {
                var e = Expr(o.Expression);
                var sql = e.Sql;
                if (e.Is(Types.IsString) && !e.IsColumn) sql += " COLLATE NOCASE";
                return sql + (o.SortOrder == SortOrder.Descending ? " DESC" : "");
            }));
        }

        // ---------------------------------------------------------------- FROM

        public string From(FromClause fc)
        {
            return string.Join(", ", fc.TableReferences.Select(TableRef));
        }

        string NewAlias() { return "_t" + (++aliasCounter); }

        string TableRef(TableReference tr)
        {
            var named = tr as NamedTableReference;
            if (named != null) return Named(named.SchemaObject, named.Alias != null ? named.Alias.Value : null);
            var qj = tr as QualifiedJoin;
            if (qj != null)
            {
                int first = scope.Sources.Count;
                var left = TableRef(qj.FirstTableReference);
                int second = scope.Sources.Count;
                var right = TableRef(qj.SecondTableReference);
                // A JOIN (B JOIN C ON …) ON …: the inner join keeps its own group
                if (qj.SecondTableReference is JoinTableReference) right = "(" + right + ")";
                // the outer side of an outer join can give NULLs in any of its columns
                if (qj.QualifiedJoinType != QualifiedJoinType.Inner)
                    for (int i = qj.QualifiedJoinType == QualifiedJoinType.LeftOuter ? second : first; i < (qj.QualifiedJoinType == QualifiedJoinType.RightOuter ? second : scope.Sources.Count); i++)
                        foreach (var c in scope.Sources[i].Columns) c.Nullable = true;
                string kind = qj.QualifiedJoinType == QualifiedJoinType.Inner ? "INNER JOIN" : qj.QualifiedJoinType == QualifiedJoinType.LeftOuter ? "LEFT JOIN"
                    : qj.QualifiedJoinType == QualifiedJoinType.RightOuter ? "RIGHT JOIN" : "FULL JOIN";
                return left + " " + kind + " " + right + " ON " + Bool(qj.SearchCondition);
            }
            var uj = tr as UnqualifiedJoin;
            if (uj != null)
            {
                var left = TableRef(uj.FirstTableReference);
                var right = TableRef(uj.SecondTableReference);
                if (uj.UnqualifiedJoinType == UnqualifiedJoinType.CrossJoin) return left + " CROSS JOIN " + right;
                if (uj.UnqualifiedJoinType == UnqualifiedJoinType.CrossApply) return left + " INNER JOIN " + right + " ON 1";
                return left + " LEFT JOIN " + right + " ON 1";
            }
            var jp = tr as JoinParenthesisTableReference;
            if (jp != null) return "(" + TableRef(jp.Join) + ")";
            var dt = tr as QueryDerivedTable;
            if (dt != null)
            {
                var q = Sub(() => QueryExpr(dt.QueryExpression, false));
                var alias = dt.Alias != null ? dt.Alias.Value : NewAlias();
                var cols = q.Columns.Select((c, i) => Types.Keep(c, i < dt.Columns.Count ? dt.Columns[i].Value : c.Name)).ToList();
                scope.Sources.Add(new Source { Alias = alias, Name = alias, Columns = cols });
                return "(" + q.Sql + ") AS " + Q(alias);
            }
            var fn = tr as SchemaObjectFunctionTableReference;
            if (fn != null)
            {
                var alias = fn.Alias != null ? fn.Alias.Value : fn.SchemaObject.BaseIdentifier.Value;
                if (fn.SchemaObject.BaseIdentifier.Value.Equals("dm_exec_sql_text", StringComparison.OrdinalIgnoreCase))
                {
                    // the text of a request: the stand-in keeps none
                    scope.Sources.Add(new Source { Alias = alias, Name = alias, Columns = new List<ColumnInfo> { new ColumnInfo { Name = "text", Type = SqlType.NVarChar, Size = -1 } } });
                    return "(SELECT NULL AS \"text\") AS " + Q(alias);
                }
                var q = s.InlineFunction(fn.SchemaObject.BaseIdentifier.Value, fn.Parameters.Select(p => Expr(p).Sql).ToList(), this);
                scope.Sources.Add(new Source { Alias = alias, Name = fn.SchemaObject.BaseIdentifier.Value, Columns = q.Columns });
                return "(" + q.Sql + ") AS " + Q(alias);
            }
            var vt = tr as VariableTableReference;
            if (vt != null)
            {
                var t = s.TempTable(vt.Variable.Name);
                if (t == null) throw new SqlError(1087, "Must declare the table variable \"" + vt.Variable.Name + "\".");
                var alias = vt.Alias != null ? vt.Alias.Value : vt.Variable.Name;
                scope.Sources.Add(new Source { Alias = alias, Name = vt.Variable.Name, Columns = t.Columns.Select(c => c.Info()).ToList() });
                return "temp." + Q(vt.Variable.Name) + " AS " + Q(alias);
            }
            throw NotSupported(tr);
        }

        T Sub<T>(Func<T> f)
        {
            var saved = scope;
            scope = new Scope { Parent = saved };
            try { return f(); } finally { scope = saved; }
        }

        /// <summary>A table, temporary table, view, CTE or system view by name.</summary>
        public string Named(SchemaObjectName so, string alias)
        {
            var name = so.BaseIdentifier.Value;
            var schema = so.SchemaIdentifier != null ? so.SchemaIdentifier.Value : null;
            var dbName = so.DatabaseIdentifier != null ? so.DatabaseIdentifier.Value : null;
            return NamedSource(name, schema, dbName, alias);
        }

        public string NamedSource(string name, string schema, string dbName, string alias)
        {
            var a = alias ?? name;
            Query cte;
            if (schema == null && ctes.TryGetValue(name, out cte))
            {
                scope.Sources.Add(new Source { Alias = a, Name = name, Columns = cte.Columns });
                return "(" + cte.Sql + ") AS " + Q(a);
            }
            if (name.StartsWith("#"))
            {
                var t = s.TempTable(name);
                if (t == null) throw new SqlError(208, "Invalid object name '" + name + "'.");
                scope.Sources.Add(new Source { Alias = a, Name = name, Columns = t.Columns.Select(c => c.Info()).ToList() });
                return "temp." + Q(name) + " AS " + Q(a);
            }
            var sys = s.SystemView(schema, name, dbName);
            if (sys != null)
            {
                scope.Sources.Add(new Source { Alias = a, Name = name, Columns = sys.Item2.Select(c => Types.Copy(c)).ToList() });
                return "(" + sys.Item1 + ") AS " + Q(a);
            }
            var db = s.DatabaseFor(dbName);
            string prefix = db == s.Db ? "" : s.Attach(db) + ".";
            var table = db.Table(name);
            if (table != null)
            {
                var keys = db.KeyColumns(table);
                scope.Sources.Add(new Source { Alias = a, Name = table.Name, Columns = table.Columns.Select(c => { var i = c.Info(); i.BaseTable = table.Name; i.Key = keys.Contains(c.Name); return i; }).ToList() });
                return prefix + Q(table.Name) + (alias != null || prefix.Length > 0 ? " AS " + Q(a) : "");
            }
            var view = db.Object(name);
            if (view != null && view.Type == "V")
            {
                var q = s.ViewQuery(db, view);
                scope.Sources.Add(new Source { Alias = a, Name = view.Name, Columns = q.Columns });
                return "(" + q.Sql + ") AS " + Q(a);
            }
            if (view != null && (view.Type == "IF" || view.Type == "TF"))
                throw new SqlError(216, "Parameters were not supplied for the function '" + name + "'.");
            throw new SqlError(208, "Invalid object name '" + (schema != null ? schema + "." : "") + name + "'.");
        }

        // ---------------------------------------------------------------- conditions

        public string Bool(BooleanExpression b)
        {
            var cmp = b as BooleanComparisonExpression;
            if (cmp != null)
            {
                var l = Expr(cmp.FirstExpression); var r = Expr(cmp.SecondExpression);
                string op;
                switch (cmp.ComparisonType)
                {
                    case BooleanComparisonType.Equals: op = "="; break;
                    case BooleanComparisonType.GreaterThan: op = ">"; break;
                    case BooleanComparisonType.LessThan: op = "<"; break;
                    case BooleanComparisonType.GreaterThanOrEqualTo: case BooleanComparisonType.NotLessThan: op = ">="; break;
                    case BooleanComparisonType.LessThanOrEqualTo: case BooleanComparisonType.NotGreaterThan: op = "<="; break;
                    case BooleanComparisonType.NotEqualToBrackets: case BooleanComparisonType.NotEqualToExclamation: op = "<>"; break;
                    default: throw NotSupported(cmp);
                }
                return Compare(l, op, r);
            }
            var bin = b as BooleanBinaryExpression;
            if (bin != null) return Bool(bin.FirstExpression) + (bin.BinaryExpressionType == BooleanBinaryExpressionType.And ? " AND " : " OR ") + Bool(bin.SecondExpression);
            var not = b as BooleanNotExpression;
            if (not != null) return "NOT (" + Bool(not.Expression) + ")";
            var par = b as BooleanParenthesisExpression;
            if (par != null) return "(" + Bool(par.Expression) + ")";
            var isnull = b as BooleanIsNullExpression;
            if (isnull != null) return Expr(isnull.Expression).Sql + (isnull.IsNot ? " IS NOT NULL" : " IS NULL");
            var inp = b as InPredicate;
            if (inp != null)
            {
                var e = Expr(inp.Expression);
                string list;
                if (inp.Subquery != null) list = Sub(() => QueryExpr(inp.Subquery.QueryExpression, false)).Sql;
                else list = string.Join(", ", inp.Values.Select(v => Coerced(Expr(v), e.Type)));
                return e.Sql + (e.Is(Types.IsString) ? " COLLATE NOCASE" : "") + (inp.NotDefined ? " NOT IN (" : " IN (") + list + ")";
            }
            var like = b as LikePredicate;
            if (like != null)
            {
                var l = Expr(like.FirstExpression); var r = Expr(like.SecondExpression);
                var value = l.Is(Types.IsDate) ? "TSQL_CONVERT('varchar', 30, 0, " + l.Sql + ", 0, 'datetime')" : l.Sql;
                // SQLite's LIKE has no [character classes]: such patterns go through the engine's own
                if (r.Literal != null && r.Literal.Contains("[") || like.EscapeExpression != null)
                    return (like.NotDefined ? "NOT " : "") + "TSQL_LIKE(" + value + ", " + r.Sql + (like.EscapeExpression != null ? ", " + Expr(like.EscapeExpression).Sql : "") + ")";
                return value + (like.NotDefined ? " NOT LIKE " : " LIKE ") + r.Sql;
            }
            var tern = b as BooleanTernaryExpression;
            if (tern != null)
            {
                var e = Expr(tern.FirstExpression);
                var lo = Coerced(Expr(tern.SecondExpression), e.Type); var hi = Coerced(Expr(tern.ThirdExpression), e.Type);
                return e.Sql + (e.Is(Types.IsString) ? " COLLATE NOCASE" : "") + (tern.TernaryExpressionType == BooleanTernaryExpressionType.NotBetween ? " NOT BETWEEN " : " BETWEEN ") + lo + " AND " + hi;
            }
            var ex = b as ExistsPredicate;
            if (ex != null) return "EXISTS (" + Sub(() => QueryExpr(ex.Subquery.QueryExpression, false)).Sql + ")";
            var sub = b as SubqueryComparisonPredicate;
            if (sub != null)
            {
                var e = Expr(sub.Expression);
                var q = Sub(() => QueryExpr(sub.Subquery.QueryExpression, false));
                string op = sub.ComparisonType == BooleanComparisonType.Equals ? "=" : sub.ComparisonType == BooleanComparisonType.NotEqualToBrackets || sub.ComparisonType == BooleanComparisonType.NotEqualToExclamation ? "<>"
                    : sub.ComparisonType == BooleanComparisonType.GreaterThan ? ">" : sub.ComparisonType == BooleanComparisonType.LessThan ? "<" : sub.ComparisonType == BooleanComparisonType.GreaterThanOrEqualTo ? ">=" : "<=";
                if (sub.SubqueryComparisonPredicateType == SubqueryComparisonPredicateType.Any)
                    return op == "=" ? e.Sql + " IN (" + q.Sql + ")" : "EXISTS (SELECT 1 FROM (" + q.Sql + ") AS _s WHERE " + e.Sql + " " + op + " _s." + Q(q.Columns[0].Name.Length > 0 ? q.Columns[0].Name : "_c1") + ")";
                return op == "<>" ? e.Sql + " NOT IN (" + q.Sql + ")" : "NOT EXISTS (SELECT 1 FROM (" + q.Sql + ") AS _s WHERE NOT (" + e.Sql + " " + op + " _s." + Q(q.Columns[0].Name.Length > 0 ? q.Columns[0].Name : "_c1") + "))";
            }
            throw NotSupported(b);
        }

        string Compare(Ex l, string op, Ex r)
        {
            string ls = l.Sql, rs = r.Sql;
            if (l.Is(Types.IsDate) && !r.Is(Types.IsDate)) rs = Coerced(r, l.Type);
            else if (r.Is(Types.IsDate) && !l.Is(Types.IsDate)) ls = Coerced(l, r.Type);
            bool text = l.Is(Types.IsString) || r.Is(Types.IsString);
            if (text && (l.Is(Types.IsNumeric) || r.Is(Types.IsNumeric))) text = false;
            return ls + " " + op + " " + rs + (text ? " COLLATE NOCASE" : "");
        }

        /// <summary>An expression as a value of the given type where SQL Server would convert it (strings to dates).</summary>
        public string Coerced(Ex e, ColumnInfo to)
        {
            if (to == null || !Types.IsDate(to.Type) || e.Is(Types.IsDate)) return e.Sql;
            if (e.Literal != null) return Lit((string)Types.Coerce(e.Literal, to));
            if (e.Sql == "NULL") return e.Sql;
            return "TSQL_DATE(" + e.Sql + ")";
        }

        // ---------------------------------------------------------------- expressions

        public Ex Expr(ScalarExpression e)
        {
            var col = e as ColumnReferenceExpression;
            if (col != null) return Column(col);
            var lit = e as Literal;
            if (lit != null) return Literal(lit);
            var v = e as VariableReference;
            if (v != null)
            {
                string sub;
                if (substitutions != null && substitutions.TryGetValue(v.Name.ToLowerInvariant(), out sub))
                    return new Ex("(" + sub + ")", s.VariableType(v.Name));
                return new Ex(s.Param(v.Name), s.VariableType(v.Name));
            }
            var g = e as GlobalVariableExpression;
            if (g != null) return s.Global(g.Name);
            var par = e as ParenthesisExpression;
            if (par != null) { var x = Expr(par.Expression); return new Ex("(" + x.Sql + ")", x.Type) { Literal = x.Literal, IsColumn = x.IsColumn }; }
            var un = e as UnaryExpression;
            if (un != null)
            {
                var x = Expr(un.Expression);
                return new Ex((un.UnaryExpressionType == UnaryExpressionType.Negative ? "-" : un.UnaryExpressionType == UnaryExpressionType.BitwiseNot ? "~" : "+") + x.Sql, x.Type);
            }
            var bin = e as BinaryExpression;
            if (bin != null)
            {
                var l = Expr(bin.FirstExpression); var r = Expr(bin.SecondExpression);
                switch (bin.BinaryExpressionType)
                {
                    case BinaryExpressionType.Add: return Arith(l, r, "+");
                    case BinaryExpressionType.Subtract: return Arith(l, r, "-");
                    case BinaryExpressionType.Multiply: return Arith(l, r, "*");
                    case BinaryExpressionType.Divide: return Arith(l, r, "/");
                    case BinaryExpressionType.Modulo: return Arith(l, r, "%");
                    case BinaryExpressionType.BitwiseAnd: return new Ex(l.Sql + " & " + r.Sql, l.Type);
                    case BinaryExpressionType.BitwiseOr: return new Ex(l.Sql + " | " + r.Sql, l.Type);
                    case BinaryExpressionType.BitwiseXor: return new Ex("((" + l.Sql + ") | (" + r.Sql + ")) - ((" + l.Sql + ") & (" + r.Sql + "))", l.Type);
                }
            }
            var fc = e as FunctionCall;
            if (fc != null) return Function(fc);
            var lf = e as LeftFunctionCall;
            if (lf != null) { var a = lf.Parameters.Select(Expr).ToList(); return new Ex("TSQL_LEFT(" + a[0].Sql + ", " + a[1].Sql + ")", StringType(a[0])); }
            var rf = e as RightFunctionCall;
            if (rf != null) { var a = rf.Parameters.Select(Expr).ToList(); return new Ex("TSQL_RIGHT(" + a[0].Sql + ", " + a[1].Sql + ")", StringType(a[0])); }
            var cast = e as CastCall;
            if (cast != null) return Convert(cast.DataType, Expr(cast.Parameter), null);
            var conv = e as ConvertCall;
            if (conv != null) return Convert(conv.DataType, Expr(conv.Parameter), conv.Style != null ? Expr(conv.Style) : null);
            var tcast = e as TryCastCall;
            if (tcast != null) return Convert(tcast.DataType, Expr(tcast.Parameter), null);
            var sc = e as SearchedCaseExpression;
            if (sc != null)
            {
                var sb = new StringBuilder("CASE");
                ColumnInfo t = null;
                var thens = sc.WhenClauses.Select(w => Expr(w.ThenExpression)).ToList();
                var els = sc.ElseExpression != null ? Expr(sc.ElseExpression) : null;
                t = ResultType(thens.Concat(new[] { els }));
                for (int i = 0; i < sc.WhenClauses.Count; i++) sb.Append(" WHEN ").Append(Bool(sc.WhenClauses[i].WhenExpression)).Append(" THEN ").Append(Coerced(thens[i], t));
                if (els != null) sb.Append(" ELSE ").Append(Coerced(els, t));
                return new Ex(sb.Append(" END").ToString(), t);
            }
            var simple = e as SimpleCaseExpression;
            if (simple != null)
            {
                var input = Expr(simple.InputExpression);
                var sb = new StringBuilder("CASE ").Append(input.Sql).Append(input.Is(Types.IsString) ? " COLLATE NOCASE" : "");
                var thens = simple.WhenClauses.Select(w => Expr(w.ThenExpression)).ToList();
                var els = simple.ElseExpression != null ? Expr(simple.ElseExpression) : null;
                var t = ResultType(thens.Concat(new[] { els }));
                for (int i = 0; i < simple.WhenClauses.Count; i++) sb.Append(" WHEN ").Append(Coerced(Expr(simple.WhenClauses[i].WhenExpression), input.Type)).Append(" THEN ").Append(Coerced(thens[i], t));
                if (els != null) sb.Append(" ELSE ").Append(Coerced(els, t));
                return new Ex(sb.Append(" END").ToString(), t);
            }
            var coalesce = e as CoalesceExpression;
            if (coalesce != null)
            {
                var a = coalesce.Expressions.Select(Expr).ToList();
                var t = ResultType(a);
                return new Ex("COALESCE(" + string.Join(", ", a.Select(x => Coerced(x, t))) + ")", t);
            }
            var nullif = e as NullIfExpression;
            if (nullif != null) { var a = Expr(nullif.FirstExpression); var b = Expr(nullif.SecondExpression); return new Ex("NULLIF(" + a.Sql + ", " + Coerced(b, a.Type) + ")", a.Type); }
            var iif = e as IIfCall;
            if (iif != null)
            {
                var a = Expr(iif.ThenExpression); var b = Expr(iif.ElseExpression); var t = ResultType(new[] { a, b });
                return new Ex("CASE WHEN " + Bool(iif.Predicate) + " THEN " + Coerced(a, t) + " ELSE " + Coerced(b, t) + " END", t);
            }
            var sq = e as ScalarSubquery;
            if (sq != null)
            {
                var q = Sub(() => QueryExpr(sq.QueryExpression, false));
                return new Ex("(" + q.Sql + ")", q.Columns.Count > 0 ? Types.Copy(q.Columns[0], "") : null);
            }
            var plc = e as ParameterlessCall;
            if (plc != null)
            {
                if (plc.ParameterlessCallType == ParameterlessCallType.CurrentTimestamp) return new Ex("TSQL_GETDATE()", Types.Of(SqlType.DateTime));
                return new Ex("'dbo'", Types.Of(SqlType.NVarChar, 128));
            }
            throw NotSupported(e);
        }

        static ColumnInfo StringType(Ex e) { return e.Is(Types.IsString) ? Types.Copy(e.Type) : Types.Of(SqlType.VarChar, 8000); }

        static ColumnInfo ResultType(IEnumerable<Ex> items)
        {
            ColumnInfo t = null;
            foreach (var x in items)
                if (x != null && x.Type != null && (t == null || Types.Rank(x.Type.Type) > Types.Rank(t.Type))) t = x.Type;
            return t == null ? null : Types.Copy(t, "");
        }

        Ex Literal(Literal lit)
        {
            switch (lit.LiteralType)
            {
                case LiteralType.Integer:
                    {
                        long l; long.TryParse(lit.Value, out l);
                        return new Ex(lit.Value, Types.Of(l >= int.MinValue && l <= int.MaxValue ? SqlType.Int : SqlType.BigInt));
                    }
                case LiteralType.Numeric:
                    {
                        var c = Types.Of(SqlType.Decimal);
                        int dot = lit.Value.IndexOf('.');
                        c.Scale = (byte)(dot < 0 ? 0 : lit.Value.Length - dot - 1); c.Precision = 38;
                        return new Ex(lit.Value.StartsWith(".") ? "0" + lit.Value : lit.Value.EndsWith(".") ? lit.Value + "0" : lit.Value, c);
                    }
                case LiteralType.Real: return new Ex(lit.Value, Types.Of(SqlType.Float));
                case LiteralType.Money: return new Ex(lit.Value.TrimStart('$', '£'), Types.Of(SqlType.Money));
                case LiteralType.String:
                    {
                        var sl = (StringLiteral)lit;
                        return new Ex(Lit(sl.Value), Types.Of(sl.IsNational ? SqlType.NVarChar : SqlType.VarChar, Math.Max(1, sl.Value.Length))) { Literal = sl.Value };
                    }
                case LiteralType.Null: return new Ex("NULL", null);
                case LiteralType.Binary: return new Ex("X'" + lit.Value.Substring(2) + (lit.Value.Length % 2 == 1 ? "0" : "") + "'", Types.Of(SqlType.VarBinary));
                case LiteralType.Default: return new Ex("DEFAULT", null);
            }
            throw NotSupported(lit);
        }

        Ex Column(ColumnReferenceExpression col)
        {
            if (col.ColumnType == ColumnType.Wildcard) return new Ex("*", null);
            if (col.MultiPartIdentifier == null) throw NotSupported(col);
            var ids = col.MultiPartIdentifier.Identifiers;
            var name = ids.Last().Value;
            string qual = ids.Count > 1 ? ids[ids.Count - 2].Value : null;
            for (var sc = scope; sc != null; sc = sc.Parent)
            {
                foreach (var src in sc.Sources)
                {
                    // a table with an alias is known by its alias only
                    if (qual != null && !qual.Equals(src.Alias, StringComparison.OrdinalIgnoreCase)) continue;
                    var c = src.Columns.FirstOrDefault(x => x.Name.Equals(name, StringComparison.OrdinalIgnoreCase));
                    if (c != null) return new Ex(Q(src.Alias) + "." + Q(c.Name), Types.Keep(c, c.Name)) { IsColumn = true };
                    if (qual != null) throw new SqlError(207, "Invalid column name '" + name + "'.");
                }
                if (qual == null && sc.Output != null)
                {
                    var o = sc.Output.FirstOrDefault(x => x.Name.Equals(name, StringComparison.OrdinalIgnoreCase));
                    if (o != null) return new Ex(Q(o.Name), Types.Copy(o, ""));
                }
            }
            if (qual != null) throw new SqlError(4104, "The multi-part identifier \"" + string.Join(".", ids.Select(i => i.Value)) + "\" could not be bound.");
            if (ids.Count == 1 && (name.Equals("true", StringComparison.OrdinalIgnoreCase) || name.Equals("false", StringComparison.OrdinalIgnoreCase)))
                throw new SqlError(207, "Invalid column name '" + name + "'.");
            throw new SqlError(207, "Invalid column name '" + name + "'.");
        }

        public Ex Arith(Ex l, Ex r, string op)
        {
            if (op == "+")
            {
                bool ls = l.Is(Types.IsString) || l.Literal != null, rs = r.Is(Types.IsString) || r.Literal != null;
                if (ls && rs) return new Ex(l.Sql + " || " + r.Sql, StringType(l.Type != null && r.Type != null && l.Type.Type == SqlType.NVarChar ? l : r.Type != null && r.Type.Type == SqlType.NVarChar ? r : l));
                if (l.Is(Types.IsDate) && r.Is(Types.IsNumeric)) return new Ex("TSQL_DATEADD('day', " + r.Sql + ", " + l.Sql + ")", l.Type);
                if (r.Is(Types.IsDate) && l.Is(Types.IsNumeric)) return new Ex("TSQL_DATEADD('day', " + l.Sql + ", " + r.Sql + ")", r.Type);
                if (l.Is(Types.IsNumeric) && r.Is(Types.IsNumeric)) return new Ex(l.Sql + " + " + r.Sql, NumType(l, r, op));
                if (ls && r.Sql == "NULL" || rs && l.Sql == "NULL") return new Ex("NULL", ls ? l.Type : r.Type);
                return new Ex("TSQL_ADD(" + l.Sql + ", " + r.Sql + ")", ls && r.Type == null ? StringType(l) : rs && l.Type == null ? StringType(r) : NumType(l, r, op));
            }
            if (op == "-" && l.Is(Types.IsDate) && r.Is(Types.IsNumeric)) return new Ex("TSQL_DATEADD('day', -(" + r.Sql + "), " + l.Sql + ")", l.Type);
            if (op == "-" && l.Is(Types.IsDate) && r.Is(Types.IsDate)) return new Ex("(julianday(" + l.Sql + ") - julianday(" + r.Sql + "))", Types.Of(SqlType.Float));
            var t = NumType(l, r, op);
            if (op == "/" && t != null && !Types.IsInteger(t.Type)) return new Ex("CAST(" + l.Sql + " AS REAL) / " + r.Sql, t);
            if (op == "/") return new Ex("TSQL_DIV(" + l.Sql + ", " + r.Sql + ")", t);
            return new Ex(l.Sql + " " + op + " " + r.Sql, t);
        }

        static ColumnInfo NumType(Ex l, Ex r, string op)
        {
            if (l.Type == null) return Types.Copy(r.Type, "");
            if (r.Type == null) return Types.Copy(l.Type, "");
            var a = l.Type; var b = r.Type;
            if (Types.IsString(a.Type) && !Types.IsString(b.Type)) return Types.Copy(b, "");
            if (Types.IsString(b.Type) && !Types.IsString(a.Type)) return Types.Copy(a, "");
            var t = Types.Copy(Types.Rank(b.Type) > Types.Rank(a.Type) ? b : a, "");
            if (t.Type == SqlType.Bit || t.Type == SqlType.TinyInt || t.Type == SqlType.SmallInt) t.Type = SqlType.Int;
            if (t.Type == SqlType.Decimal && (a.Type == SqlType.Decimal || b.Type == SqlType.Decimal))
            {
                int s1 = a.Type == SqlType.Decimal || a.Type == SqlType.Money ? a.Scale : 0, s2 = b.Type == SqlType.Decimal || b.Type == SqlType.Money ? b.Scale : 0;
                t.Precision = 38;
                t.Scale = (byte)Math.Min(op == "*" ? s1 + s2 : op == "/" ? Math.Max(6, s1 + 6) : Math.Max(s1, s2), 18);
            }
            return t;
        }

        Ex Convert(DataTypeReference dt, Ex value, Ex style)
        {
            var def = Types.Def(dt);
            var to = def.Info(); to.Name = "";
            if (value.Literal != null && Types.IsDate(to.Type) && style == null) return new Ex(Lit((string)Types.Coerce(value.Literal, to)), to);
            if (def.Unsized && (to.Type == SqlType.VarChar || to.Type == SqlType.NVarChar)) { def.Size = 30; to.Size = 30; }
            string fromType = value.Type == null ? "NULL" : Lit(Types.NameOf(value.Type, true));
            return new Ex("TSQL_CONVERT(" + Lit(def.TypeName) + ", " + def.Size + ", " + def.Scale + ", " + value.Sql + ", " + (style != null ? style.Sql : "0") + ", " + fromType + ")", to);
        }

        Ex Function(FunctionCall fc)
        {
            var name = fc.FunctionName.Value.ToUpperInvariant();
            var args = fc.Parameters;
            Func<int, Ex> A = i => Expr(args[i]);
            Func<string> All = () => string.Join(", ", args.Select(x => Expr(x).Sql));
            if (fc.CallTarget != null)
            {
                var udf = s.Db.Object(fc.FunctionName.Value);
                if (udf != null && udf.Type == "FN")
                    return new Ex("TSQL_UDF(" + Lit(udf.Name) + (args.Count > 0 ? ", " + All() : "") + ")", s.FunctionReturnType(udf));
                throw new SqlError(4121, "Cannot find either column \"dbo\" or the user-defined function or aggregate \"dbo." + fc.FunctionName.Value + "\", or the name is ambiguous.");
            }
            if (fc.OverClause != null)
            {
                var over = new StringBuilder(name + "(" + All() + ") OVER (");
                if (fc.OverClause.Partitions.Count > 0) over.Append("PARTITION BY ").Append(string.Join(", ", fc.OverClause.Partitions.Select(p => Expr(p).Sql)));
                if (fc.OverClause.OrderByClause != null) over.Append(OrderBy(fc.OverClause.OrderByClause));
                return new Ex(over.Append(")").ToString(), name == "ROW_NUMBER" || name == "RANK" || name == "DENSE_RANK" ? Types.Of(SqlType.BigInt) : args.Count > 0 ? Expr(args[0]).Type : null);
            }
            string distinct = fc.UniqueRowFilter == UniqueRowFilter.Distinct ? "DISTINCT " : "";
            switch (name)
            {
                case "COUNT":
                    return new Ex("count(" + distinct + (args.Count == 0 || args[0] is ColumnReferenceExpression && ((ColumnReferenceExpression)args[0]).ColumnType == ColumnType.Wildcard ? "*" : A(0).Sql) + ")", Types.Of(SqlType.Int));
                case "COUNT_BIG": return new Ex("count(" + distinct + (args[0] is ColumnReferenceExpression && ((ColumnReferenceExpression)args[0]).ColumnType == ColumnType.Wildcard ? "*" : A(0).Sql) + ")", Types.Of(SqlType.BigInt));
                case "SUM":
                    {
                        var a = A(0); var t = Types.Copy(a.Type, "");
                        if (t != null && (t.Type == SqlType.Bit || t.Type == SqlType.TinyInt || t.Type == SqlType.SmallInt)) t.Type = SqlType.Int;
                        if (t != null && t.Type == SqlType.Decimal) t.Precision = 38;
                        return new Ex("sum(" + distinct + a.Sql + ")", t);
                    }
                case "AVG":
                    {
                        var a = A(0);
                        if (a.Is(Types.IsInteger)) return new Ex("CAST(avg(" + distinct + a.Sql + ") AS INTEGER)", Types.Of(SqlType.Int));
                        var t = Types.Copy(a.Type, ""); if (t != null && t.Type == SqlType.Decimal) t.Scale = (byte)Math.Max((int)t.Scale, 6);
                        return new Ex("avg(" + distinct + a.Sql + ")", t);
                    }
                case "MIN": case "MAX": { var a = A(0); return new Ex(name.ToLowerInvariant() + "(" + distinct + a.Sql + ")", Types.Copy(a.Type, "")); }
                case "ISNULL": { var a = A(0); var b = A(1); var t = a.Type ?? b.Type; return new Ex("IFNULL(" + a.Sql + ", " + Coerced(b, t) + ")", Types.Copy(t, "")); }
                case "GETDATE": case "SYSDATETIME": case "CURRENT_TIMESTAMP": case "GETUTCDATE": return new Ex("TSQL_GETDATE()", Types.Of(SqlType.DateTime));
                case "DATEADD": return new Ex("TSQL_DATEADD(" + Lit(DatePartName(args[0])) + ", " + A(1).Sql + ", " + Coerced(A(2), Types.Of(SqlType.DateTime)) + ")", Types.Of(SqlType.DateTime));
                case "DATEDIFF": return new Ex("TSQL_DATEDIFF(" + Lit(DatePartName(args[0])) + ", " + Coerced(A(1), Types.Of(SqlType.DateTime)) + ", " + Coerced(A(2), Types.Of(SqlType.DateTime)) + ")", Types.Of(SqlType.Int));
                case "DATEPART": return new Ex("TSQL_DATEPART(" + Lit(DatePartName(args[0])) + ", " + Coerced(A(1), Types.Of(SqlType.DateTime)) + ")", Types.Of(SqlType.Int));
                case "DATENAME": return new Ex("TSQL_DATENAME(" + Lit(DatePartName(args[0])) + ", " + Coerced(A(1), Types.Of(SqlType.DateTime)) + ")", Types.Of(SqlType.NVarChar, 30));
                case "YEAR": case "MONTH": case "DAY": return new Ex("TSQL_DATEPART(" + Lit(name.ToLowerInvariant()) + ", " + Coerced(A(0), Types.Of(SqlType.DateTime)) + ")", Types.Of(SqlType.Int));
                case "LEN": return new Ex("TSQL_LEN(" + A(0).Sql + ")", Types.Of(SqlType.Int));
                case "DATALENGTH": return new Ex("length(CAST(" + A(0).Sql + " AS BLOB))", Types.Of(SqlType.Int));
                case "LEFT": case "RIGHT": { var a = A(0); return new Ex("TSQL_" + name + "(" + a.Sql + ", " + A(1).Sql + ")", StringType(a)); }
                case "SUBSTRING": { var a = A(0); return new Ex("TSQL_SUBSTRING(" + a.Sql + ", " + A(1).Sql + ", " + A(2).Sql + ")", StringType(a)); }
                case "CHARINDEX": return new Ex("TSQL_CHARINDEX(" + All() + ")", Types.Of(SqlType.Int));
                case "PATINDEX": return new Ex("TSQL_CHARINDEX(replace(" + A(0).Sql + ", '%', ''), " + A(1).Sql + ")", Types.Of(SqlType.Int));
                case "REPLACE": { var a = A(0); return new Ex("TSQL_REPLACE(" + a.Sql + ", " + A(1).Sql + ", " + A(2).Sql + ")", StringType(a)); }
                case "UPPER": case "LOWER": { var a = A(0); return new Ex(name.ToLowerInvariant() + "(" + a.Sql + ")", StringType(a)); }
                case "LTRIM": case "RTRIM": { var a = A(0); return new Ex(name.ToLowerInvariant() + "(" + a.Sql + ", ' ')", StringType(a)); }
                case "TRIM": { var a = A(0); return new Ex("trim(" + a.Sql + ", ' ')", StringType(a)); }
                case "REVERSE": { var a = A(0); return new Ex("TSQL_REVERSE(" + a.Sql + ")", StringType(a)); }
                case "ROUND": { var a = A(0); return new Ex("TSQL_ROUND(" + All() + ")", Types.Copy(a.Type, "")); }
                case "FLOOR": case "CEILING": { var a = A(0); return new Ex("TSQL_" + name + "(" + a.Sql + ")", Types.Copy(a.Type, "")); }
                case "ABS": { var a = A(0); return new Ex("abs(" + a.Sql + ")", Types.Copy(a.Type, "")); }
                case "SIGN": { var a = A(0); return new Ex("sign(" + a.Sql + ")", Types.Copy(a.Type, "")); }
                case "POWER": { var a = A(0); return new Ex("TSQL_POWER(" + a.Sql + ", " + A(1).Sql + ")", a.Is(Types.IsInteger) ? Types.Of(SqlType.Float) : Types.Copy(a.Type, "")); }
                case "SQRT": return new Ex("TSQL_POWER(" + A(0).Sql + ", 0.5)", Types.Of(SqlType.Float));
                case "NEWID": return new Ex("TSQL_NEWID()", Types.Of(SqlType.UniqueIdentifier));
                case "CHAR": case "NCHAR": return new Ex("TSQL_CHAR(" + A(0).Sql + ")", Types.Of(name == "CHAR" ? SqlType.VarChar : SqlType.NVarChar, 1));
                case "ASCII": case "UNICODE": return new Ex("unicode(" + A(0).Sql + ")", Types.Of(SqlType.Int));
                case "SPACE": return new Ex("TSQL_SPACE(" + A(0).Sql + ")", Types.Of(SqlType.VarChar, 8000));
                case "REPLICATE": { var a = A(0); return new Ex("TSQL_REPLICATE(" + a.Sql + ", " + A(1).Sql + ")", Types.Of(SqlType.VarChar, 8000)); }
                case "ISNUMERIC": return new Ex("TSQL_ISNUMERIC(" + A(0).Sql + ")", Types.Of(SqlType.Int));
                case "ISDATE": return new Ex("TSQL_ISDATE(" + A(0).Sql + ")", Types.Of(SqlType.Int));
                case "SCOPE_IDENTITY": return s.Global("@@SCOPE_IDENTITY");
                case "IDENT_CURRENT": return new Ex("(SELECT seq FROM sqlite_sequence WHERE name = " + A(0).Sql + " COLLATE NOCASE)", Types.Of(SqlType.Decimal));
                case "OBJECT_ID": return new Ex("TSQL_OBJECT_ID(" + All() + ")", Types.Of(SqlType.Int));
                case "OBJECT_NAME": return new Ex("(SELECT name FROM __tsql_objects WHERE id = " + A(0).Sql + ")", Types.Of(SqlType.NVarChar, 128));
                case "COL_NAME": return new Ex("(SELECT c.name FROM __tsql_columns c JOIN __tsql_objects o ON o.name = c.tbl AND o.type = 'U' WHERE o.id = " + A(0).Sql + " AND c.ord = " + A(1).Sql + ")", Types.Of(SqlType.NVarChar, 128));
                case "COL_LENGTH": return new Ex("TSQL_COL_LENGTH(" + All() + ")", Types.Of(SqlType.SmallInt));
                case "DB_NAME": return new Ex(Lit(s.Db.Name), Types.Of(SqlType.NVarChar, 128));
                case "USER_NAME": case "SUSER_SNAME": case "SUSER_NAME": case "CURRENT_USER": case "SYSTEM_USER": return new Ex("'sa'", Types.Of(SqlType.NVarChar, 128));
                case "HOST_NAME": return new Ex(Lit(Environment.MachineName), Types.Of(SqlType.NVarChar, 128));
                case "APP_NAME": return new Ex("''", Types.Of(SqlType.NVarChar, 128));
                case "ERROR_MESSAGE": case "ERROR_NUMBER": case "ERROR_SEVERITY": case "ERROR_STATE": case "ERROR_LINE": case "ERROR_PROCEDURE":
                    return s.ErrorFunction(name);
                case "STR":
                    return new Ex("TSQL_STR(" + All() + ")", Types.Of(SqlType.VarChar, 10));
                case "EOMONTH": return new Ex("TSQL_DATEADD('day', -1, TSQL_DATEADD('month', 1, TSQL_DATEADD('day', 1 - TSQL_DATEPART('day', " + Coerced(A(0), Types.Of(SqlType.DateTime)) + "), " + Coerced(A(0), Types.Of(SqlType.DateTime)) + ")))", Types.Of(SqlType.Date));
                case "COALESCE": { var a = args.Select(Expr).ToList(); var t = ResultType(a); return new Ex("COALESCE(" + string.Join(", ", a.Select(x => Coerced(x, t))) + ")", t); }
            }
            var fn = s.Db.Object(fc.FunctionName.Value);
            if (fn != null && fn.Type == "FN")
                return new Ex("TSQL_UDF(" + Lit(fn.Name) + (args.Count > 0 ? ", " + All() : "") + ")", s.FunctionReturnType(fn));
            throw new SqlError(195, "'" + fc.FunctionName.Value + "' is not a recognized built-in function name.");
        }

        static string DatePartName(ScalarExpression e)
        {
            var c = e as ColumnReferenceExpression;
            if (c != null) return c.MultiPartIdentifier.Identifiers.Last().Value;
            var l = e as StringLiteral;
            if (l != null) return l.Value;
            return Text(e);
        }

        // ---------------------------------------------------------------- data changes

        /// <summary>The table an INSERT, UPDATE or DELETE names: a table, a temporary table or a table variable.</summary>
        static string TargetName(TableReference t)
        {
            var named = t as NamedTableReference;
            if (named != null) return named.SchemaObject.BaseIdentifier.Value;
            var variable = t as VariableTableReference;
            if (variable != null) return variable.Variable.Name;
            throw NotSupported(t);
        }

        TableDef Target(string name)
        {
            var table = name.StartsWith("#") || name.StartsWith("@") ? s.TempTable(name) : s.Db.Table(name);
            if (table == null) throw new SqlError(name.StartsWith("@") ? 1087 : 208, name.StartsWith("@") ? "Must declare the table variable \"" + name + "\"." : "Invalid object name '" + name + "'.");
            return table;
        }

        public string Insert(InsertSpecification spec, out TableDef table, out bool identity)
        {
            var name = TargetName(spec.Target);
            table = Target(name);
            var tdef = table;
            List<ColumnDef> cols = spec.Columns.Count > 0
                ? spec.Columns.Select(c =>
                {
                    var cn = c.MultiPartIdentifier.Identifiers.Last().Value;
                    var cd = tdef.Column(cn);
                    if (cd == null) throw new SqlError(207, "Invalid column name '" + cn + "'.");
                    return cd;
                }).ToList()
                : table.Columns.Where(c => !c.Identity).ToList();
            identity = table.IdentityColumn != null;
            string tableSql = (table.Temporary ? "temp." : "") + Q(table.Name);
            var sb = new StringBuilder("INSERT INTO " + tableSql);
            var vals = spec.InsertSource as ValuesInsertSource;
            if (vals != null && vals.IsDefaultValues) return sb.Append(" DEFAULT VALUES").ToString();
            sb.Append(" (").Append(string.Join(", ", cols.Select(c => Q(c.Name)))).Append(")");
            if (vals != null)
            {
                sb.Append(" VALUES ");
                sb.Append(string.Join(", ", vals.RowValues.Select(row =>
                {
                    if (row.ColumnValues.Count != cols.Count)
                        throw new SqlError(row.ColumnValues.Count > cols.Count ? 110 : 109, "There are " + (row.ColumnValues.Count > cols.Count ? "more" : "fewer") + " columns in the INSERT statement than values specified in the VALUES clause. The number of values in the VALUES clause must match the number of columns specified in the INSERT statement.");
                    return "(" + string.Join(", ", row.ColumnValues.Select((v, i) => Value(Expr(v), cols[i]))) + ")";
                })));
                return sb.ToString();
            }
            var sel = spec.InsertSource as SelectInsertSource;
            if (sel != null)
            {
                var q = QueryExpr(sel.Select, false);
                if (q.Columns.Count != cols.Count)
                    throw new SqlError(120, "The select list for the INSERT statement contains " + (q.Columns.Count > cols.Count ? "more" : "fewer") + " items than the insert list. The number of SELECT values must match the number of INSERT columns.");
                bool needs = cols.Select((c, i) => Types.IsDate(c.Info().Type) && (q.Columns[i] == null || !Types.IsDate(q.Columns[i].Type))).Any(x => x);
                if (needs)
                {
                    var renamed = RenameColumns(q);
                    q.Sql = "SELECT " + string.Join(", ", cols.Select((c, i) => Types.IsDate(c.Info().Type) ? "TSQL_DATE(_i." + Q("_c" + (i + 1)) + ")" : "_i." + Q("_c" + (i + 1)))) + " FROM (" + renamed + ") AS _i";
                }
                return sb.Append(" ").Append(q.Sql).ToString();
            }
            throw NotSupported(spec.InsertSource);
        }

        /// <summary>A query whose columns are named _c1, _c2 … whatever their own names (a first branch that gives no row names them).</summary>
        static string RenameColumns(Query q)
        {
            return "SELECT " + string.Join(", ", q.Columns.Select((c, i) => "column" + (i + 1) + " AS " + Q("_c" + (i + 1)))) + " FROM (VALUES(" + string.Join(",", q.Columns.Select(c => "NULL")) + ")) WHERE 0 UNION ALL " + q.Sql;
        }

        /// <summary>A value going into a column: dates converted, NULL and DEFAULT as they are.</summary>
        public string Value(Ex e, ColumnDef col)
        {
            if (e.Sql == "DEFAULT")
                return col.DefaultSql != null ? s.DefaultValue(col) : "NULL";
            var to = col.Info();
            // SQL Server truncates a fraction going into an integer column
            if (Types.IsInteger(to.Type) && e.Type != null && Types.IsNumeric(e.Type.Type) && !Types.IsInteger(e.Type.Type)) return "CAST(" + e.Sql + " AS INTEGER)";
            // and keeps a decimal or money value to its column's scale
            if ((to.Type == SqlType.Decimal || to.Type == SqlType.Money) && e.Sql != "NULL" && !(e.Type != null && Types.IsInteger(e.Type.Type))) return "round(" + e.Sql + ", " + to.Scale + ")";
            return Coerced(e, to);
        }

        public string Update(UpdateSpecification spec, out TableDef table)
        {
            string targetName = TargetName(spec.Target);
            string alias = null;
            FromClause from = spec.FromClause;
            TableReference found = null;
            if (from != null)
            {
                // UPDATE a SET … FROM tblX a JOIN …: the target is the table or alias named in FROM
                found = FindTable(from, targetName);
                if (found != null)
                {
                    var nt = (NamedTableReference)found;
                    alias = nt.Alias != null ? nt.Alias.Value : null;
                    targetName = nt.SchemaObject.BaseIdentifier.Value;
                }
            }
            table = Target(targetName);
            var sb = new StringBuilder("UPDATE " + (table.Temporary ? "temp." : "") + Q(table.Name) + (alias != null ? " AS " + Q(alias) : ""));
            scope = new Scope { Parent = scope };
            scope.Sources.Add(new Source { Alias = alias ?? table.Name, Name = table.Name, Columns = table.Columns.Select(c => c.Info()).ToList() });
            string fromSql = null, joinCond = null;
            if (from != null)
            {
                var rest = new List<string>();
                var conds = new List<string>();
                foreach (var tr in from.TableReferences)
                {
                    var r = Without(tr, found, conds);
                    if (r != null) rest.Add(r);
                }
                if (rest.Count > 0) fromSql = string.Join(", ", rest);
                if (conds.Count > 0) joinCond = string.Join(" AND ", conds.Select(c => "(" + c + ")"));
            }
            var tdef = table;
            var sets = new List<string>();
            foreach (var sc in spec.SetClauses)
            {
                var a = sc as AssignmentSetClause;
                if (a == null) throw NotSupported(sc);
                if (a.Column == null) throw NotSupported(a);
                var cn = a.Column.MultiPartIdentifier.Identifiers.Last().Value;
                var cd = tdef.Column(cn);
                if (cd == null) throw new SqlError(207, "Invalid column name '" + cn + "'.");
                var v = Expr(a.NewValue);
                if (a.AssignmentKind != AssignmentKind.Equals)
                    v = Arith(new Ex(Q(cd.Name), cd.Info()), v, a.AssignmentKind == AssignmentKind.AddEquals ? "+" : a.AssignmentKind == AssignmentKind.SubtractEquals ? "-" : a.AssignmentKind == AssignmentKind.MultiplyEquals ? "*" : "/");
                sets.Add(Q(cd.Name) + " = " + Value(v, cd));
            }
            sb.Append(" SET ").Append(string.Join(", ", sets));
            if (fromSql != null) sb.Append(" FROM ").Append(fromSql);
            var where = new List<string>();
            if (joinCond != null) where.Add(joinCond);
            if (spec.WhereClause != null) where.Add("(" + Bool(spec.WhereClause.SearchCondition) + ")");
            if (where.Count > 0) sb.Append(" WHERE ").Append(string.Join(" AND ", where));
            if (spec.TopRowFilter != null)
            {
                var tn = (table.Temporary ? "temp." : "") + Q(table.Name);
                return "UPDATE " + tn + sb.ToString().Substring(sb.ToString().IndexOf(" SET ")).Replace(" WHERE ", " WHERE rowid IN (SELECT rowid FROM " + tn + " WHERE ") + (where.Count > 0 ? "" : " WHERE rowid IN (SELECT rowid FROM " + tn) + " LIMIT " + Expr(spec.TopRowFilter.Expression).Sql + ")";
            }
            return sb.ToString();
        }

        /// <summary>The FROM of an UPDATE without its target: the target's join condition goes to the WHERE.</summary>
        string Without(TableReference tr, TableReference target, List<string> conds)
        {
            if (tr == target) return null;
            var qj = tr as QualifiedJoin;
            if (qj != null)
            {
                if (qj.FirstTableReference == target) { var right = TableRef(qj.SecondTableReference); conds.Add(Bool(qj.SearchCondition)); return right; }
                if (qj.SecondTableReference == target) { var left = Without(qj.FirstTableReference, target, conds); conds.Add(Bool(qj.SearchCondition)); return left; }
                if (Contains(qj.FirstTableReference, target))
                {
                    var left = Without(qj.FirstTableReference, target, conds);
                    var right = TableRef(qj.SecondTableReference);
                    var kind = qj.QualifiedJoinType == QualifiedJoinType.LeftOuter ? " LEFT JOIN " : qj.QualifiedJoinType == QualifiedJoinType.Inner ? " INNER JOIN " : " LEFT JOIN ";
                    if (left == null) { conds.Add(Bool(qj.SearchCondition)); return right; }
                    // SQLite's UPDATE … FROM cannot name the target in a join's ON: an inner join's condition goes to the WHERE.
                    if (qj.QualifiedJoinType == QualifiedJoinType.Inner) { conds.Add(Bool(qj.SearchCondition)); return left + ", " + right; }
                    return left + kind + right + " ON " + Bool(qj.SearchCondition);
                }
            }
            var uj = tr as UnqualifiedJoin;
            if (uj != null && (uj.FirstTableReference == target || uj.SecondTableReference == target))
                return TableRef(uj.FirstTableReference == target ? uj.SecondTableReference : uj.FirstTableReference);
            var jp = tr as JoinParenthesisTableReference;
            if (jp != null && Contains(jp.Join, target)) { var inner = Without(jp.Join, target, conds); return inner == null ? null : "(" + inner + ")"; }
            return TableRef(tr);
        }

        static bool Contains(TableReference tr, TableReference target)
        {
            if (tr == target) return true;
            var j = tr as JoinTableReference;
            if (j != null) return Contains(j.FirstTableReference, target) || Contains(j.SecondTableReference, target);
            var jp = tr as JoinParenthesisTableReference;
            return jp != null && Contains(jp.Join, target);
        }

        static TableReference FindTable(FromClause from, string name)
        {
            TableReference byName = null;
            foreach (var tr in from.TableReferences)
            {
                var r = Find(tr, name, ref byName);
                if (r != null) return r;
            }
            return byName;
        }

        static TableReference Find(TableReference tr, string name, ref TableReference byName)
        {
            var nt = tr as NamedTableReference;
            if (nt != null)
            {
                if (nt.Alias != null && nt.Alias.Value.Equals(name, StringComparison.OrdinalIgnoreCase)) return nt;
                if (nt.SchemaObject.BaseIdentifier.Value.Equals(name, StringComparison.OrdinalIgnoreCase) && byName == null) byName = nt;
                return null;
            }
            var j = tr as JoinTableReference;
            if (j != null) return Find(j.FirstTableReference, name, ref byName) ?? Find(j.SecondTableReference, name, ref byName);
            var jp = tr as JoinParenthesisTableReference;
            if (jp != null) return Find(jp.Join, name, ref byName);
            return null;
        }

        public string Delete(DeleteSpecification spec, out TableDef table)
        {
            string targetName = TargetName(spec.Target);
            TableReference found = spec.FromClause != null ? FindTable(spec.FromClause, targetName) : null;
            string alias = null;
            if (found != null)
            {
                var nt = (NamedTableReference)found;
                alias = nt.Alias != null ? nt.Alias.Value : null;
                targetName = nt.SchemaObject.BaseIdentifier.Value;
            }
            table = Target(targetName);
            var tn = (table.Temporary ? "temp." : "") + Q(table.Name);
            if (spec.FromClause == null)
            {
                scope = new Scope { Parent = scope };
                scope.Sources.Add(new Source { Alias = table.Name, Name = table.Name, Columns = table.Columns.Select(c => c.Info()).ToList() });
                var sql = "DELETE FROM " + tn + (spec.WhereClause != null ? " WHERE " + Bool(spec.WhereClause.SearchCondition) : "");
                if (spec.TopRowFilter != null) sql = "DELETE FROM " + tn + " WHERE rowid IN (SELECT rowid FROM " + tn + (spec.WhereClause != null ? " WHERE " + Bool(spec.WhereClause.SearchCondition) : "") + " LIMIT " + Expr(spec.TopRowFilter.Expression).Sql + ")";
                return sql;
            }
            scope = new Scope { Parent = scope };
            var from = From(spec.FromClause);
            if (found == null)
            {
                // DELETE FROM t FROM other …: t itself is not in the FROM
                var extra = NamedSource(table.Name, null, null, null);
                from = extra + ", " + from;
            }
            var a = alias ?? table.Name;
            return "DELETE FROM " + tn + " WHERE rowid IN (SELECT " + Q(a) + ".rowid FROM " + from + (spec.WhereClause != null ? " WHERE " + Bool(spec.WhereClause.SearchCondition) : "") + ")";
        }
    }
}
