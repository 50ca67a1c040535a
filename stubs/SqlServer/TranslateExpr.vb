' Stands in for SQL Server: turns the T-SQL expressions and queries the program sends into SQLite.
Partial Friend Class Batch

    Private Shared ReadOnly TextFunctions As String() = {"ltrim", "rtrim", "left", "right", "substring", "replace", "upper", "lower", "str", "char", "nchar", "space", "reverse", "replicate"}
    Private Shared ReadOnly TextTypes As String() = {"char", "varchar", "nchar", "nvarchar", "text", "ntext", "sysname"}
    Private Shared ReadOnly ClauseWords As String() = {"FROM", "INTO", "WHERE", "GROUP", "HAVING", "ORDER", "UNION", "EXCEPT", "INTERSECT"}
    Private Shared ReadOnly NotOperands As String() = {"SELECT", "WHERE", "AND", "OR", "NOT", "WHEN", "THEN", "ELSE", "ON", "SET", "BY", "RETURN", "AS", "IN", "LIKE", "BETWEEN", "IS", "CASE", "VALUES"}

    ' ---- token helpers ----

    Private Function U(i As Integer) As String
        Return If(i >= 0 AndAlso i < T.Count, T(i).Up, "")
    End Function

    Private Function OpAt(i As Integer, op As String) As Boolean
        Return i >= 0 AndAlso i < T.Count AndAlso T(i).IsOp(op)
    End Function

    ''' <summary>The ")" that closes the "(" at i.</summary>
    Private Function Close(i As Integer) As Integer
        Dim depth = 0
        For j = i To T.Count - 1
            If T(j).IsOp("(") Then depth += 1
            If T(j).IsOp(")") Then depth -= 1 : If depth = 0 Then Return j
        Next
        Throw New SqlServerException(102, "Incorrect syntax near '" & T(T.Count - 1).Text & "'.")
    End Function

    ''' <summary>The "(" that opens the ")" at k.</summary>
    Private Function Open(k As Integer) As Integer
        Dim depth = 0
        For j = k To 0 Step -1
            If T(j).IsOp(")") Then depth += 1
            If T(j).IsOp("(") Then depth -= 1 : If depth = 0 Then Return j
        Next
        Return 0
    End Function

    ''' <summary>The comma-separated parts of a..b at paren depth 0, as {start, end} pairs.</summary>
    Private Function Parts(a As Integer, b As Integer) As List(Of Integer())
        Dim r As New List(Of Integer()), s = a, depth = 0
        For i = a To b - 1
            If T(i).IsOp("(") Then depth += 1
            If T(i).IsOp(")") Then depth -= 1
            If depth = 0 AndAlso T(i).IsOp(",") Then r.Add({s, i}) : s = i + 1
        Next
        If b > s Then r.Add({s, b})
        Return r
    End Function

    ''' <summary>A dotted name from i (db.dbo.T, [dbo].[T], tempdb..#x, T.c, T.*) without its database and schema; j is the index after it.</summary>
    Private Function Chain(i As Integer, ByRef j As Integer) As List(Of Tok)
        Dim p As New List(Of Tok) From {T(i)}
        j = i + 1
        While OpAt(j, ".")
            If OpAt(j + 1, ".") Then
                p.Add(Nothing) : j += 1
            ElseIf j + 1 < T.Count AndAlso (T(j + 1).IsName OrElse T(j + 1).IsOp("*")) Then
                p.Add(T(j + 1)) : j += 2
            Else
                Exit While
            End If
        End While
        Dim k = p.FindLastIndex(Function(x) x Is Nothing OrElse (x.IsName AndAlso (x.Value.Equals("dbo", StringComparison.OrdinalIgnoreCase) OrElse x.Value.Equals("sys", StringComparison.OrdinalIgnoreCase))))
        If k >= 0 AndAlso k < p.Count - 1 Then
            Dim sys = p(k) IsNot Nothing AndAlso p(k).Value.Equals("sys", StringComparison.OrdinalIgnoreCase)
            p = p.Skip(k + 1).ToList()
            If sys AndAlso p(0).Value.Equals("objects", StringComparison.OrdinalIgnoreCase) Then p(0) = New Tok With {.Kind = TokKind.Word, .Value = "sysobjects", .Text = "sysobjects"}
        End If
        Return p
    End Function

    ''' <summary>The name of the object at i (its last part); j is the index after it.</summary>
    Private Function ObjName(i As Integer, ByRef j As Integer) As String
        If i >= T.Count OrElse Not T(i).IsName Then Throw Syntax(i)
        Dim p = Chain(i, j)
        Return p(p.Count - 1).Value
    End Function

    Private Shared Function Ident(tok As Tok) As String
        If tok.IsOp("*") Then Return "*"
        Return If(tok.Kind = TokKind.Name OrElse tok.Value.StartsWith("#"), Q(tok.Value), tok.Value)
    End Function

    Friend Function Syntax(i As Integer) As SqlServerException
        Return New SqlServerException(102, "Incorrect syntax near '" & If(i < T.Count, T(i).Text, If(T.Count > 0, T(T.Count - 1).Text, "")) & "'.")
    End Function

    ' ---- expressions ----

    ''' <summary>Tokens a..b as SQLite.</summary>
    Friend Function Expr(a As Integer, b As Integer) As String
        Dim sb As New StringBuilder
        Dim i = a
        While i < b
            Dim tok = T(i), s As String
            Select Case tok.Kind
                Case TokKind.Str : s = Lit(tok.Value)
                Case TokKind.Var : s = VarRef(tok.Value)
                Case TokKind.Num : s = If(tok.Text.Length > 1 AndAlso (tok.Text(1) = "x"c OrElse tok.Text(1) = "X"c), "X'" & tok.Text.Substring(2) & "'", tok.Text)
                Case TokKind.Op
                    If tok.Value = "(" Then
                        Dim j = Close(i)
                        s = "(" & Sub_(i + 1, j) & ")" : i = j
                    ElseIf tok.Value = "+" AndAlso i > a AndAlso IsOperand(i - 1) AndAlso i + 1 < b AndAlso (TextyLeft(i - 1) OrElse TextyRight(i + 1)) Then
                        s = "||"
                    Else
                        s = tok.Value
                    End If
                Case Else
                    ' The COLLATE word and the collation name after it are dropped, so the named
                    ' collation plays no part here, where SQL Server applies it.
                    If tok.Up = "COLLATE" Then i += 2 : Continue While
                    Dim j As Integer, p = Chain(i, j)
                    If p.Count = 1 AndAlso p(0).Kind = TokKind.Word AndAlso j < b AndAlso OpAt(j, "(") Then
                        Dim c = Close(j)
                        s = Func(p(0).Value, j, c) : i = c
                    Else
                        s = String.Join(".", p.Select(AddressOf Ident)) : i = j - 1
                    End If
            End Select
            sb.Append(s).Append(" "c)
            i += 1
        End While
        Return sb.ToString()
    End Function

    ''' <summary>A sub-query or an expression.</summary>
    Private Function Sub_(a As Integer, b As Integer) As String
        Return If(b > a AndAlso U(a) = "SELECT", SelectSql(a, b), Expr(a, b))
    End Function

    Private Function VarRef(name As String) As String
        If Not Vars.Values.ContainsKey(name) Then Throw New SqlServerException(137, "Must declare the scalar variable """ & name & """.", 15)
        Used.Add(name.ToLowerInvariant())
        Return name.ToLowerInvariant()
    End Function

    ''' <summary>A function call name(...) with its "(" at o and ")" at c.</summary>
    Private Function Func(name As String, o As Integer, c As Integer) As String
        Dim args = Parts(o + 1, c)
        Dim A = args.Select(Function(r) Sub_(r(0), r(1))).ToList()
        Dim arg = Function(k As Integer) If(k < A.Count, A(k), "NULL")
        Select Case name.ToLowerInvariant()
            Case "isnull" : Return "ifnull(" & arg(0) & "," & arg(1) & ")"
            ' The text has whole seconds only, whereas SQL Server's GETDATE has fractions of a
            ' second and SYSDATETIME finer ones.
            Case "getdate", "sysdatetime", "current_timestamp" : Return "strftime('%Y-%m-%d %H:%M:%S','now','localtime')"
            Case "len" : Return "length(rtrim(" & arg(0) & "))"
            Case "substring" : Return "substr(" & String.Join(",", A) & ")"
            Case "left" : Return "substr(" & arg(0) & ",1," & arg(1) & ")"
            Case "right" : Return "substr(" & arg(0) & ",-(" & arg(1) & "))"
            ' Any argument is ignored and the current database's name is returned; in SQL Server,
            ' DB_NAME with an id gives the name of that database.
            Case "db_name" : Return Lit(Sess.Database)
            Case "object_id"
                ' 'tempdb..#x' and '#x' name a temporary table of this connection; other names the database's own objects.
                Dim n = "replace(replace(replace(replace(replace(" & arg(0) & ",'[',''),']',''),'tempdb..',''),'tempdb.dbo.',''),'dbo.','')"
                Return "(SELECT id FROM sysobjects WHERE name = " & n & " AND (id < 0) = (" & arg(0) & " LIKE 'tempdb.%' OR " & n & " LIKE '#%'))"
            Case "objectproperty"
                ' Only three property names are known; for any other the count is 0, where SQL
                ' Server's OBJECTPROPERTY gives NULL.
                Return "(SELECT count(*) FROM sysobjects WHERE id = " & arg(0) & " AND xtype = CASE lower(" & arg(1) & ") WHEN 'isusertable' THEN 'U' WHEN 'isview' THEN 'V' WHEN 'isprocedure' THEN 'P' END)"
            Case "convert"
                ' A third argument, the style, is ignored, so a date converted to text does not
                ' take the style's format as it would in SQL Server.
                Return CastTo(SqliteType(args(0)(0), args(0)(1)), arg(1))
            Case "cast"
                Dim r = args(0), k = r(0)
                While k < r(1) AndAlso U(k) <> "AS" : k += 1 : End While
                Return CastTo(SqliteType(k + 1, r(1)), Expr(r(0), k))
        End Select
        Return name & "(" & String.Join(",", A) & ")"
    End Function

    Private Shared Function CastTo(type As String, value As String) As String
        Return If(type Is Nothing, value, "CAST(" & value & " AS " & type & ")")
    End Function

    ''' <summary>The SQLite type for a T-SQL type name at a..b (Nothing for dates, kept as they are).</summary>
    Private Function SqliteType(a As Integer, b As Integer) As String
        Dim n = T(a).Value.ToLowerInvariant()
        If TextTypes.Contains(n) Then Return "TEXT"
        If n.EndsWith("int") OrElse n = "bit" Then Return "INTEGER"
        ' Decimal, numeric and the money types become REAL here, so their values are floating
        ' point rather than exact as in SQL Server.
        If {"float", "real", "money", "smallmoney", "decimal", "numeric"}.Contains(n) Then Return "REAL"
        If n.Contains("binary") OrElse n = "image" Then Return "BLOB"
        Return Nothing
    End Function

    ' ---- "+" between texts ----

    ''' <summary>Whether the token at k ends an operand (so a "+" after it adds or joins).</summary>
    Private Function IsOperand(k As Integer) As Boolean
        Dim tok = T(k)
        If tok.Kind = TokKind.Op Then Return tok.Value = ")"
        Return Not NotOperands.Contains(tok.Up)
    End Function

    ''' <summary>Whether the operand ending at k is text.</summary>
    Private Function TextyLeft(k As Integer) As Boolean
        If T(k).IsOp(")") Then
            Dim o = Open(k)
            If o > 0 AndAlso T(o - 1).Kind = TokKind.Word Then Return TextyFunc(T(o - 1).Value, o)
            Return TextyRight(o + 1)
        End If
        Return TextyToken(k)
    End Function

    ''' <summary>Whether the operand starting at k is text.</summary>
    Private Function TextyRight(k As Integer) As Boolean
        If k >= T.Count Then Return False
        If T(k).IsOp("(") Then Return TextyRight(k + 1)
        If T(k).Kind = TokKind.Word AndAlso OpAt(k + 1, "(") Then Return TextyFunc(T(k).Value, k + 1)
        While OpAt(k + 1, ".") AndAlso k + 2 < T.Count AndAlso T(k + 2).IsName : k += 2 : End While
        Return TextyToken(k)
    End Function

    Private Function TextyFunc(name As String, o As Integer) As Boolean
        Select Case name.ToLowerInvariant()
            Case "isnull", "coalesce" : Return TextyRight(o + 1)
            Case "convert" : Return TextTypes.Contains(T(o + 1).Value.ToLowerInvariant())
            Case "cast"
                Dim k = o + 1
                While k < Close(o) AndAlso U(k) <> "AS" : k += 1 : End While
                Return k + 1 < T.Count AndAlso TextTypes.Contains(T(k + 1).Value.ToLowerInvariant())
        End Select
        Return TextFunctions.Contains(name.ToLowerInvariant())
    End Function

    Private Function TextyToken(k As Integer) As Boolean
        Dim tok = T(k)
        Select Case tok.Kind
            Case TokKind.Str : Return True
            Case TokKind.Var
                Dim ty As String = Nothing
                If Vars.Types.TryGetValue(tok.Value, ty) AndAlso ty IsNot Nothing Then Return TextTypes.Any(Function(x) ty.StartsWith(x))
                Return TypeOf Vars.Value(tok.Value) Is String
            Case TokKind.Word, TokKind.Name : Return Sess.IsTextColumn(tok.Value)
        End Select
        Return False
    End Function

    ' ---- statements ----

    ''' <summary>SELECT at a..b: TOP n becomes LIMIT n, and a list item that is an expression without a name gets a hidden one (sent as no name, as SQL Server does).</summary>
    Friend Function SelectSql(a As Integer, b As Integer) As String
        Dim i = a + 1, head = "SELECT "
        If U(i) = "DISTINCT" OrElse U(i) = "ALL" Then head &= T(i).Value & " " : i += 1
        Dim limit As String = Nothing
        If U(i) = "TOP" Then
            If OpAt(i + 1, "(") Then
                Dim c = Close(i + 1) : limit = Expr(i + 2, c) : i = c + 1
            Else
                limit = T(i + 1).Text : i += 2
            End If
        End If
        Dim e = i, depth = 0
        While e < b
            If T(e).IsOp("(") Then depth += 1
            If T(e).IsOp(")") Then depth -= 1
            If depth = 0 AndAlso ClauseWords.Contains(T(e).Up) Then Exit While
            e += 1
        End While
        Dim items As New List(Of String), n = 0
        For Each r In Parts(i, e)
            n += 1
            items.Add(Expr(r(0), r(1)) & If(Unnamed(r(0), r(1)), " AS ""__col" & n & """", ""))
        Next
        Return head & String.Join(", ", items) & " " & Expr(e, b) & If(limit Is Nothing, "", " LIMIT " & limit)
    End Function

    ''' <summary>Whether a select-list item is an expression with no alias (not a column, not *).</summary>
    Private Function Unnamed(a As Integer, b As Integer) As Boolean
        Dim j As Integer
        If T(a).IsName OrElse T(a).IsOp("*") Then
            If T(a).IsOp("*") Then Return False
            Chain(a, j)
            If j = b AndAlso Not OpAt(a + 1, "(") Then Return False
        End If
        If b - a >= 2 Then
            Dim last = T(b - 1), prev = T(b - 2)
            If last.Kind = TokKind.Name OrElse last.Kind = TokKind.Str OrElse (last.Kind = TokKind.Word AndAlso last.Up <> "END") Then
                If prev.Up = "AS" OrElse (Not prev.IsOp(".") AndAlso (prev.Kind <> TokKind.Op OrElse prev.Value = ")") AndAlso Not NotOperands.Contains(prev.Up)) Then Return False
            End If
        End If
        Return True
    End Function

    ''' <summary>INSERT [INTO] T [(cols)] VALUES/SELECT; with no column list, a table's identity column is left out as SQL Server does.</summary>
    Private Function InsertSql(a As Integer, b As Integer) As String
        Dim i = a + 1
        If U(i) = "INTO" Then i += 1
        Dim j As Integer
        Target = ObjName(i, j)
        Dim cols = ""
        If OpAt(j, "(") AndAlso U(j + 1) <> "SELECT" Then
            Dim c = Close(j)
            cols = "(" & Expr(j + 1, c) & ")" : j = c + 1
        Else
            Dim td = Sess.LoadTable(Target)
            If td IsNot Nothing AndAlso td.Columns.Any(Function(x) x.Identity IsNot Nothing) Then
                cols = "(" & String.Join(",", td.Columns.Where(Function(x) x.Identity Is Nothing).Select(Function(x) Q(x.Name))) & ")"
            End If
        End If
        Return "INSERT INTO " & Q(Target) & " " & cols & " " & Sub_(j, b)
    End Function

    ''' <summary>UPDATE T SET ... [FROM ...] [WHERE ...] (SQLite has UPDATE FROM).</summary>
    Private Function UpdateSql(a As Integer, b As Integer) As String
        Dim j As Integer
        Target = ObjName(a + 1, j)
        Return "UPDATE " & Q(Target) & " " & Expr(j, b)
    End Function

    ''' <summary>DELETE [FROM] T [WHERE ...].</summary>
    Private Function DeleteSql(a As Integer, b As Integer) As String
        Dim i = a + 1, j As Integer
        If U(i) = "FROM" Then i += 1
        Target = ObjName(i, j)
        Return "DELETE FROM " & Q(Target) & " " & Expr(j, b)
    End Function

End Class
