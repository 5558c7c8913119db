' Stand-in for Microsoft SQL Server: runs T-SQL on SQLite, one database file per catalog. Statements
' are parsed with ScriptDom; queries are rewritten (Rewriter) and run by SQLite; variables, procedures,
' scalar functions and transactions are carried out here.
Imports System.Globalization
Imports Microsoft.Data.Sqlite
Imports Microsoft.SqlServer.TransactSql.ScriptDom
Imports SQLitePCL

Class TsqlError
	Inherits Exception
	Public Number As Integer, Severity As Integer
	Sub New(number As Integer, message As String, Optional severity As Integer = 16)
		MyBase.New(message)
		Me.Number = number : Me.Severity = severity
	End Sub
End Class

' Variables of one batch, procedure or function call.
Class Scope
	Public Vars As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
	Public Types As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
	Public Result As Object, Returned As Boolean

	Sub Put(name As String, v As Object, Optional type As String = Nothing)
		If Not name.StartsWith("@") Then name = "@" & name
		Vars(name) = If(TypeOf v Is DBNull, Nothing, v)
		If type IsNot Nothing Then Types(name) = type
	End Sub

	Function [Get](name As String) As Object
		If Not Vars.ContainsKey(name) Then Throw New TsqlError(137, $"Must declare the scalar variable ""{name}"".", 15)
		Return Vars(name)
	End Function
End Class

' What one SELECT gave: column names, declared types, inferred T-SQL types and the rows.
Class Rowset
	Public Names As String(), Decl As String(), Hint As String(), Rows As New List(Of Object()), Changes As Integer
End Class

