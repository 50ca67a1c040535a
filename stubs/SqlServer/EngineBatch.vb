' Stands in for SQL Server: runs a T-SQL batch statement by statement (IF, BEGIN..END, variables,
' stored procedures, EXEC) over the session's SQLite connection.
Imports System.Globalization
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

''' <summary>The variables of a batch or of a procedure call.</summary>
Friend Class Scope
    Friend ReadOnly Values As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
    ''' <summary>
    ''' Holds the declared type text, lower-cased by TypeText, for example "varchar(25)". When a
    ''' name is missing here, Assign stores its value without converting it.
    ''' </summary>
    Friend ReadOnly Types As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)

    Friend Function Value(name As String) As Object
        Dim v As Object = Nothing
        ' A name that was never assigned reads as DBNull, as an unset T-SQL variable reads as
        ' NULL.
        Return If(Values.TryGetValue(name, v), v, DBNull.Value)
    End Function

    Friend Sub Add(name As String, type As String, v As Object)
        ' The type is recorded before Assign runs, so the initial value is already converted to
        ' it.
        Types(name) = type
        Assign(name, v)
    End Sub

    ''' <summary>Stores a value converted to the variable's declared type, as SET does.</summary>
    Friend Sub Assign(name As String, v As Object)
        Dim ty As String = Nothing
        Types.TryGetValue(name, ty)
        ' Nothing is stored as DBNull, and null values skip conversion.
        If v Is Nothing Then v = DBNull.Value
        Try
            If ty IsNot Nothing AndAlso v IsNot DBNull.Value Then
                ' The type text is lower case, so "nvarchar(10)" matches "char". With type
                ' "varchar(5)" and value "abcdefg", the regex captures 5 and "abcde" is stored.
                ' "varchar(max)" has no digits and is never cut.
                If ty.Contains("char") OrElse ty.Contains("text") Then
                    Dim s = Convert.ToString(v, CultureInfo.InvariantCulture)
                    Dim m = Regex.Match(ty, "\((\d+)\)")
                    If m.Success AndAlso s.Length > CInt(m.Groups(1).Value) Then s = s.Substring(0, CInt(m.Groups(1).Value))
                    v = s
                ElseIf ty.EndsWith("int") OrElse ty = "bit" Then
                    v = Convert.ToInt64(v, CultureInfo.InvariantCulture)
                ElseIf {"float", "real", "money", "decimal", "numeric"}.Any(Function(x) ty.StartsWith(x)) Then
                    v = Convert.ToDouble(v, CultureInfo.InvariantCulture)
                End If
            End If
        Catch ex As FormatException
            Throw New SqlServerException(245, "Conversion failed when converting the value '" & Convert.ToString(v) & "' to data type " & ty & ".")
        End Try
        Values(name) = v
    End Sub
End Class

