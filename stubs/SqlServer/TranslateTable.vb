' Stands in for SQL Server: tables with their named keys. CREATE TABLE and ALTER TABLE are read into a
' TableDef and written out as SQLite DDL (which reads back the same way); ALTER TABLE rebuilds the
' table, since SQLite alters little in place.
Imports Mono.Data.Sqlite

Friend Class ColumnDef
    Public Name As String
    Public Type As String          ' as declared, "varchar(50)"
    Public NotNull As Boolean
    Public Identity As String      ' "(seed,step)" for an IDENTITY column
    Public Collate As String
    Public DefaultSql As String    ' SQLite expression
End Class

Friend Class KeyDef
    Public Name As String
    Public Kind As String          ' PK, UQ, FK or CK
    Public Cols As New List(Of String)
    Public RefTable As String
    Public RefCols As New List(Of String)
    Public Actions As String = ""  ' " ON UPDATE CASCADE"
    Public CheckSql As String
End Class

Friend Class TableDef
    Public Name As String
    Public Temp As Boolean
    Public Columns As New List(Of ColumnDef)
    Public Keys As New List(Of KeyDef)

    Function Column(n As String) As ColumnDef
        Return Columns.FirstOrDefault(Function(c) c.Name.Equals(n, StringComparison.OrdinalIgnoreCase))
    End Function

    Function Key(n As String) As KeyDef
        Return Keys.FirstOrDefault(Function(k) k.Name.Equals(n, StringComparison.OrdinalIgnoreCase))
    End Function

    Private Shared Function Cols(names As List(Of String)) As String
        Return String.Join(",", names.Select(AddressOf Q))
    End Function

    ''' <summary>The SQLite CREATE TABLE, under the name given (another one while rebuilding).</summary>
    Function CreateSql(tableName As String) As String
        Dim pk = Keys.FirstOrDefault(Function(k) k.Kind = "PK")
        Dim parts As New List(Of String)
        For Each c In Columns
            Dim s = Q(c.Name) & " " & c.Type
            If c.Identity IsNot Nothing Then s &= " IDENTITY" & c.Identity
            Dim base = c.Type.Split("("c)(0).Trim()
            If {"char", "varchar", "nchar", "nvarchar", "text", "ntext", "sysname"}.Contains(base) Then
                ' Text columns become NOCASE unless the collation is BINARY or contains _CS.
                ' SQLite's NOCASE folds only ASCII letters, so é and É stay distinct here, whereas
                ' SQL Server's case-insensitive collations treat them as equal. An _AI collation
                ' still compares accents here, while SQL Server ignores them.
                Dim cs = c.Collate IsNot Nothing AndAlso (c.Collate.ToUpperInvariant() = "BINARY" OrElse c.Collate.ToUpperInvariant().Contains("_CS"))
                s &= If(cs, " COLLATE BINARY", " COLLATE NOCASE")
            End If
            If c.Identity Is Nothing AndAlso (c.NotNull OrElse (pk IsNot Nothing AndAlso pk.Cols.Contains(c.Name, StringComparer.OrdinalIgnoreCase))) Then s &= " NOT NULL"
            If c.DefaultSql IsNot Nothing Then s &= " DEFAULT (" & c.DefaultSql & ")"
            parts.Add(s)
        Next
        For Each k In Keys
            Dim s = "CONSTRAINT " & Q(k.Name)
            Select Case k.Kind
                Case "PK" : s &= " PRIMARY KEY (" & Cols(k.Cols) & ")"
                Case "UQ" : s &= " UNIQUE (" & Cols(k.Cols) & ")"
                Case "CK" : s &= " CHECK (" & k.CheckSql & ")"
                Case "FK" : s &= " FOREIGN KEY (" & Cols(k.Cols) & ") REFERENCES " & Q(k.RefTable) & If(k.RefCols.Count > 0, " (" & Cols(k.RefCols) & ")", "") & k.Actions
            End Select
            parts.Add(s)
        Next
        Return "CREATE " & If(Temp, "TEMP ", "") & "TABLE " & Q(tableName) & " (" & String.Join(", ", parts) & ")"
    End Function

    ''' <summary>The trigger that numbers the IDENTITY column of a new row (Nothing when there is none).</summary>
    Function IdentitySql() As String
        Dim c = Columns.FirstOrDefault(Function(x) x.Identity IsNot Nothing)
        If c Is Nothing Then Return Nothing
        Dim p = c.Identity.Trim("("c, ")"c).Split(","c)
        Dim seed = p(0).Trim(), stp = If(p.Length > 1, p(1).Trim(), "1")
        ' The trigger gives a new row one step above the largest value present, or the seed in an
        ' empty table. After the highest rows are deleted, their numbers are handed out again,
        ' unlike SQL Server, whose identity counter keeps rising past deleted values.
        Return "CREATE " & If(Temp, "TEMP ", "") & "TRIGGER " & Q(Name & "__identity") & " AFTER INSERT ON " & Q(Name) &
            " FOR EACH ROW WHEN NEW." & Q(c.Name) & " IS NULL BEGIN UPDATE " & Q(Name) & " SET " & Q(c.Name) &
            " = (SELECT coalesce(max(" & Q(c.Name) & ") + " & stp & ", " & seed & ") FROM " & Q(Name) & ") WHERE rowid = NEW.rowid; END"
    End Function