Class Engine
	Public Db As SqliteConnection, TranCount As Integer
	Dim Out As W, Depth As Integer, TxId As Long
	ReadOnly Schema As New Dictionary(Of String, Dictionary(Of String, String))(StringComparer.OrdinalIgnoreCase)
	ReadOnly Modules As New Dictionary(Of String, TSqlStatement)(StringComparer.OrdinalIgnoreCase)
	ReadOnly Funcs As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)
	Shared ReadOnly Spanish As CompareInfo = CultureInfo.GetCultureInfo("es-MX").CompareInfo

	Shared Function PathOf(dir As String, catalog As String) As String
		Return IO.Path.Combine(dir, catalog.ToLowerInvariant() & ".db")
	End Function

	Sub New(file As String, Optional spid As Integer = 0)
		TxId = CLng(spid) << 32
		Db = New SqliteConnection("Data Source=" & file & ";Pooling=False")
		Db.Open()
		' Text compares as Modern_Spanish_CI_AS: without case, trailing spaces ignored.
		Db.CreateCollation("NOCASE", Function(a As String, b As String) Spanish.Compare(a.TrimEnd(" "c), b.TrimEnd(" "c), CompareOptions.IgnoreCase))
		Db.CreateFunction(Of Object, Object, Object)("tsql_add", AddressOf Add)
		Db.CreateFunction(Of Object, Object)("upper", Function(s) If(TypeOf s Is String, CObj(CStr(s).ToUpperInvariant()), s))
		Db.CreateFunction(Of Object)("db_name", Function() IO.Path.GetFileNameWithoutExtension(file))
		Db.CreateFunction(Of Object, Object, Boolean)("like", AddressOf SqlLike)
		Run("PRAGMA busy_timeout=10000")
		Run("PRAGMA journal_mode=WAL")
	End Sub

	Sub Close()
		If TranCount > 0 Then Rollback(Nothing)
		Db.Close()
	End Sub

	' A pooled connection handed out again (TDS reset flag) starts clean.
	Sub Reset()
		' Only an open transaction is undone here; SQL Server's reset also drops temporary tables
		' and restores SET options.
		If TranCount > 0 Then Rollback(Nothing)
	End Sub

	Shared Function Parse(sql As String) As TSqlScript
		Dim errs As IList(Of ParseError) = Nothing
		Dim f = New TSql160Parser(True).Parse(New IO.StringReader(sql), errs)
		If errs.Count > 0 Then Throw New TsqlError(102, $"Incorrect syntax near line {errs(0).Line}: {errs(0).Message}", 15)
		Return CType(f, TSqlScript)
	End Function

	' A SQL batch from the client.
	Sub Batch(sql As String, w As W)
		Out = w : Depth = 0
		Try
			' SQL Server itself refuses GO inside a batch; here a batch may hold several
			' GO-separated parts, and they all share this one scope.
			Dim sc As New Scope
			For Each b In Parse(sql).Batches : ExecList(b.Statements, sc) : Next
			w.Finish()
		Catch ex As Exception
			' Any error ends the whole batch here; in SQL Server many, such as a duplicate key,
			' end only their statement.
			w.Fail(ex, &HFD)
		Finally
			Out = Nothing
		End Try
	End Sub

	' sp_executesql: the statement, then its parameters by name (or in the order the declarations give).
	Sub RunSql(sql As String, ps As List(Of Param), w As W, decl As String)
		Out = w : Depth = 1
		Try
			Dim sc As New Scope, names = Text.RegularExpressions.Regex.Matches(decl, "@[^\s,]+")
			For i = 0 To ps.Count - 1
				If ps(i).Name = "" AndAlso i < names.Count Then ps(i).Name = names(i).Value
				If ps(i).NoValue AndAlso Not ps(i).Output Then Throw New TsqlError(8178, $"The parameterized query '({decl}){sql}' expects the parameter '{ps(i).Name}', which was not supplied.")
				sc.Put(ps(i).Name, ps(i).Value, ps(i).Type)
			Next
			For Each b In Parse(sql).Batches : ExecList(b.Statements, sc) : Next
			w.ReturnStatus(0)
			For i = 0 To ps.Count - 1
				If ps(i).Output Then ps(i).Value = sc.Vars(ps(i).Name) : w.ReturnValue(i + 2, ps(i).Name, Col.ForType(ps(i).Type, {ps(i).Value}), ps(i).Value)
			Next
			w.Done(&HFE, 0, 0)
		Catch ex As Exception
			w.Fail(ex, &HFE)
		Finally
			Out = Nothing : Depth = 0
		End Try
	End Sub

	' A stored procedure called by name (CommandType.StoredProcedure).
	Sub RunProc(name As String, ps As List(Of Param), w As W)
		Out = w : Depth = 1
		Try
			Dim sc = CallProc(name.Split("."c).Last().Trim("["c, "]"c), ps)
			w.ReturnStatus(CInt(Conv.ToLong(If(sc.Result, 0))))
			For i = 0 To ps.Count - 1
				If ps(i).Output Then w.ReturnValue(i, ps(i).Name, Col.ForType(ps(i).Type, {ps(i).Value}), ps(i).Value)
			Next
			w.Done(&HFE, 0, 0)
		Catch ex As Exception
			w.Fail(ex, &HFE)
		Finally
			Out = Nothing : Depth = 0
		End Try
	End Sub

	' A script as sqlcmd -i runs it: batch by batch, a failing statement is reported and the rest goes on.
	Function RunScript(script As String) As Integer
		Dim errs = 0, s As TSqlScript
		Try
			s = Parse(script)
		Catch ex As TsqlError
			Console.Error.WriteLine(ex.Message)
			Return 1
		End Try
		For Each b In s.Batches
			Dim sc As New Scope
			For Each st In b.Statements
				Try
					Exec(st, sc)
				Catch ex As Exception
					errs += 1
					Console.Error.WriteLine($"line {st.StartLine}: {ex.Message}")
				End Try
			Next
		Next
		Return errs
	End Function

	Sub Begin(w As W)
		If TranCount = 0 Then Run("BEGIN") : TxId += 1 : w?.EnvTx(8, TxId)
		TranCount += 1
	End Sub

	Sub Commit(w As W)
		If TranCount = 0 Then Throw New TsqlError(3902, "The COMMIT TRANSACTION request has no corresponding BEGIN TRANSACTION.")
		TranCount -= 1
		If TranCount = 0 Then Run("COMMIT") : w?.EnvTx(9, TxId)
	End Sub

	Sub Rollback(w As W)
		' ROLLBACK with no open transaction does nothing here; SQL Server raises error 3903.
		If TranCount > 0 Then Run("ROLLBACK")
		TranCount = 0
		w?.EnvTx(10, TxId)
	End Sub

	Sub ExecList(list As IList(Of TSqlStatement), sc As Scope)
		For Each s In list
			If sc.Returned Then Exit For
			Exec(s, sc)
		Next
	End Sub

	Sub Exec(s As TSqlStatement, sc As Scope)
		Select Case True
			Case TypeOf s Is SelectStatement : DoSelect(CType(s, SelectStatement), sc)
			Case TypeOf s Is InsertStatement, TypeOf s Is UpdateStatement, TypeOf s Is DeleteStatement
				Dim n = Query(New Rewriter(s, Me, sc).Sql(s), sc).Changes
				Done(n, If(TypeOf s Is InsertStatement, &HC3, If(TypeOf s Is DeleteStatement, &HC4, &HC5)))
			Case TypeOf s Is CreateTableStatement : CreateTable(CType(s, CreateTableStatement), sc)
			Case TypeOf s Is ProcedureStatementBody
				SaveModule(CType(s, ProcedureStatementBody).ProcedureReference.Name.BaseIdentifier.Value, "P", s)
			Case TypeOf s Is FunctionStatementBody
				SaveModule(CType(s, FunctionStatementBody).Name.BaseIdentifier.Value, "F", s)
			Case TypeOf s Is BeginEndBlockStatement : ExecList(CType(s, BeginEndBlockStatement).StatementList.Statements, sc)
			Case TypeOf s Is ReturnStatement
				Dim e = CType(s, ReturnStatement).Expression
				sc.Result = If(e Is Nothing, Nothing, Eval(e, sc)) : sc.Returned = True
			Case Else
				Query(New Rewriter(s, Me, sc).Sql(s), sc)
				Schema.Clear()
		End Select
	End Sub

	' The DONE (DONEINPROC inside procedures) after one statement.
	Sub Done(count As Long, cmd As Integer)
		Out?.Done(If(Depth > 0, &HFF, &HFD), &H11, count, cmd)
	End Sub

	Sub DoSelect(s As SelectStatement, sc As Scope)
		Dim rw As New Rewriter(s, Me, sc)
		Dim rs = Query(rw.Sql(s), sc)
		If Out Is Nothing Then Return
		rw.Hint(s.QueryExpression, rs)
		Out.Rowset(Col.Build(rs), rs.Rows)
		Done(rs.Rows.Count, &HC1)
	End Sub

	' Runs a stored procedure with arguments by name or position; output arguments get their values back.
	Function CallProc(name As String, args As List(Of Param)) As Scope
		Dim p = TryCast(LoadModule(name), ProcedureStatementBody)
		If p Is Nothing Then Throw New TsqlError(2812, $"Could not find stored procedure '{name}'.")
		' Arguments matching no parameter by name or position are ignored here; SQL Server refuses
		' the call with error 8144 or 8145.
		Dim sc As New Scope, bound(p.Parameters.Count - 1) As Param
		For i = 0 To p.Parameters.Count - 1
			Dim d = p.Parameters(i), nm = d.VariableName.Value
			bound(i) = args.FirstOrDefault(Function(x) String.Equals(x.Name, nm, StringComparison.OrdinalIgnoreCase))
			If bound(i) Is Nothing AndAlso i < args.Count AndAlso String.IsNullOrEmpty(args(i).Name) Then bound(i) = args(i)
			If bound(i) Is Nothing AndAlso d.Value Is Nothing Then Throw New TsqlError(201, $"Procedure or function '{name}' expects parameter '{nm}', which was not supplied.")
			sc.Put(nm, If(bound(i) Is Nothing, Eval(d.Value, sc), bound(i).Value), Rewriter.TypeName(d.DataType))
		Next
		ExecList(p.StatementList.Statements, sc)
		For i = 0 To p.Parameters.Count - 1
			Dim a = bound(i)
			If a IsNot Nothing AndAlso a.Output Then a.Value = sc.Vars(p.Parameters(i).VariableName.Value) : a.Type = If(a.Type, Rewriter.TypeName(p.Parameters(i).DataType))
		Next
		Return sc
	End Function

	' A scalar function (dbo.x(...)) as SQLite calls it.
	Function CallFunction(name As String, args As Object()) As Object
		Dim f = CType(LoadModule(name), FunctionStatementBody), sc As New Scope, keep = Out
		For i = 0 To f.Parameters.Count - 1
			' A missing argument becomes NULL here; SQL Server requires one for every parameter
			' and fails with error 313.
			sc.Put(f.Parameters(i).VariableName.Value, If(i < args.Length, args(i), Nothing), Rewriter.TypeName(f.Parameters(i).DataType))
		Next
		Out = Nothing
		Try
			ExecList(f.StatementList.Statements, sc)
		Finally
			Out = keep
		End Try
		Return sc.Result
	End Function

	Sub EnsureFunction(name As String)
		If Funcs.Contains(name) OrElse TypeOf LoadModule(name) IsNot FunctionStatementBody Then Return
		Funcs.Add(name)
		Db.CreateFunction(Of Object)(name, Function(a As Object()) CallFunction(name, a))
	End Sub

	Function FunctionType(name As String) As String
		Dim f = TryCast(LoadModule(name), FunctionStatementBody)
		Return Rewriter.TypeName(TryCast(f?.ReturnType, ScalarFunctionReturnType)?.DataType)
	End Function

	' Procedures and functions are kept as their T-SQL text in the table tsql_modules.
	Sub SaveModule(name As String, kind As String, s As TSqlStatement)
		Dim src = String.Concat(Enumerable.Range(s.FirstTokenIndex, s.LastTokenIndex - s.FirstTokenIndex + 1).Select(Function(i) s.ScriptTokenStream(i).Text))
		Run("CREATE TABLE IF NOT EXISTS tsql_modules (name TEXT PRIMARY KEY COLLATE NOCASE, kind TEXT, src TEXT)")
		Dim sc As New Scope
		sc.Put("@n", name) : sc.Put("@k", kind) : sc.Put("@s", src)
		' An existing module of that name is replaced here, so plain CREATE acts as CREATE OR
		' ALTER; SQL Server raises error 2714.
		Query("INSERT OR REPLACE INTO tsql_modules VALUES (@n, @k, @s)", sc)
		Modules.Remove(name)
	End Sub

	Function LoadModule(name As String) As TSqlStatement
		Dim m As TSqlStatement = Nothing
		If Modules.TryGetValue(name, m) Then Return m
		If ObjectId("tsql_modules") Is Nothing Then Return Nothing
		Dim sc As New Scope
		sc.Put("@n", name)
		Dim rows = Query("SELECT src FROM tsql_modules WHERE name = @n", sc).Rows
		If rows.Count = 0 Then Return Nothing
		m = Parse(CStr(rows(0)(0))).Batches(0).Statements(0)
		Modules(name) = m
		Return m
	End Function

	Function ObjectId(name As Object) As Object
		If name Is Nothing OrElse TypeOf name Is DBNull Then Return Nothing
		Dim sc As New Scope
		sc.Put("@n", CStr(name).Split("."c).Last().Trim("["c, "]"c))
		Dim r = Query("SELECT rowid FROM sqlite_master WHERE name = @n COLLATE NOCASE", sc).Rows
		If r.Count = 0 AndAlso Query("SELECT 1 FROM sqlite_master WHERE name = 'tsql_modules'", sc).Rows.Count > 0 Then r = Query("SELECT rowid + 1000000 FROM tsql_modules WHERE name = @n", sc).Rows
		Return If(r.Count = 0, Nothing, r(0)(0))
	End Function

	Sub CreateTable(s As CreateTableStatement, sc As Scope)
		Dim rw As New Rewriter(s, Me, sc), name = s.SchemaObjectName.BaseIdentifier.Value
		Dim defs As New List(Of String), ident As String = Nothing, seed As Long = 1
		For Each c In s.Definition.ColumnDefinitions
			If c.IdentityOptions IsNot Nothing Then
				ident = c.ColumnIdentifier.Value
				' An IDENTITY increment is ignored (always 1 here), and the column becomes the
				' primary key even where SQL Server would not make it one.
				If c.IdentityOptions.IdentitySeed IsNot Nothing Then seed = Conv.ToLong(Eval(c.IdentityOptions.IdentitySeed, sc))
			End If
			defs.Add(ColumnDef(c, rw))
		Next
		For Each k In s.Definition.TableConstraints.OfType(Of UniqueConstraintDefinition)()
			Dim cols = k.Columns.Select(Function(c) c.Column.MultiPartIdentifier.Identifiers.Last().Value).ToList()
			If cols.Count = 1 AndAlso String.Equals(cols(0), ident, StringComparison.OrdinalIgnoreCase) Then Continue For
			' UNIQUE here lets many rows hold NULL, where SQL Server allows one; with an IDENTITY
			' column a PRIMARY KEY on other columns also becomes UNIQUE.
			defs.Add(If(k.IsPrimaryKey AndAlso ident Is Nothing, "PRIMARY KEY", "UNIQUE") & " ([" & String.Join("], [", cols) & "])")
		Next
		Run($"CREATE TABLE [{name}] ({String.Join(", ", defs)})")
		If seed <> 1 Then Run($"INSERT INTO sqlite_sequence (name, seq) VALUES ('{name}', {seed - 1})")
		Schema.Clear()
	End Sub

	' An IDENTITY column becomes SQLite's INTEGER PRIMARY KEY AUTOINCREMENT; text columns compare without case.
	Function ColumnDef(c As ColumnDefinition, rw As Rewriter) As String
		If c.IdentityOptions IsNot Nothing Then Return $"[{c.ColumnIdentifier.Value}] INTEGER PRIMARY KEY AUTOINCREMENT"
		Dim t = Rewriter.TypeName(c.DataType), d = $"[{c.ColumnIdentifier.Value}] {t}"
		' Only NOT NULL, UNIQUE and PRIMARY KEY carry over; CHECK and FOREIGN KEY constraints are
		' dropped, so rows SQL Server would refuse are stored.
		For Each k In c.Constraints
			If TypeOf k Is NullableConstraintDefinition AndAlso Not CType(k, NullableConstraintDefinition).Nullable Then d &= " NOT NULL"
			If TypeOf k Is UniqueConstraintDefinition Then d &= If(CType(k, UniqueConstraintDefinition).IsPrimaryKey, " PRIMARY KEY", " UNIQUE")
		Next
		If c.DefaultConstraint IsNot Nothing Then d &= $" DEFAULT ({rw.Text(c.DefaultConstraint.Expression)})"
		If Rewriter.IsText(t) Then d &= " COLLATE NOCASE"
		Return d
	End Function

	Function Eval(e As ScalarExpression, sc As Scope) As Object
		Dim rows = Query("SELECT " & New Rewriter(e, Me, sc).Text(e), sc).Rows
		Return If(rows.Count = 0, Nothing, rows(0)(0))
	End Function

	Function ColumnType(table As String, col As String) As String
		Dim cols As Dictionary(Of String, String) = Nothing
		If Not Schema.TryGetValue(table, cols) Then
			cols = New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
			For Each r In Query("PRAGMA table_info([" & table & "])", New Scope).Rows : cols(CStr(r(1))) = CStr(r(2)) : Next
			Schema(table) = cols
		End If
		Return cols.GetValueOrDefault(col)
	End Function

	Sub Run(sql As String)
		Query(sql, New Scope)
	End Sub

	' Runs one SQLite statement, binding @names from the scope's variables.
	Function Query(sql As String, sc As Scope) As Rowset
		Dim st As sqlite3_stmt = Nothing
		If raw.sqlite3_prepare_v2(Db.Handle, sql, st) <> 0 Then Throw Fail(sql)
		Try
			If st Is Nothing OrElse st.IsInvalid Then Return New Rowset With {.Names = {}, .Decl = {}, .Hint = {}}
			For i = 1 To raw.sqlite3_bind_parameter_count(st)
				Bind(st, i, sc.Get(raw.sqlite3_bind_parameter_name(st, i).utf8_to_string()))
			Next
			Dim n = raw.sqlite3_column_count(st)
			Dim rs As New Rowset With {.Names = New String(n - 1) {}, .Decl = New String(n - 1) {}, .Hint = New String(n - 1) {}}
			For i = 0 To n - 1
				rs.Names(i) = raw.sqlite3_column_name(st, i).utf8_to_string()
				rs.Decl(i) = raw.sqlite3_column_decltype(st, i).utf8_to_string()
			Next
			Do
				Dim rc = raw.sqlite3_step(st)
				If rc = raw.SQLITE_DONE Then Exit Do
				If rc <> raw.SQLITE_ROW Then Throw Fail(sql)
				Dim row(n - 1) As Object
				For i = 0 To n - 1
					Select Case raw.sqlite3_column_type(st, i)
						Case raw.SQLITE_INTEGER : row(i) = raw.sqlite3_column_int64(st, i)
						Case raw.SQLITE_FLOAT : row(i) = raw.sqlite3_column_double(st, i)
						Case raw.SQLITE_TEXT : row(i) = raw.sqlite3_column_text(st, i).utf8_to_string()
						Case raw.SQLITE_BLOB : row(i) = raw.sqlite3_column_blob(st, i).ToArray()
					End Select
				Next
				rs.Rows.Add(row)
			Loop
			rs.Changes = raw.sqlite3_changes(Db.Handle)
			Return rs
		Finally
			st?.Dispose()
		End Try
	End Function

	Shared Sub Bind(st As sqlite3_stmt, i As Integer, v As Object)
		Select Case True
			Case v Is Nothing : raw.sqlite3_bind_null(st, i)
			Case TypeOf v Is String : raw.sqlite3_bind_text(st, i, CStr(v))
			Case TypeOf v Is Byte() : raw.sqlite3_bind_blob(st, i, CType(v, Byte()))
			Case TypeOf v Is Date : raw.sqlite3_bind_text(st, i, Conv.ToStr(v))
			Case TypeOf v Is Boolean : raw.sqlite3_bind_int64(st, i, If(CBool(v), 1, 0))
			' Decimal is bound as a double here, so sums round in binary (0.1 + 0.2 gives
			' 0.30000000000000004) where SQL Server's decimal and money stay exact.
			Case TypeOf v Is Double, TypeOf v Is Single, TypeOf v Is Decimal : raw.sqlite3_bind_double(st, i, CDbl(v))
			Case Else : raw.sqlite3_bind_int64(st, i, CLng(v))
		End Select
	End Sub

	' SQLite's message as the SQL Server error a client would see.
	Function Fail(sql As String) As TsqlError
		Dim m = raw.sqlite3_errmsg(Db.Handle).utf8_to_string(), x = m.Split(": ").Last()
		Console.Error.WriteLine($"sqlite: {m} in: {sql}")
		Select Case True
			Case m.StartsWith("no such table") : Return New TsqlError(208, $"Invalid object name '{x}'.")
			Case m.StartsWith("no such column") : Return New TsqlError(207, $"Invalid column name '{x}'.")
			Case m.StartsWith("NOT NULL constraint") : Return New TsqlError(515, $"Cannot insert the value NULL into column '{x}'; column does not allow nulls.")
			' x is SQLite's table.column list, not the value, and primary keys are named UNIQUE
			' KEY too, unlike SQL Server.
			Case m.StartsWith("UNIQUE constraint") : Return New TsqlError(2627, $"Violation of UNIQUE KEY constraint. Cannot insert duplicate key ({x}).", 14)
			Case m.Contains("already exists") : Return New TsqlError(2714, $"There is already an object named '{m.Split(" "c)(1)}' in the database.")
			Case m.Contains("syntax error") : Return New TsqlError(102, $"Incorrect syntax: {m}", 15)
			Case Else : Return New TsqlError(50000, m)
		End Select
	End Function

	' + on two strings joins them, as T-SQL does; otherwise it adds numbers.
	Shared Function Add(a As Object, b As Object) As Object
		If a Is Nothing OrElse b Is Nothing OrElse TypeOf a Is DBNull OrElse TypeOf b Is DBNull Then Return Nothing
		If TypeOf a Is String AndAlso TypeOf b Is String Then Return CStr(a) & CStr(b)
		' Integers add in 64 bits here, so int columns do not overflow past 2147483647 as SQL
		' Server's do (error 8115).
		If TypeOf a Is Long AndAlso TypeOf b Is Long Then Return CLng(a) + CLng(b)
		For Each v In {a, b}
			' Any numeric string passes here, so '1.5' + 1 gives 2.5; SQL Server converts the
			' string to int and fails with error 245.
			If TypeOf v Is String AndAlso Not Double.TryParse(CStr(v), NumberStyles.Float, CultureInfo.InvariantCulture, Nothing) Then
				Throw New TsqlError(245, $"Conversion failed when converting the nvarchar value '{v}' to data type int.")
			End If
		Next
		Return Conv.ToDouble(a) + Conv.ToDouble(b)
	End Function