Partial Friend Class Batch
    ''' <summary>
    ''' Every index in this class points into this list. It is Friend so that sp_executesql can run
    ''' ParamList over another Batch's tokens.
    ''' </summary>
    Friend ReadOnly T As List(Of Tok)
    Private ReadOnly Src As String
    Private ReadOnly Sess As Session
    Private ReadOnly Vars As Scope
    ''' <summary>
    ''' Nested batches (EXEC of a string, sp_executesql, procedure calls) receive this same list, so
    ''' their result sets join the caller's, in order.
    ''' </summary>
    Private ReadOnly Results As List(Of StatementResult)
    ''' <summary>
    ''' Cleared at the start of each simple statement and passed to Sess.Command together with Vars.
    ''' </summary>
    Private ReadOnly Used As New HashSet(Of String)
    Private Verb As String          ' the statement running, for the messages
    Private Target As String        ' the table it writes
    ''' <summary>
    ''' RETURN sets this flag and nothing clears it. Every RunBlock of this batch then stops,
    ''' including enclosing BEGIN blocks. A called procedure runs in its own Batch, so its RETURN
    ''' does not stop the caller.
    ''' </summary>
    Private Returned As Boolean

    ''' <summary>
    ''' StatementEnd ends a statement at any of these words. SELECT, UPDATE, DELETE, SET, ALTER,
    ''' DROP, ELSE and END get their own checks there.
    ''' </summary>
    Private Shared ReadOnly Starters As String() = {"INSERT", "CREATE", "DECLARE", "BACKUP", "IF", "ELSE", "BEGIN", "PRINT", "RETURN", "USE", "EXEC", "EXECUTE", "WHILE", "COMMIT", "ROLLBACK"}
    ''' <summary>
    ''' ALTER or DROP starts a new statement only when one of these words follows. ALTER COLUMN and
    ''' DROP COLUMN inside ALTER TABLE therefore stay in their statement.
    ''' </summary>
    Private Shared ReadOnly ObjectWords As String() = {"TABLE", "VIEW", "PROC", "PROCEDURE", "FUNCTION", "INDEX", "TRIGGER", "DATABASE"}

    Sub New(session As Session, sql As String, scope As Scope, results As List(Of StatementResult))
        ' A Nothing scope gives the batch fresh variables, so EXEC of a string cannot see the
        ' caller's variables.
        Sess = session : Src = sql : T = Lex(sql) : Vars = If(scope, New Scope) : Me.Results = results
    End Sub

    Sub Run()
        RunBlock(0, T.Count)
    End Sub

    Private Sub RunBlock(a As Integer, b As Integer)
        Dim i = a
        While i < b AndAlso Not Returned
            ' Stray semicolons are skipped. Stmt returns the index after the statement it ran or
            ' stepped over.
            If T(i).IsOp(";") Then i += 1 Else i = Stmt(i, b, True)
        End While
    End Sub

    ''' <summary>Runs (or, with run False, steps over) the statement at i; returns the index after it.</summary>
    Private Function Stmt(i As Integer, b As Integer, run As Boolean) As Integer
        Select Case U(i)
            Case "IF"
                ' For IF, StatementEnd stops at the first word that starts a statement, so c is
                ' where the condition ends and the guarded statement begins.
                Dim c = StatementEnd(i, b)
                If c >= b Then Throw Syntax(b)
                ' The condition is evaluated only when the IF itself runs. When it does not run,
                ' both branches are stepped over. For "IF @x > 1 SELECT 1 ELSE SELECT 2" with @x =
                ' 0, the first SELECT is stepped over and the ELSE branch runs.
                Dim ok = run AndAlso Truth(i + 1, c)
                Dim e = Stmt(c, b, ok)
                Dim k = e
                ' Semicolons may stand between the branch and its ELSE.
                While k < b AndAlso T(k).IsOp(";") : k += 1 : End While
                If U(k) = "ELSE" Then e = Stmt(k + 1, b, run AndAlso Not ok)
                Return e
            Case "BEGIN"
                ' BEGIN TRAN and BEGIN TRANSACTION fall through to RunSimple, which passes them to
                ' Sess.Tran.
                If U(i + 1) <> "TRAN" AndAlso U(i + 1) <> "TRANSACTION" Then
                    Dim e = BlockEnd(i, b)
                    If run Then RunBlock(i + 1, e)
                    Return e + 1
                End If
            Case "CREATE", "ALTER"
                If {"PROC", "PROCEDURE", "FUNCTION", "TRIGGER"}.Contains(U(i + 1)) Then
                    If run Then StoreModule(i)
                    ' The definition takes the rest of the batch, so nothing after it runs here.
                    ' ALTER TABLE falls through to RunSimple.
                    Return b
                End If
        End Select
        Dim e2 = StatementEnd(i, b)
        If run Then RunSimple(i, e2)
        Return e2
    End Function

    ''' <summary>The END that closes the BEGIN at i.</summary>
    Private Function BlockEnd(i As Integer, b As Integer) As Integer
        ' CASE also closes with END, so it raises the depth too. For "BEGIN SELECT CASE WHEN 1=1
        ' THEN 1 END END" the depth goes 1, 2, 1, 0, and the second END is returned.
        Dim depth = 0
        For j = i To b - 1
            Select Case U(j)
                Case "BEGIN" : If U(j + 1) <> "TRAN" AndAlso U(j + 1) <> "TRANSACTION" Then depth += 1
                Case "CASE" : depth += 1
                Case "END" : depth -= 1 : If depth = 0 Then Return j
            End Select
        Next
        Throw Syntax(b)
    End Function

    ''' <summary>Where the statement that starts at i ends: a ";" or the first word that starts another
    ''' statement (T-SQL needs no ";" between statements). For IF it is where the condition ends.</summary>
    Private Function StatementEnd(i As Integer, b As Integer) As Integer
        Dim lead = U(i), depth = 0, caseDepth = 0, seenSet = False
        ' After INSERT, the first SELECT, VALUES, EXEC or DEFAULT belongs to it. In "INSERT INTO t
        ' SELECT a FROM s", the SELECT does not end the INSERT. CREATE VIEW ... AS turns this on
        ' too.
        Dim wantSelect = lead = "INSERT"
        For j = i + 1 To b - 1
            Dim tok = T(j)
            If tok.IsOp("(") Then depth += 1
            If tok.IsOp(")") Then depth -= 1
            ' Tokens inside parentheses never end a statement, so subqueries stay whole. Operators
            ' other than ";" never end one either.
            If depth > 0 OrElse (tok.Kind = TokKind.Op AndAlso Not tok.IsOp(";")) Then Continue For
            If tok.IsOp(";") Then Return j
            Dim w = tok.Up, prev = U(j - 1)
            If wantSelect AndAlso {"SELECT", "VALUES", "EXEC", "EXECUTE", "DEFAULT"}.Contains(w) Then wantSelect = False : Continue For
            Select Case w
                Case "AS" : If lead = "CREATE" AndAlso U(i + 1) = "VIEW" Then wantSelect = True
                Case "CASE" : caseDepth += 1
                ' An END outside any CASE belongs to an enclosing BEGIN block.
                Case "END" : If caseDepth > 0 Then caseDepth -= 1 Else Return j
                Case "SELECT" : If Not {"UNION", "ALL", "EXCEPT", "INTERSECT"}.Contains(prev) Then Return j
                ' ON UPDATE and ON DELETE in a foreign key definition do not start statements.
                Case "UPDATE", "DELETE" : If prev <> "ON" Then Return j
                Case "SET"
                    ' The first SET after UPDATE is UPDATE's own. "ON DELETE SET NULL" continues
                    ' the statement. Any other SET, such as "SET @x = 1", starts a new one.
                    If lead = "UPDATE" AndAlso Not seenSet Then
                        seenSet = True
                    ElseIf prev <> "UPDATE" AndAlso prev <> "DELETE" Then
                        Return j
                    End If
                Case "ALTER", "DROP" : If ObjectWords.Contains(U(j + 1)) Then Return j
                ' An ELSE outside CASE ends the IF branch, so Stmt can find it.
                Case "ELSE" : If caseDepth = 0 Then Return j
                Case Else : If Starters.Contains(w) Then Return j
            End Select
        Next
        Return b
    End Function

    Private Sub RunSimple(a As Integer, b As Integer)
        ' Verb and Target are reset for each statement, so messages name the statement that is
        ' running.
        Used.Clear() : Verb = U(a) : Target = Nothing
        Select Case Verb
            Case "SELECT"
                ' "SELECT @v = ..." assigns variables, and any other SELECT adds a result set. The
                ' T.Count check keeps T(a + 2) inside the list.
                If T.Count > a + 2 AndAlso T(a + 1).Kind = TokKind.Var AndAlso OpAt(a + 2, "=") Then AssignSelect(a, b) Else Results.Add(RunSql(SelectSql(a, b), True))
            Case "INSERT" : Results.Add(RunSql(InsertSql(a, b), False))
            Case "UPDATE" : Results.Add(RunSql(UpdateSql(a, b), False))
            Case "DELETE" : Results.Add(RunSql(DeleteSql(a, b), False))
            Case "CREATE" : Create(a, b)
            Case "ALTER" : AlterTable(a, b)
            Case "DROP" : Drop(a, b)
            Case "EXEC", "EXECUTE" : ExecStmt(a + 1, b)
            Case "DECLARE" : DeclareVars(a + 1, b)
            Case "SET"
                ' SET NOCOUNT ON, SET ANSI_NULLS ON and the like change nothing here.
                If a + 1 < b AndAlso T(a + 1).Kind = TokKind.Var Then
                    ' A variable must be followed by "=". "SET @x 5" fails at the token after the
                    ' name.
                    If Not OpAt(a + 2, "=") Then Throw Syntax(a + 2)
                    VarRef(T(a + 1).Value)
                    ' The right side is computed by SQLite, then converted to the variable's
                    ' declared type.
                    Vars.Assign(T(a + 1).Value, Eval(a + 3, b))
                End If
            Case "BACKUP" : Backup(a, b)
            Case "USE" : Sess.Use(ObjName(a + 1, Nothing))
            ' Any value after RETURN is not evaluated.
            Case "RETURN" : Returned = True
            ' PRINT produces no output.
            Case "PRINT"
            Case "BEGIN", "COMMIT", "ROLLBACK" : Sess.Tran(Verb)
            Case Else
                ' A statement that starts with a name is a procedure call without EXEC, as T-SQL
                ' allows.
                If T(a).IsName Then CallProc(a, b) Else Throw Syntax(a)
        End Select
    End Sub

    ''' <summary>Runs one SQLite statement with the variables it uses; SQLite's errors become SQL Server's.</summary>
    Private Function RunSql(sql As String, query As Boolean) As StatementResult
        Try
            Using cmd = Sess.Command(sql, Vars, Used)
                If query Then
                    Using r = cmd.ExecuteReader()
                        Dim rs = Session.ReadRows(r)
                        ' All rows are read, and RowCount is their count. For a non-query,
                        ' RowCount is what ExecuteNonQuery reports. Only SqliteException is
                        ' translated; other errors pass through unchanged.
                        Return New StatementResult With {.Rows = rs, .RowCount = rs.Rows.Count}
                    End Using
                End If
                Return New StatementResult With {.RowCount = cmd.ExecuteNonQuery()}
            End Using
        Catch ex As SqliteException
            Throw Fail(ex, sql)
        End Try
    End Function

    ''' <summary>The value of the expression a..b.</summary>
    Private Function Eval(a As Integer, b As Integer) As Object
        If a >= b Then Throw Syntax(a)
        ' The expression runs as a one-column SELECT. "DECLARE @n int = 2+3" runs "SELECT 2+3" and
        ' gets 5. No rows gives DBNull.
        Dim rs = RunSql("SELECT " & Sub_(a, b), True).Rows
        Return If(rs.Rows.Count > 0, rs.Rows(0)(0), DBNull.Value)
    End Function

    Private Function Truth(a As Integer, b As Integer) As Boolean
        If a >= b Then Throw Syntax(a)
        ' Wrapping the condition in CASE WHEN gives 1 or 0. A NULL condition gives 0, so it counts
        ' as false.
        Return Convert.ToInt64(RunSql("SELECT CASE WHEN " & Expr(a, b) & " THEN 1 ELSE 0 END", True).Rows.Rows(0)(0)) = 1
    End Function

    ''' <summary>The text of a type name a..b, as "varchar(25)".</summary>
    Private Function TypeText(a As Integer, b As Integer) As String
        ' Tokens are joined without spaces and lower-cased, so varchar ( 25 ) becomes
        ' "varchar(25)". Name tokens contribute their Value, all other tokens their Text.
        Return String.Concat(Enumerable.Range(a, Math.Max(0, b - a)).Select(Function(k) If(T(k).Kind = TokKind.Name, T(k).Value, T(k).Text))).ToLowerInvariant()
    End Function

    ''' <summary>SELECT @a = expr, @b = expr [FROM ...]: the variables take the last row's values.</summary>
    Private Sub AssignSelect(a As Integer, b As Integer)
        Dim e = a + 1, depth = 0
        While e < b
            If T(e).IsOp("(") Then depth += 1
            If T(e).IsOp(")") Then depth -= 1
            ' The assignment list ends at the first ClauseWords word at parenthesis depth zero.
            ' The rest, such as a FROM, becomes the tail of the query.
            If depth = 0 AndAlso ClauseWords.Contains(T(e).Up) Then Exit While
            e += 1
        End While
        Dim names As New List(Of String), exprs As New List(Of String)
        For Each r In Parts(a + 1, e)
            If T(r(0)).Kind <> TokKind.Var OrElse Not OpAt(r(0) + 1, "=") Then Throw Syntax(r(0))
            VarRef(T(r(0)).Value)
            names.Add(T(r(0)).Value) : exprs.Add(Sub_(r(0) + 2, r(1)))
        Next
        ' All expressions run in one query with the tail, so every variable takes its value from
        ' the same row.
        Dim rs = RunSql("SELECT " & String.Join(", ", exprs) & " " & Expr(e, b), True).Rows
        ' When no rows come back, the variables keep their old values.
        If rs.Rows.Count = 0 Then Return
        For k = 0 To names.Count - 1
            ' The last row wins. With rows 1, 2, 3 in that order, "SELECT @x = id FROM t" leaves
            ' @x = 3.
            Vars.Assign(names(k), rs.Rows(rs.Rows.Count - 1)(k))
        Next
    End Sub

    ''' <summary>DECLARE @a type [= value], ...</summary>
    Private Sub DeclareVars(a As Integer, b As Integer)
        For Each r In Parts(a, b)
            If T(r(0)).Kind <> TokKind.Var Then Throw Syntax(r(0))
            Dim ts = r(0) + 1, eq = ts
            If U(ts) = "AS" Then ts += 1
            While eq < r(1) AndAlso Not T(eq).IsOp("=") : eq += 1 : End While
            Vars.Add(T(r(0)).Value, TypeText(ts, eq), DBNull.Value)
            ' The variable is first declared as DBNull, then the initial value is evaluated and
            ' converted. For "DECLARE @s varchar(3) = 'abcd'", @s becomes "abc".
            If eq < r(1) Then Vars.Assign(T(r(0)).Value, Eval(eq + 1, r(1)))
        Next
    End Sub

    ''' <summary>The parameters @p type [= default] [OUTPUT], ... of a procedure or of sp_executesql, added to scope; returns their names in order.</summary>
    Private Function ParamList(a As Integer, b As Integer, scope As Scope, required As HashSet(Of String)) As List(Of String)
        Dim names As New List(Of String)
        For Each r In Parts(a, b)
            Dim k = r(0), e = r(1)
            If T(k).Kind <> TokKind.Var Then Throw Syntax(k)
            ' OUTPUT, OUT and READONLY are stripped, so they never become part of the type text.
            While {"OUTPUT", "OUT", "READONLY"}.Contains(U(e - 1)) : e -= 1 : End While
            Dim ts = k + 1, eq = k + 1
            If U(ts) = "AS" Then ts += 1
            While eq < e AndAlso Not T(eq).IsOp("=") : eq += 1 : End While
            scope.Add(T(k).Value, TypeText(ts, eq), If(eq < e, ArgValue(eq + 1, e), DBNull.Value))
            ' A parameter with no "=" default must be supplied by the caller.
            If eq >= e Then required.Add(T(k).Value)
            names.Add(T(k).Value)
        Next
        Return names
    End Function

    ''' <summary>An argument of EXEC: a literal, a variable, or a bare word (taken as text, as T-SQL does).</summary>
    Private Function ArgValue(k As Integer, e As Integer) As Object
        If e - k = 1 Then
            Dim tok = T(k)
            Select Case tok.Kind
                Case TokKind.Str, TokKind.Name : Return tok.Value
                Case TokKind.Var : VarRef(tok.Value) : Return Vars.Value(tok.Value)
                Case TokKind.Word
                    ' DEFAULT gives Nothing rather than DBNull. RunAsProc then keeps the
                    ' parameter's default, and sp_executesql leaves the parameter at its declared
                    ' value.
                    If tok.Up = "NULL" Then Return DBNull.Value
                    If tok.Up = "DEFAULT" Then Return Nothing
                    ' Any other bare word is passed as text, so "EXEC p abc" passes "abc".
                    Return tok.Value
            End Select
        End If
        Return Eval(k, e)
    End Function

    ''' <summary>EXEC (string), EXEC proc args, EXEC sp_executesql ...; a is the index after EXEC.</summary>
    Private Sub ExecStmt(a As Integer, b As Integer)
        If a >= b Then Throw Syntax(a)
        If T(a).IsOp("(") Then
            Dim c = Close(a)
            ' The string is evaluated, then run as a separate batch with its own variables,
            ' sharing the session and Results.
            Dim d As New Batch(Sess, Convert.ToString(Eval(a + 1, c)), Nothing, Results)
            d.Run()
            Return
        End If
        ' The result variable is skipped and is never assigned.
        If T(a).Kind = TokKind.Var AndAlso OpAt(a + 1, "=") Then a += 2 ' EXEC @result = proc ...
        CallProc(a, b)
    End Sub

    ''' <summary>A procedure call, with or without EXEC: the stored ones, sp_executesql and sp_attach_db.</summary>
    Private Sub CallProc(a As Integer, b As Integer)
        Dim j As Integer, name As String
        If T(a).Kind = TokKind.Var Then
            ' "EXEC @name" calls the procedure whose name the variable holds.
            name = Convert.ToString(ArgValue(a, a + 1)) : j = a + 1
        Else
            name = ObjName(a, j)
        End If
        Dim named As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase), pos As New List(Of Object)
        For Each r In Parts(j, b)
            Dim k = r(0), e = r(1)
            Dim pname As String = Nothing
            ' "@p = value" arguments go into named, and all others into pos. A trailing OUTPUT or
            ' OUT is dropped.
            If T(k).Kind = TokKind.Var AndAlso OpAt(k + 1, "=") Then pname = T(k).Value : k += 2
            If U(e - 1) = "OUTPUT" OrElse U(e - 1) = "OUT" Then e -= 1
            Dim v = ArgValue(k, e)
            If pname Is Nothing Then pos.Add(v) Else named(pname) = v
        Next
        Dim arg = Function(k As Integer, pname As String) As String
                      Dim v As Object = Nothing
                      ' A named value is used before a positional one. DBNull and a missing value
                      ' both come back as Nothing.
                      If Not named.TryGetValue(pname, v) AndAlso k < pos.Count Then v = pos(k)
                      Return If(v Is Nothing OrElse v Is DBNull.Value, Nothing, Convert.ToString(v, CultureInfo.InvariantCulture))
                  End Function
        Select Case name.ToLowerInvariant()
            Case "sp_executesql"
                Dim stmt = arg(0, "@stmt")
                If stmt Is Nothing Then Return
                Dim scope As New Scope
                Dim decl = arg(1, "@params")
                If decl IsNot Nothing Then
                    Dim d As New Batch(Sess, decl, Nothing, Results)
                    Dim names = d.ParamList(0, d.T.Count, scope, New HashSet(Of String))
                    For k = 0 To names.Count - 1
                        Dim v As Object = Nothing
                        ' @stmt and @params take positions 0 and 1, so the declared parameters are
                        ' matched from position 2. "EXEC sp_executesql N'SELECT @a', N'@a int', 5"
                        ' sets @a = 5.
                        If Not named.TryGetValue(names(k), v) AndAlso k + 2 < pos.Count Then v = pos(k + 2)
                        If v IsNot Nothing Then scope.Assign(names(k), v)
                    Next
                End If
                ' The statement runs with only the declared parameters as variables; the caller's
                ' variables are not visible.
                Dim s As New Batch(Sess, stmt, scope, Results)
                s.Run()
            Case "sp_attach_db"
                Sess.Attach(arg(0, "@dbname"), arg(1, "@filename1"))
            Case Else
                ' Only modules stored with xtype 'P' can be called, so stored functions and
                ' triggers are not found here.
                Dim def = Sess.Scalar("SELECT definition FROM __tsql_modules WHERE name = @p0 AND xtype = 'P'", name)
                If def Is Nothing Then Throw New SqlServerException(2812, "Could not find stored procedure '" & name & "'.")
                ' Each call runs a fresh Batch over the stored text, with a new Scope.
                Dim p As New Batch(Sess, CStr(def), New Scope, Results)
                p.RunAsProc(name, pos, named)
        End Select
    End Sub

    ''' <summary>This batch holds CREATE PROCEDURE name params AS body: binds the arguments and runs the body.</summary>
    Private Sub RunAsProc(name As String, pos As List(Of Object), named As Dictionary(Of String, Object))
        Dim j As Integer
        ' Tokens 0 and 1 are CREATE or ALTER and PROC, so the name starts at token 2.
        ObjName(2, j)
        Dim asAt = j, depth = 0, stopAt = -1
        While asAt < T.Count
            If T(asAt).IsOp("(") Then depth += 1
            If T(asAt).IsOp(")") Then depth -= 1
            ' A WITH before AS, as in WITH RECOMPILE, ends the parameter list. The AS inside a
            ' parenthesized default such as CAST(x AS int) is skipped because its depth is not
            ' zero.
            If depth = 0 AndAlso U(asAt) = "WITH" AndAlso stopAt < 0 Then stopAt = asAt
            If depth = 0 AndAlso U(asAt) = "AS" Then Exit While
            asAt += 1
        End While
        Dim a = j, b = If(stopAt >= 0, stopAt, asAt)
        If OpAt(j, "(") Then a = j + 1 : b = Close(j)
        Dim required As New HashSet(Of String)
        Dim names = ParamList(a, b, Vars, required)
        If pos.Count > names.Count Then Throw New SqlServerException(8144, "Procedure or function " & name & " has too many arguments specified.")
        For k = 0 To names.Count - 1
            Dim v As Object = Nothing
            Dim given = named.TryGetValue(names(k), v)
            If Not given AndAlso k < pos.Count Then v = pos(k) : given = True
            ' An argument that is given as Nothing (DEFAULT) keeps the parameter's default. Only a
            ' required parameter without a usable value raises error 201.
            If given AndAlso v IsNot Nothing Then
                Vars.Assign(names(k), v)
            ElseIf required.Contains(names(k)) Then
                Throw New SqlServerException(201, "Procedure or function '" & name & "' expects parameter '" & names(k) & "', which was not supplied.")
            End If
        Next
        ' The body runs from the token after AS to the end of the stored text.
        RunBlock(asAt + 1, T.Count)
    End Sub

    ''' <summary>CREATE/ALTER PROCEDURE, FUNCTION or TRIGGER at i: its text is kept in the database (the rest of the batch, as SQL Server has it).</summary>
    Private Sub StoreModule(i As Integer)
        Dim j As Integer
        Dim name = ObjName(i + 2, j)
        Dim xtype = If(U(i + 1) = "FUNCTION", "FN", If(U(i + 1) = "TRIGGER", "TR", "P"))
        ' Existence is checked in sysobjects by name alone. CREATE over an existing name gives
        ' 2714, and ALTER of a missing one gives 208.
        Dim exists = Convert.ToInt64(Sess.Scalar("SELECT count(*) FROM sysobjects WHERE name = @p0", name)) > 0
        If U(i) = "CREATE" AndAlso exists Then Throw New SqlServerException(2714, "There is already an object named '" & name & "' in the database.")
        If U(i) = "ALTER" AndAlso Not exists Then Throw New SqlServerException(208, "Invalid object name '" & name & "'.")
        ' The stored text runs from the CREATE or ALTER word to the end of the batch. INSERT OR
        ' REPLACE lets ALTER overwrite the earlier definition.
        Sess.Exec("INSERT OR REPLACE INTO __tsql_modules (name, xtype, definition) VALUES (@p0, @p1, @p2)", name, xtype, Src.Substring(T(i).Pos))
    End Sub

    ''' <summary>CREATE TABLE / VIEW / [UNIQUE] INDEX.</summary>
    Private Sub Create(a As Integer, b As Integer)
        Dim i = a + 1, uniq = False
        If U(i) = "UNIQUE" Then uniq = True : i += 1
        ' CLUSTERED and NONCLUSTERED are accepted and skipped; they have no effect.
        If U(i) = "CLUSTERED" OrElse U(i) = "NONCLUSTERED" Then i += 1
        Dim j As Integer
        Select Case U(i)
            Case "TABLE"
                CreateTable(i + 1, b)
            Case "VIEW"
                Dim name = ObjName(i + 1, j)
                If U(j) <> "AS" Then Throw Syntax(j)
                RunSql("CREATE VIEW " & Q(name) & " AS " & SelectSql(j + 1, b), False)
            Case "INDEX"
                Dim name = ObjName(i + 1, j)
                If U(j) <> "ON" Then Throw Syntax(j)
                Dim k As Integer
                Target = ObjName(j + 1, k)
                If Not OpAt(k, "(") Then Throw Syntax(k)
                ' Target names the table in messages. The column list inside the parentheses is
                ' passed through Expr.
                RunSql("CREATE " & If(uniq, "UNIQUE ", "") & "INDEX " & Q(name) & " ON " & Q(Target) & " (" & Expr(k + 1, Close(k)) & ")", False)
            Case Else
                Throw Syntax(i)
        End Select
    End Sub

    ''' <summary>DROP TABLE / VIEW / PROCEDURE / FUNCTION / INDEX [IF EXISTS] names.</summary>
    Private Sub Drop(a As Integer, b As Integer)
        Dim kind = U(a + 1), i = a + 2, ifExists = False
        If U(i) = "IF" AndAlso U(i + 1) = "EXISTS" Then ifExists = True : i += 2
        For Each r In Parts(i, b)
            Dim j As Integer
            Dim name = ObjName(r(0), j)
            ' The kind word only picks the text of the error message. PROC and PROCEDURE both read
            ' "procedure".
            Dim what = If(kind = "TABLE" OrElse kind = "VIEW" OrElse kind = "INDEX" OrElse kind = "FUNCTION", kind.ToLowerInvariant(), "procedure")
            Dim found As Boolean
            Select Case kind
                Case "TABLE", "VIEW", "INDEX"
                    found = Sess.Exists(name, what)
                    If found AndAlso kind = "TABLE" Then
                        ' A table referenced by another table's foreign key cannot be dropped. A
                        ' table that references itself is ignored by this check.
                        Dim child = Sess.Scalar("SELECT m.name FROM main.sqlite_master m JOIN pragma_foreign_key_list(m.name) f WHERE m.type = 'table' AND f.""table"" = @p0 COLLATE NOCASE AND m.name <> @p0 COLLATE NOCASE", name)
                        If child IsNot Nothing Then Throw New SqlServerException(3726, "Could not drop object '" & name & "' because it is referenced by a FOREIGN KEY constraint.")
                    End If
                    If found Then RunSql("DROP " & kind & " " & Q(name), False)
                Case "PROC", "PROCEDURE", "FUNCTION"
                    ' The module counts as found when a row was deleted.
                    found = Sess.Exec("DELETE FROM __tsql_modules WHERE name = @p0", name) > 0
                Case Else
                    Throw Syntax(a + 1)
            End Select
            ' A missing object is an error only without IF EXISTS. Each name in the
            ' comma-separated list is checked on its own.
            If Not found AndAlso Not ifExists Then Throw New SqlServerException(3701, "Cannot drop the " & what & " '" & name & "', because it does not exist or you do not have permission.", 11)
        Next
    End Sub

    ''' <summary>BACKUP DATABASE name TO DISK = 'path' [WITH ...]</summary>
    Private Sub Backup(a As Integer, b As Integer)
        Dim j As Integer
        Dim db = ObjName(a + 2, j)
        While j < b AndAlso U(j) <> "DISK" : j += 1 : End While
        ' "DISK = value" must follow, with the value a single token: a literal or a variable, read
        ' by ArgValue.
        If j + 3 > b OrElse Not OpAt(j + 1, "=") Then Throw Syntax(j)
        Sess.Backup(db, Convert.ToString(ArgValue(j + 2, j + 3)))
    End Sub

End Class