End Class

Partial Friend Class Batch

    Private Shared ReadOnly ColumnWords As String() = {"NOT", "NULL", "IDENTITY", "COLLATE", "DEFAULT", "CONSTRAINT", "PRIMARY", "UNIQUE", "REFERENCES", "CHECK", "FOREIGN", "ROWGUIDCOL", "SPARSE"}

    ''' <summary>CREATE TABLE name (...) [ON [PRIMARY]]; i is at the name.</summary>
    Private Sub CreateTable(i As Integer, b As Integer)
        Dim j As Integer
        Dim td As New TableDef With {.Name = ObjName(i, j)}
        td.Temp = td.Name.StartsWith("#")
        Target = td.Name
        If Not OpAt(j, "(") Then Throw Syntax(j)
        Elements(j + 1, Close(j), td)
        ' SQL Server does not enforce foreign keys on temporary tables either.
        If td.Temp Then td.Keys.RemoveAll(Function(k) k.Kind = "FK")
        RunSql(td.CreateSql(td.Name), False)
        If td.IdentitySql() IsNot Nothing Then RunSql(td.IdentitySql(), False)
    End Sub

    ''' <summary>A CREATE TABLE as SQLite keeps it (this batch holds its text).</summary>
    Friend Function ReadTable(temp As Boolean) As TableDef
        Dim i = 2, j As Integer
        If U(1) = "TEMP" OrElse U(1) = "TEMPORARY" Then i = 3
        Dim td As New TableDef With {.Name = ObjName(i, j), .Temp = temp}
        Elements(j + 1, Close(j), td)
        Return td
    End Function

    Private Sub Elements(a As Integer, b As Integer, td As TableDef)
        For Each r In Parts(a, b)
            Element(r(0), r(1), td)
        Next
    End Sub

    ''' <summary>A column (name type options and column constraints) or a table constraint.</summary>
    Private Sub Element(a As Integer, b As Integer, td As TableDef)
        If {"CONSTRAINT", "PRIMARY", "UNIQUE", "FOREIGN", "CHECK"}.Contains(U(a)) Then Constraint(a, b, td, Nothing) : Return
        If Not T(a).IsName Then Throw Syntax(a)
        Dim c As New ColumnDef With {.Name = T(a).Value}
        Dim i = a + 1, ty = ""
        While i < b AndAlso T(i).IsName AndAlso Not ColumnWords.Contains(T(i).Up)
            ty &= If(ty = "", "", " ") & T(i).Value.ToLowerInvariant() : i += 1
        End While
        If i < b AndAlso OpAt(i, "(") Then
            Dim e = Close(i)
            Dim args = TypeText(i + 1, e)
            If args <> "max" Then ty &= "(" & args & ")"
            i = e + 1
        End If
        c.Type = ty
        If td.Column(c.Name) IsNot Nothing Then Throw New SqlServerException(2705, "Column names in each table must be unique. Column name '" & c.Name & "' in table '" & td.Name & "' is specified more than once.")
        td.Columns.Add(c)
        While i < b
            Select Case U(i)
                Case "NOT" : c.NotNull = True : i += 2
                Case "NULL" : c.NotNull = False : i += 1
                Case "IDENTITY"
                    c.Identity = "(1,1)" : i += 1
                    If i < b AndAlso OpAt(i, "(") Then
                        Dim e = Close(i)
                        c.Identity = "(" & TypeText(i + 1, e) & ")" : i = e + 1
                    End If
                Case "COLLATE" : c.Collate = T(i + 1).Value : i += 2
                Case "DEFAULT" : i = DefaultAt(i + 1, c)
                Case "CONSTRAINT", "PRIMARY", "UNIQUE", "REFERENCES", "CHECK", "FOREIGN" : i = Constraint(i, b, td, c)
                ' Any other word is skipped, including ROWGUIDCOL and SPARSE. SQL Server applies
                ' those two options and rejects words it does not know, which this stub accepts
                ' silently.
                Case Else : i += 1
            End Select
        End While
    End Sub

    ''' <summary>DEFAULT value: a literal, a signed number, (expression) or function(); returns the index after it.</summary>
    Private Function DefaultAt(i As Integer, c As ColumnDef) As Integer
        If OpAt(i, "(") Then
            c.DefaultSql = Expr(i + 1, Close(i))   ' written back inside parentheses
            Return Close(i) + 1
        End If
        Dim e = i + 1
        If OpAt(i, "-") OrElse OpAt(i, "+") Then
            e = i + 2
        ElseIf OpAt(i + 1, "(") Then
            e = Close(i + 1) + 1
        End If
        c.DefaultSql = Expr(i, e)
        Return e
    End Function

    ''' <summary>[CONSTRAINT name] PRIMARY KEY / UNIQUE / FOREIGN KEY ... REFERENCES / CHECK / DEFAULT; returns the index after it.
    ''' Written after a column with a column list of its own ("... NOT NULL CONSTRAINT PK_x PRIMARY KEY (c)"), it is the table's.</summary>
    Private Function Constraint(i As Integer, b As Integer, td As TableDef, col As ColumnDef) As Integer
        Dim k As New KeyDef
        If U(i) = "CONSTRAINT" Then k.Name = T(i + 1).Value : i += 2
        Select Case U(i)
            Case "DEFAULT"   ' the default's own name is not kept
                If col IsNot Nothing Then Return DefaultAt(i + 1, col)
                Dim d As New ColumnDef
                i = DefaultAt(i + 1, d)         ' DEFAULT value FOR column
                If U(i) <> "FOR" OrElse td.Column(T(i + 1).Value) Is Nothing Then Throw Syntax(i)
                td.Column(T(i + 1).Value).DefaultSql = d.DefaultSql
                Return i + 2
            Case "PRIMARY", "UNIQUE"
                k.Kind = If(U(i) = "PRIMARY", "PK", "UQ")
                i += If(k.Kind = "PK", 2, 1)
                If U(i) = "CLUSTERED" OrElse U(i) = "NONCLUSTERED" Then i += 1
                If i < b AndAlso OpAt(i, "(") Then
                    k.Cols = NameList(i) : i = Close(i) + 1
                ElseIf col IsNot Nothing Then
                    k.Cols.Add(col.Name)
                Else
                    Throw Syntax(i)
                End If
                If i < b AndAlso U(i) = "WITH" AndAlso OpAt(i + 1, "(") Then i = Close(i + 1) + 1
                If i < b AndAlso U(i) = "ON" Then i += 2   ' ON [PRIMARY]
            Case "CHECK"
                k.Kind = "CK" : i += 1
                If U(i) = "NOT" Then i += 3    ' NOT FOR REPLICATION
                If Not OpAt(i, "(") Then Throw Syntax(i)
                Dim c = Close(i)
                k.CheckSql = Expr(i + 1, c) : i = c + 1
            Case "FOREIGN", "REFERENCES"
                k.Kind = "FK"
                If U(i) = "FOREIGN" Then
                    If Not OpAt(i + 2, "(") Then Throw Syntax(i + 2)
                    k.Cols = NameList(i + 2) : i = Close(i + 2) + 1
                Else
                    If col Is Nothing Then Throw Syntax(i)
                    k.Cols.Add(col.Name)
                End If
                If U(i) <> "REFERENCES" Then Throw Syntax(i)
                Dim j As Integer
                k.RefTable = ObjName(i + 1, j) : i = j
                If i < b AndAlso OpAt(i, "(") Then k.RefCols = NameList(i) : i = Close(i) + 1
                While i < b AndAlso (U(i) = "ON" OrElse U(i) = "NOT")
                    If U(i) = "NOT" Then i += 3 : Continue While   ' NOT FOR REPLICATION
                    Dim two = U(i + 2) = "NO" OrElse U(i + 2) = "SET"
                    k.Actions &= " ON " & U(i + 1) & " " & U(i + 2) & If(two, " " & U(i + 3), "")
                    i += If(two, 4, 3)
                End While
            Case Else
                Throw Syntax(i)
        End Select
        ' An unnamed key is named here from its kind, table and first column (or the key count),
        ' not in SQL Server's generated form with a hex suffix. Two unnamed keys of one kind that
        ' start with the same column therefore collide and raise 2714, which SQL Server does not
        ' do for names it generates.
        If k.Name Is Nothing Then k.Name = k.Kind & "__" & td.Name & "__" & If(k.Cols.Count > 0, k.Cols(0), CStr(td.Keys.Count))
        If td.Key(k.Name) IsNot Nothing Then Throw New SqlServerException(2714, "There is already an object named '" & k.Name & "' in the database.")
        td.Keys.Add(k)
        Return i
    End Function

    ''' <summary>The names in the parentheses at o, without ASC/DESC.</summary>
    Private Function NameList(o As Integer) As List(Of String)
        Dim r As New List(Of String)
        For k = o + 1 To Close(o) - 1
            If T(k).IsName AndAlso T(k).Up <> "ASC" AndAlso T(k).Up <> "DESC" Then r.Add(T(k).Value)
        Next
        Return r
    End Function

    ''' <summary>ALTER TABLE T [WITH CHECK|NOCHECK] ADD ... / ALTER COLUMN ... / CHECK|NOCHECK CONSTRAINT ...</summary>
    Private Sub AlterTable(a As Integer, b As Integer)
        If U(a + 1) <> "TABLE" Then Throw Syntax(a + 1)
        Dim j As Integer
        Target = ObjName(a + 2, j)
        Dim old = Sess.LoadTable(Target)
        If old Is Nothing Then Throw New SqlServerException(4902, "Cannot find the object """ & Target & """ because it does not exist or you do not have permissions.")
        Dim td = Sess.LoadTable(Target)   ' the copy that changes
        Dim check = True
        If U(j) = "WITH" Then check = U(j + 1) = "CHECK" : j += 2
        Dim added As New List(Of KeyDef)
        Select Case U(j)
            Case "ADD"
                Verb = "ALTER ADD"
                Dim n = td.Keys.Count
                Elements(j + 1, b, td)
                added.AddRange(td.Keys.Skip(n).Where(Function(k) k.Kind = "FK"))
            Case "ALTER"
                If U(j + 1) <> "COLUMN" Then Throw Syntax(j + 1)
                Dim c = td.Column(T(j + 2).Value)
                If c Is Nothing Then Throw New SqlServerException(4924, "ALTER TABLE ALTER COLUMN failed because column '" & T(j + 2).Value & "' does not exist in table '" & Target & "'.")
                Dim one As New TableDef With {.Name = td.Name}
                Element(j + 2, b, one)
                c.Type = one.Columns(0).Type : c.NotNull = one.Columns(0).NotNull : c.Collate = one.Columns(0).Collate
            Case "CHECK", "NOCHECK"
                ' CHECK / NOCHECK CONSTRAINT name: SQLite keeps every constraint checked.
                If U(j + 1) <> "CONSTRAINT" Then Throw Syntax(j + 1)
                If U(j + 2) <> "ALL" AndAlso old.Key(T(j + 2).Value) Is Nothing Then Throw New SqlServerException(4917, "Constraint '" & T(j + 2).Value & "' does not exist.")
                Return
            Case Else
                Throw Syntax(j)
        End Select
        Rebuild(old, td, If(check, added, New List(Of KeyDef)))
    End Sub

    ''' <summary>Replaces a table by one made from td, keeping its rows, indexes and triggers; FKs added WITH CHECK must hold for the rows.</summary>
    Private Sub Rebuild(old As TableDef, td As TableDef, fks As List(Of KeyDef))
        Dim sch = If(old.Temp, "temp", "main"), work = "__rebuild_" & old.Name
        If td.Temp Then td.Keys.RemoveAll(Function(k) k.Kind = "FK")
        Dim extras = Sess.Rows("SELECT sql FROM " & sch & ".sqlite_master WHERE tbl_name = @p0 COLLATE NOCASE AND type IN ('index','trigger') AND sql IS NOT NULL AND name <> @p1", old.Name, old.Name & "__identity")
        Sess.Exec("PRAGMA foreign_keys=OFF")
        Sess.Exec("PRAGMA legacy_alter_table=ON")
        Sess.Exec("BEGIN")
        Try
            Sess.Exec(td.CreateSql(work))
            Dim cols = String.Join(",", old.Columns.Select(Function(c) Q(c.Name)))
            ' The copy lists only the old columns, so a column added with a DEFAULT gets that
            ' default in every existing row. SQL Server fills existing rows only when the column
            ' is NOT NULL or WITH VALUES is given, and otherwise leaves them NULL. Likewise, a
            ' CHECK added WITH NOCHECK is still tested against existing rows as they are copied,
            ' which SQL Server would skip.
            RunSql("INSERT INTO " & sch & "." & Q(work) & " (" & cols & ") SELECT " & cols & " FROM " & sch & "." & Q(old.Name), False)
            Sess.Exec("DROP TABLE " & sch & "." & Q(old.Name))
            Sess.Exec("ALTER TABLE " & sch & "." & Q(work) & " RENAME TO " & Q(td.Name))
            For Each x In extras
                Sess.Exec(CStr(x(0)))
            Next
            If td.IdentitySql() IsNot Nothing Then Sess.Exec(td.IdentitySql())
            For Each k In fks
                Dim bad As List(Of Object())
                Try
                    bad = Sess.Rows("PRAGMA " & sch & ".foreign_key_check(" & Q(td.Name) & ")")
                Catch ex As SqliteException
                    Throw New SqlServerException(1776, "There are no primary or candidate keys in the referenced table '" & k.RefTable & "' that match the referencing column list in the foreign key '" & k.Name & "'.")
                End Try
                If bad.Any(Function(r) CStr(r(2)).Equals(k.RefTable, StringComparison.OrdinalIgnoreCase)) Then
                    Throw New SqlServerException(547, "ALTER TABLE statement conflicted with COLUMN FOREIGN KEY constraint '" & k.Name & "'. The conflict occurred in database '" & Sess.Database & "', table '" & k.RefTable & "', column '" & RefCol(k) & "'.")
                End If
            Next
            Sess.Exec("COMMIT")
        Catch
            Sess.Exec("ROLLBACK")
            Throw
        Finally
            Sess.Exec("PRAGMA legacy_alter_table=OFF")
            Sess.Exec("PRAGMA foreign_keys=ON")
        End Try
    End Sub

    ''' <summary>The referenced column of a foreign key (its first), for the messages.</summary>
    Private Function RefCol(k As KeyDef) As String
        If k.RefCols.Count > 0 Then Return k.RefCols(0)
        Dim p = Sess.LoadTable(k.RefTable)
        Dim pk = p?.Keys.FirstOrDefault(Function(x) x.Kind = "PK")
        Return If(pk IsNot Nothing, pk.Cols(0), k.Cols(0))
    End Function

End Class