' x LIKE pattern as SQL Server does it: without case (accents kept), with [set] and [^set].
	Shared Function SqlLike(p As Object, v As Object) As Boolean
		' NULL gives false here where SQL Server gives unknown, so NOT (x LIKE NULL) keeps a row
		' in this stub that SQL Server leaves out.
		If TypeOf p Is DBNull OrElse TypeOf v Is DBNull OrElse p Is Nothing OrElse v Is Nothing Then Return False
		Dim pattern = Conv.ToStr(p)
		Dim re As New Text.StringBuilder("^")
		For i = 0 To pattern.Length - 1
			Dim ch = pattern(i), j = pattern.IndexOf("]"c, i + 1)
			If ch = "%"c Then
				re.Append(".*")
			ElseIf ch = "_"c Then
				re.Append(".")
			ElseIf ch = "["c AndAlso j > i Then
				re.Append("[" & pattern.Substring(i + 1, j - i - 1).Replace("\", "\\") & "]") : i = j
			Else
				re.Append(Text.RegularExpressions.Regex.Escape(ch))
			End If
		Next
		Return Text.RegularExpressions.Regex.IsMatch(Conv.ToStr(v), re.Append("$").ToString(), Text.RegularExpressions.RegexOptions.IgnoreCase Or Text.RegularExpressions.RegexOptions.Singleline)
	End Function
End Class

' Conversions between SQLite's values and what TDS sends.
Module Conv
	ReadOnly Inv As CultureInfo = CultureInfo.InvariantCulture

	Function ToLong(v As Object) As Long
		If TypeOf v Is String Then Return CLng(Math.Truncate(Double.Parse(CStr(v), Inv)))
		If TypeOf v Is Double OrElse TypeOf v Is Decimal Then Return CLng(Math.Truncate(CDbl(v)))
		Return Convert.ToInt64(v)
	End Function

	Function ToDouble(v As Object) As Double
		Return If(TypeOf v Is String, Double.Parse(CStr(v), Inv), Convert.ToDouble(v, Inv))
	End Function

	Function ToDecimal(v As Object) As Decimal
		Return If(TypeOf v Is String, Decimal.Parse(CStr(v), NumberStyles.Float, Inv), Convert.ToDecimal(v, Inv))
	End Function

	Function ToDate(v As Object) As Date
		Return If(TypeOf v Is Date, CDate(v), Date.Parse(CStr(v), Inv))
	End Function

	Function ToStr(v As Object) As String
		If TypeOf v Is Date Then Return CDate(v).ToString("yyyy-MM-dd HH:mm:ss.fff", Inv)
		If TypeOf v Is Byte() Then Return Convert.ToHexString(CType(v, Byte()))
		Return Convert.ToString(v, Inv)
	End Function

	Function ToBytes(v As Object) As Byte()
		Return If(TypeOf v Is Byte(), CType(v, Byte()), Text.Encoding.UTF8.GetBytes(ToStr(v)))
	End Function

	' Whether a value can be sent as a column of this kind.
	Function Fits(kind As String, v As Object) As Boolean
		If kind = "datetime" Then Return TypeOf v Is Date OrElse (TypeOf v Is String AndAlso Date.TryParse(CStr(v), Inv, DateTimeStyles.None, Nothing))
		Return TypeOf v Is Long OrElse TypeOf v Is Double OrElse TypeOf v Is Boolean OrElse TypeOf v Is Decimal OrElse
			(TypeOf v Is String AndAlso Double.TryParse(CStr(v), NumberStyles.Float, Inv, Nothing))
	End Function
End Module
