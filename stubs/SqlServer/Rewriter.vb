' Stand-in for Microsoft SQL Server: turns a parsed T-SQL fragment into SQLite's SQL by editing its
' tokens (TOP, ISNULL, GETDATE, SCOPE_IDENTITY, CAST, + on strings, dbo., COLLATE, N'', DELETE
' without FROM, UPDATE ... FROM), and tells the T-SQL type of select-list expressions.
Imports System.Text
Imports Microsoft.SqlServer.TransactSql.ScriptDom

Class Rewriter
	Inherits TSqlFragmentVisitor
	ReadOnly T As IList(Of TSqlParserToken), Eng As Engine, Sc As Scope
	ReadOnly Rep As New Dictionary(Of Integer, String), Pre As New Dictionary(Of Integer, String), Suf As New Dictionary(Of Integer, String)
	ReadOnly Tables As New List(Of (Name As String, Nick As String))
	Const NowSql = "strftime('%Y-%m-%d %H:%M:%f','now','localtime')"
	Shared ReadOnly TextTypes As String() = {"char", "varchar", "nchar", "nvarchar", "text", "ntext", "xml", "sysname", "uniqueidentifier"}
	Shared ReadOnly NumTypes As String() = {"int", "integer", "bigint", "smallint", "tinyint", "bit", "decimal", "numeric", "money", "smallmoney", "float", "real"}

	Sub New(f As TSqlFragment, eng As Engine, sc As Scope)
		T = f.ScriptTokenStream : Me.Eng = eng : Me.Sc = sc
		For i = f.FirstTokenIndex To f.LastTokenIndex
			If T(i).TokenType = TSqlTokenType.UnicodeStringLiteral Then Rep(i) = T(i).Text.Substring(1)
			' Any collation named after COLLATE becomes NOCASE, so even a case-sensitive collation
			' ignores ASCII case here, unlike SQL Server.
			If T(i).TokenType = TSqlTokenType.Collate Then
				Dim j = i + 1
				While T(j).TokenType = TSqlTokenType.WhiteSpace : j += 1 : End While
				Rep(j) = "NOCASE"
			End If
		Next
		f.Accept(New Collector With {.L = Tables})
		f.Accept(Me)
	End Sub

	Class Collector
		Inherits TSqlFragmentVisitor
		Public L As List(Of (Name As String, Nick As String))
		Public Overrides Sub Visit(node As NamedTableReference)
			L.Add((node.SchemaObject.BaseIdentifier.Value, node.Alias?.Value))
		End Sub
	End Class

	Function Text(f As TSqlFragment) As String
		Dim sb As New StringBuilder, s As String = Nothing
		For i = f.FirstTokenIndex To f.LastTokenIndex
			If Pre.TryGetValue(i, s) Then sb.Append(s)
			sb.Append(If(Rep.TryGetValue(i, s), s, T(i).Text))
			If Suf.TryGetValue(i, s) Then sb.Append(s)
		Next
		Return sb.ToString()
	End Function

	Sub Del(a As Integer, b As Integer)
		For i = a To b : Rep(i) = "" : Next
	End Sub

	' Text before a token: an outer fragment's comes first, so later (inner) ones are appended.
	Sub Prefix(i As Integer, s As String)
		Pre(i) = Pre.GetValueOrDefault(i) & s
	End Sub

	' Text after a token: an inner fragment's closes first, so later ones go in front.
	Sub Suffix(i As Integer, s As String)
		Suf(i) = s & Suf.GetValueOrDefault(i)
	End Sub

	Sub Wrap(f As TSqlFragment, before As String, after As String)
		Prefix(f.FirstTokenIndex, before) : Suffix(f.LastTokenIndex, after)
	End Sub

	' The statement's SQLite text; an UPDATE with a FROM clause becomes a rowid match on the join.
	Function Sql(s As TSqlStatement) As String
		Dim u = TryCast(s, UpdateStatement)
		Dim from = u?.UpdateSpecification.FromClause
		If from Is Nothing Then Return Text(s)
		Dim target = CType(u.UpdateSpecification.Target, NamedTableReference).SchemaObject.BaseIdentifier.Value
		Dim where = u.UpdateSpecification.WhereClause
		Dim cond = If(where Is Nothing, "", Text(where.SearchCondition))
		Dim sets = u.UpdateSpecification.SetClauses.OfType(Of AssignmentSetClause)().ToList()
		Dim cols = String.Join(", ", sets.Select(Function(c) "[" & c.Column.MultiPartIdentifier.Identifiers.Last().Value & "]"))
		Dim vals = String.Join(", ", sets.Select(Function(c) Text(c.NewValue)))
		' the FROM entry that the target names, by alias or by table name
		Dim ft As New List(Of (Name As String, Nick As String))
		from.Accept(New Collector With {.L = ft})
		Dim m = ft.FirstOrDefault(Function(x) String.Equals(x.Nick, target, StringComparison.OrdinalIgnoreCase))
		If m.Name Is Nothing Then m = ft.FirstOrDefault(Function(x) String.Equals(x.Name, target, StringComparison.OrdinalIgnoreCase))
		Dim real = m.Name, nick = If(m.Nick, m.Name)
		Dim keys = $"SELECT [{nick}].rowid {Text(from)}{If(cond = "", "", " WHERE " & cond)}"
		Return $"UPDATE [{real}] AS tsql_u SET ({cols}) = (SELECT {vals} {Text(from)} WHERE [{nick}].rowid = tsql_u.rowid{If(cond = "", "", " AND (" & cond & ")")}) WHERE tsql_u.rowid IN ({keys})"
	End Function

	Public Overrides Sub Visit(node As QuerySpecification)
		Dim top = node.TopRowFilter
		If top Is Nothing Then Return
		Dim n = Text(top.Expression)
		' The whole TOP clause is removed, PERCENT and WITH TIES included, so TOP 10 PERCENT gives
		' 10 rows where SQL Server gives ten percent of them.
		Del(top.FirstTokenIndex, top.LastTokenIndex)
		Suffix(node.LastTokenIndex, " LIMIT " & n)
	End Sub

	Public Overrides Sub Visit(node As FunctionCall)
		Dim ni = node.FunctionName.FirstTokenIndex
		If node.CallTarget IsNot Nothing Then ' dbo.f(...): a scalar function of the database
			Del(node.FirstTokenIndex, ni - 1)
			Eng.EnsureFunction(node.FunctionName.Value)
			Return
		End If
		Dim fn = node.FunctionName.Value.ToUpperInvariant()
		Select Case fn
			Case "ISNULL" : Rep(ni) = "ifnull"
			Case "GETDATE" : Del(node.FirstTokenIndex, node.LastTokenIndex) : Prefix(node.FirstTokenIndex, NowSql)
			' last_insert_rowid gives 0, not NULL, when no insert has run, and it also counts
			' inserts from other scopes on the connection, unlike SQL Server's SCOPE_IDENTITY.
			Case "SCOPE_IDENTITY" : Rep(ni) = "last_insert_rowid"
		End Select
	End Sub

	Public Overrides Sub Visit(node As CastCall)
		Rep(node.DataType.FirstTokenIndex) = Lite(node.DataType) : Del(node.DataType.FirstTokenIndex + 1, node.DataType.LastTokenIndex)
		Retype(node, node.DataType)
	End Sub

	Shared Function Lite(d As DataTypeReference) As String
		Dim t = TypeName(d), b = Base(t)
		Return If(IsText(t) OrElse b.Contains("date") OrElse b = "time", "TEXT", If(b.Contains("int") OrElse b = "bit", "INTEGER", If(IsNum(t), "REAL", "BLOB")))
	End Function

	Sub Retype(node As ScalarExpression, d As DataTypeReference)
		Dim t = TypeName(d), b = Base(t), sc = ScaleOf(t)
		If b = "bit" Then Wrap(node, "(", " <> 0)")
		If b = "date" Then Wrap(node, "date(", ")")
		' A decimal cast yields a rounded SQLite REAL, which is a binary float, where SQL Server
		' keeps an exact decimal.
		If sc > 0 Then Wrap(node, "round(", $", {sc})")
	End Sub

	' + on anything that may be text calls tsql_add, which joins strings and adds numbers.
	Public Overrides Sub Visit(node As BinaryExpression)
		If node.BinaryExpressionType <> BinaryExpressionType.Add Then Return
		If IsNum(InferType(node.FirstExpression)) AndAlso IsNum(InferType(node.SecondExpression)) Then Return
		For i = node.FirstExpression.LastTokenIndex + 1 To node.SecondExpression.FirstTokenIndex - 1
			If T(i).TokenType = TSqlTokenType.Plus Then Rep(i) = "," : Exit For
		Next
		Wrap(node, "tsql_add(", ")")
	End Sub

	Public Overrides Sub Visit(node As SchemaObjectName)
		' Dropping the schema makes dbo.T and other.T the same table, unlike SQL Server.
		If node.Identifiers.Count > 1 Then Del(node.FirstTokenIndex, node.BaseIdentifier.FirstTokenIndex - 1)
	End Sub

	Public Overrides Sub Visit(node As AssignmentSetClause)
		Dim ids = node.Column?.MultiPartIdentifier?.Identifiers
		If ids IsNot Nothing AndAlso ids.Count > 1 Then Del(node.Column.FirstTokenIndex, ids.Last().FirstTokenIndex - 1)
	End Sub

	Public Overrides Sub Visit(node As DeleteSpecification)
		For i = node.FirstTokenIndex To node.Target.FirstTokenIndex
			If T(i).TokenType = TSqlTokenType.From Then Return
		Next
		Prefix(node.Target.FirstTokenIndex, "FROM ")
	End Sub

	' Gives hints (T-SQL types) for the select-list expressions, and SQL Server's empty name to unnamed ones.
	Sub Hint(q As QueryExpression, rs As Rowset)
		Dim qs = TryCast(q, QuerySpecification)
		If qs Is Nothing OrElse qs.SelectElements.Count <> rs.Names.Length Then Return
		For i = 0 To rs.Names.Length - 1
			Dim e = TryCast(qs.SelectElements(i), SelectScalarExpression)
			If e Is Nothing OrElse TypeOf e.Expression Is ColumnReferenceExpression Then Continue For
			rs.Hint(i) = InferType(e.Expression)
			If e.ColumnName Is Nothing Then rs.Names(i) = ""
		Next
	End Sub

	Function InferType(e As ScalarExpression) As String
		Select Case True
			Case TypeOf e Is CastCall : Return TypeName(CType(e, CastCall).DataType)
			Case TypeOf e Is ColumnReferenceExpression : Return ColumnType(CType(e, ColumnReferenceExpression))
			Case TypeOf e Is ParenthesisExpression : Return InferType(CType(e, ParenthesisExpression).Expression)
			Case TypeOf e Is UnaryExpression : Return InferType(CType(e, UnaryExpression).Expression)
			' Only the first WHEN sets a CASE's type, while SQL Server weighs all branches and
			' ELSE by type precedence.
			Case TypeOf e Is SearchedCaseExpression : Return InferType(CType(e, SearchedCaseExpression).WhenClauses(0).ThenExpression)
			Case TypeOf e Is StringLiteral : Return "nvarchar"
			Case TypeOf e Is IntegerLiteral : Return "int"
			Case TypeOf e Is VariableReference : Return Sc.Types.GetValueOrDefault(CType(e, VariableReference).Name)
			Case TypeOf e Is ScalarSubquery
				Dim el = TryCast(TryCast(CType(e, ScalarSubquery).QueryExpression, QuerySpecification)?.SelectElements(0), SelectScalarExpression)
				Return If(el Is Nothing, Nothing, InferType(el.Expression))
			Case TypeOf e Is BinaryExpression
				Dim b = CType(e, BinaryExpression), x = InferType(b.FirstExpression), y = InferType(b.SecondExpression)
				If IsText(x) OrElse IsText(y) Then Return If(b.BinaryExpressionType = BinaryExpressionType.Add, "nvarchar", If(IsText(x), y, x))
				If {x, y}.Any(Function(k) {"float", "real"}.Contains(Base(k))) Then Return "float"
				If Not {x, y}.Any(Function(k) {"decimal", "numeric", "money", "smallmoney"}.Contains(Base(k))) Then Return If(x, y)
				Dim s = Math.Max(ScaleOf(x), ScaleOf(y))
				If b.BinaryExpressionType = BinaryExpressionType.Multiply Then s = ScaleOf(x) + ScaleOf(y)
				' These scale rules and the fixed precision 38 are simpler than SQL Server's,
				' which also use the operands' precisions, so a quotient's scale can differ.
				If b.BinaryExpressionType = BinaryExpressionType.Divide Then s = Math.Max(6, ScaleOf(x))
				Return $"decimal(38,{Math.Min(s, 12)})"
			Case TypeOf e Is FunctionCall
				Dim f = CType(e, FunctionCall)
				If f.CallTarget IsNot Nothing Then Return Eng.FunctionType(f.FunctionName.Value)
				Select Case f.FunctionName.Value.ToUpperInvariant()
					Case "ISNULL", "SUM", "MAX", "ROUND" : Return If(f.Parameters.Count > 0, InferType(f.Parameters(0)), Nothing)
					Case "COUNT" : Return "int"
					Case "GETDATE" : Return "datetime"
					Case "SCOPE_IDENTITY" : Return "decimal(38,0)"
					Case "UPPER", "LTRIM", "RTRIM" : Return "nvarchar"
				End Select
		End Select
		Return Nothing
	End Function

	Function ColumnType(c As ColumnReferenceExpression) As String
		Dim ids = c.MultiPartIdentifier?.Identifiers
		If ids Is Nothing Then Return Nothing
		Dim q = If(ids.Count > 1, ids(ids.Count - 2).Value, Nothing)
		For Each tb In Tables
			If q IsNot Nothing AndAlso Not String.Equals(q, tb.Nick, StringComparison.OrdinalIgnoreCase) AndAlso
				Not String.Equals(q, tb.Name, StringComparison.OrdinalIgnoreCase) Then Continue For
			Dim t = Eng.ColumnType(tb.Name, ids.Last().Value)
			If t IsNot Nothing Then Return t
		Next
		Return Nothing
	End Function

	' "decimal(18,2)", "nvarchar(50)", "int"; (max) is left off.
	Shared Function TypeName(d As DataTypeReference) As String
		If d Is Nothing Then Return Nothing
		Dim n = d.Name.BaseIdentifier.Value.ToLowerInvariant(), p = TryCast(d, ParameterizedDataTypeReference)
		If p Is Nothing OrElse p.Parameters.Count = 0 OrElse p.Parameters(0).LiteralType = LiteralType.Max Then Return n
		Return n & "(" & String.Join(",", p.Parameters.Select(Function(x) x.Value)) & ")"
	End Function

	Shared Function Base(t As String) As String
		Return If(t, "").ToLowerInvariant().Split("("c)(0).Trim()
	End Function

	Shared Function ScaleOf(t As String) As Integer
		Dim b = Base(t)
		If b = "money" OrElse b = "smallmoney" Then Return 4
		If (b = "decimal" OrElse b = "numeric") AndAlso t.Contains(",") Then Return CInt(t.Split(","c)(1).TrimEnd(")"c))
		Return 0
	End Function

	Shared Function IsText(t As String) As Boolean
		Return TextTypes.Contains(Base(t))
	End Function

	Shared Function IsNum(t As String) As Boolean
		Return NumTypes.Contains(Base(t))
	End Function
End Class
