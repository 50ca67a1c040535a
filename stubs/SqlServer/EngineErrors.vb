' Stands in for SQL Server: SQLite's errors as SQL Server's numbers and messages (the program tells
' them apart by their first words, in Mdl_ErrorList).
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Partial Friend Class Batch

    Private Shared Function SameName(a As String, b As String) As Boolean
        Return String.Equals(a, b, StringComparison.OrdinalIgnoreCase)
    End Function

    ''' <summary>The SQL Server error for SQLite's refusal of sql (the statement of Verb on Target).</summary>
    Private Function Fail(ex As SqliteException, sql As String) As SqlServerException
        Dim line = ex.Message.Substring(ex.Message.LastIndexOf(ChrW(10)) + 1).Trim()
        Dim db = Sess.Database, m As Match
        m = Regex.Match(line, "^UNIQUE constraint failed: (.+)$")
        If m.Success Then Return Duplicate(m.Groups(1).Value)
        m = Regex.Match(line, "^NOT NULL constraint failed: ([^.]+)\.(.+)$")
        If m.Success Then
            Dim tb = m.Groups(1).Value.Replace("__rebuild_", ""), col = m.Groups(2).Value
            If Verb = "ALTER ADD" Then Return New SqlServerException(4901, "ALTER TABLE only allows columns to be added that can contain nulls, or have a DEFAULT definition specified, or the column being added is an identity or timestamp column, or alternatively if none of the previous conditions are satisfied the table must be empty to allow addition of this column. Column '" & col & "' cannot be added to non-empty table '" & tb & "' because it does not satisfy these conditions.")
            Return New SqlServerException(515, "Cannot insert the value NULL into column '" & col & "', table '" & db & ".dbo." & tb & "'; column does not allow nulls. " & If(Verb = "INSERT", "INSERT", "UPDATE") & " fails.")
        End If
        If line.StartsWith("FOREIGN KEY constraint failed") Then Return ForeignKey(sql)
        m = Regex.Match(line, "^CHECK constraint failed: (.+)$")
        If m.Success Then Return New SqlServerException(547, Verb & " statement conflicted with COLUMN CHECK constraint '" & m.Groups(1).Value & "'. The conflict occurred in database '" & db & "', table '" & Target & "'.")
        m = Regex.Match(line, "^no such table: (?:main\.|temp\.)?(.+)$")
        If m.Success Then Return New SqlServerException(208, "Invalid object name '" & m.Groups(1).Value & "'.")
        m = Regex.Match(line, "^no such column: (?:.+\.)?(.+)$")
        If m.Success Then Return New SqlServerException(207, "Invalid column name '" & m.Groups(1).Value & "'.")
        m = Regex.Match(line, "^(?:table|view|index|trigger) ""?(.+?)""? already exists$")
        If m.Success Then Return New SqlServerException(2714, "There is already an object named '" & m.Groups(1).Value & "' in the database.")
        m = Regex.Match(line, "^no such function: (.+)$")
        If m.Success Then Return New SqlServerException(195, "'" & m.Groups(1).Value & "' is not a recognized built-in function name.", 15)
        If Regex.IsMatch(line, "has \d+ columns but \d+ values were supplied|\d+ values for \d+ columns") Then Return New SqlServerException(213, "Column name or number of supplied values does not match table definition.")
        m = Regex.Match(line, "^near ""(.+)"": syntax error$")
        If m.Success Then Return New SqlServerException(102, "Incorrect syntax near '" & m.Groups(1).Value & "'.", 15)
        ' Any SQLite failure that no pattern above matches comes out as error 102, with SQLite's
        ' own text appended, whereas SQL Server reports the specific error of that failure.
        Return New SqlServerException(102, "Incorrect syntax near '" & Verb & "'. (" & line & ")", 15)
    End Function

    ''' <summary>2627 for a primary key or unique constraint, 2601 for a unique index; cols is SQLite's "T.a, T.b".</summary>
    Private Function Duplicate(cols As String) As SqlServerException
        Dim parts = cols.Split(","c).Select(Function(x) x.Trim()).ToList()
        Dim tb = parts(0).Substring(0, parts(0).IndexOf("."c)).Replace("__rebuild_", "")
        Dim names = parts.Select(Function(x) x.Substring(x.IndexOf("."c) + 1)).ToList()
        Dim same = Function(l As List(Of String)) l.Count = names.Count AndAlso l.All(Function(x) names.Contains(x, StringComparer.OrdinalIgnoreCase))
        Dim td = Sess.LoadTable(tb)
        Dim k = td?.Keys.FirstOrDefault(Function(x) (x.Kind = "PK" OrElse x.Kind = "UQ") AndAlso same(x.Cols))
        If k IsNot Nothing Then Return New SqlServerException(2627, "Violation of " & If(k.Kind = "PK", "PRIMARY KEY", "UNIQUE KEY") & " constraint '" & k.Name & "'. Cannot insert duplicate key in object 'dbo." & tb & "'.", 14)
        For Each ix In Sess.Rows("SELECT name FROM pragma_index_list(@p0) WHERE ""unique"" = 1 AND origin = 'c'", tb)
            Dim ic = Sess.Rows("SELECT name FROM pragma_index_info(@p0)", ix(0)).Select(Function(r) CStr(r(0))).ToList()
            If same(ic) Then Return New SqlServerException(2601, "Cannot insert duplicate key row in object 'dbo." & tb & "' with unique index '" & CStr(ix(0)) & "'.", 14)
        Next
        ' When no matching key or unique index is found, the message names no index, unlike SQL
        ' Server, whose 2601 message always names the unique index.
        Return New SqlServerException(2601, "Cannot insert duplicate key row in object 'dbo." & tb & "'.", 14)
    End Function

    ''' <summary>SQLite does not say which foreign key failed: the statement runs again with the check
    ''' deferred, foreign_key_check names the broken one, and all of it is rolled back.</summary>
    Private Function ForeignKey(sql As String) As SqlServerException
        Dim bad As List(Of Object())
        Sess.Exec("SAVEPOINT fk_probe")
        Try
            Sess.Exec("PRAGMA defer_foreign_keys=ON")
            Try
                Using cmd = Sess.Command(sql, Vars, Used)
                    cmd.ExecuteNonQuery()
                End Using
            Catch ex As SqliteException
            End Try
            bad = Sess.Rows("PRAGMA foreign_key_check")
        Finally
            Sess.Exec("ROLLBACK TO fk_probe")
            Sess.Exec("RELEASE fk_probe")
        End Try
        For Each r In bad.OrderBy(Function(x) If(SameName(CStr(x(0)), Target) OrElse SameName(CStr(x(2)), Target), 0, 1))
            Dim child = CStr(r(0)), parent = CStr(r(2))
            Dim k = ForeignKeyDef(child, Convert.ToInt32(r(3)))
            If SameName(child, Target) AndAlso Verb <> "DELETE" Then
                Return New SqlServerException(547, Verb & " statement conflicted with COLUMN FOREIGN KEY constraint '" & k.Name & "'. The conflict occurred in database '" & Sess.Database & "', table '" & parent & "', column '" & RefCol(k) & "'.")
            End If
            Return New SqlServerException(547, Verb & " statement conflicted with COLUMN REFERENCE constraint '" & k.Name & "'. The conflict occurred in database '" & Sess.Database & "', table '" & child & "', column '" & k.Cols(0) & "'.")
        Next
        ' When foreign_key_check finds no broken key, this 547 names no constraint, database or
        ' table, while SQL Server's 547 message names all three.
        Return New SqlServerException(547, Verb & " statement conflicted with a FOREIGN KEY constraint.")
    End Function

    ''' <summary>The named foreign key that SQLite numbers fkid on table child.</summary>
    Private Function ForeignKeyDef(child As String, fkid As Integer) As KeyDef
        Dim rows = Sess.Rows("SELECT ""table"", ""from"" FROM pragma_foreign_key_list(@p0) WHERE id = @p1 ORDER BY seq", child, fkid)
        Dim parent = CStr(rows(0)(0))
        Dim from = rows.Select(Function(x) CStr(x(1))).ToList()
        Dim td = Sess.LoadTable(child)
        Dim k = td?.Keys.FirstOrDefault(Function(x) x.Kind = "FK" AndAlso SameName(x.RefTable, parent) AndAlso x.Cols.SequenceEqual(from, StringComparer.OrdinalIgnoreCase))
        ' An unnamed foreign key gets the made-up name FK_child_parent here, which need not match
        ' the name SQL Server generates for an unnamed foreign key.
        Return If(k, New KeyDef With {.Name = "FK_" & child & "_" & parent, .Kind = "FK", .Cols = from, .RefTable = parent})
    End Function

End Class
