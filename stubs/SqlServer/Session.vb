' Stands in for SQL Server: one client connection. It holds one SQLite connection of its own (so #temp
' tables are private to it and die with it) and runs T-SQL batches through the translation.
Imports System.Globalization
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Public Class Session
    Private ReadOnly Cat As Catalog
    Private Conn As SqliteConnection
    Private DbName As String
    Private DbFile As String   ' Nothing for master, which is the catalog itself
    Private InTran As Boolean  ' a BEGIN TRAN not yet committed or rolled back

    Public Sub New(catalog As Catalog, database As String)
        Cat = catalog
        Use(If(String.IsNullOrEmpty(database), "master", database), 4060)
    End Sub

    Private Sub New(catalog As Catalog, name As String, file As String)
        Cat = catalog
        Open(name, file)
    End Sub

    ''' <summary>Script mode: the database in this file (created when missing), attached or not.</summary>
    Public Shared Function ForFile(catalog As Catalog, path As String) As Session
        Dim file = Catalog.FullPath(path)
        IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(file))
        Dim name = catalog.NameForFile(file)
        If name Is Nothing Then name = Regex.Replace(IO.Path.GetFileNameWithoutExtension(file), "_Data$", "", RegexOptions.IgnoreCase)
        Return New Session(catalog, name, file)
    End Function

    Public ReadOnly Property Database As String
        Get
            Return DbName
        End Get
    End Property

    ''' <summary>Opens another database of the catalog (USE, and the login's database).</summary>
    Friend Sub Use(name As String, Optional number As Integer = 911)
        If name.Equals(DbName, StringComparison.OrdinalIgnoreCase) Then Return
        ' master is an in-memory SQLite database here, so anything created in it is lost when the
        ' session closes or switches database, unlike SQL Server's master, which persists.
        If name.Equals("master", StringComparison.OrdinalIgnoreCase) Then Open("master", Nothing) : Return
        Dim canonical As String = Nothing
        Dim file = Cat.Find(name, canonical)
        If file Is Nothing OrElse Not IO.File.Exists(file) Then
            If number = 4060 Then Throw New SqlServerException(4060, "Cannot open database """ & name & """ requested by the login. The login failed.", 11)
            Throw New SqlServerException(911, "Database '" & name & "' does not exist. Make sure that the name is entered correctly.")
        End If
        Open(canonical, file)
    End Sub

    Private Sub Open(name As String, file As String)
        Close()
        Conn = New SqliteConnection("Data Source=" & If(file, ":memory:") & ";Version=3;Pooling=False")
        Conn.Open()
        DbName = name : DbFile = file
        Exec("PRAGMA foreign_keys=ON")
        Exec("PRAGMA busy_timeout=10000")
        ' Stored procedures and functions keep their text here.
        Exec("CREATE TABLE IF NOT EXISTS main.__tsql_modules (name TEXT PRIMARY KEY COLLATE NOCASE, xtype TEXT, definition TEXT)")
        Exec("CREATE TEMP TABLE sysdatabases (name TEXT COLLATE NOCASE, filename TEXT, dbid INTEGER)")
        Const kind = "CASE type WHEN 'table' THEN 'U' ELSE 'V' END"
        Const own = " WHERE type IN ('table','view') AND name NOT LIKE 'sqlite!_%' ESCAPE '!' AND name NOT LIKE '!_!_%' ESCAPE '!' AND name NOT IN ('sysobjects','sysdatabases')"
        ' This sysobjects lists only tables (U), views (V) and stored modules, while SQL Server's
        ' also lists constraints, triggers and system objects and keeps #temp tables in tempdb
        ' rather than in the current database.
        Exec("CREATE TEMP VIEW sysobjects AS " &
             "SELECT rowid AS id, rowid AS object_id, name COLLATE NOCASE AS name, " & kind & " AS xtype, " & kind & " AS type FROM main.sqlite_master" & own &
             " UNION ALL SELECT -rowid, -rowid, name COLLATE NOCASE, " & kind & ", " & kind & " FROM temp.sqlite_master" & own &
             " UNION ALL SELECT 1000000 + rowid, 1000000 + rowid, name, xtype, xtype FROM main.__tsql_modules")
    End Sub

    ''' <summary>Runs a whole batch; params are sp_executesql's (Nothing for a plain batch).</summary>
    Public Function Execute(sql As String, params As List(Of SqlParam)) As List(Of StatementResult)
        Dim results As New List(Of StatementResult)
        Dim scope As New Scope
        If params IsNot Nothing Then
            For Each p In params
                scope.Add(p.Name, Nothing, p.Value)
            Next
        End If
        Try
            Call New Batch(Me, sql, scope, results).Run()
        Catch ex As SqlServerException
            ex.Done.AddRange(results)
            ' Every error ends the batch and, as under SET XACT_ABORT ON, rolls back an open transaction.
            If InTran Then Tran("ROLLBACK")
            Throw
        End Try
        Return results
    End Function

    Public Sub Close()
        If Conn IsNot Nothing Then Conn.Dispose() : Conn = Nothing
    End Sub

    ' ---- SQLite ----

    ''' <summary>A command for translated T-SQL, with the variables it uses bound.</summary>
    Friend Function Command(sql As String, vars As Scope, used As IEnumerable(Of String)) As SqliteCommand
        If sql.IndexOf("sysdatabases", StringComparison.OrdinalIgnoreCase) >= 0 Then FillSysDatabases()
        Dim cmd = Raw(sql)
        For Each n In used
            cmd.Parameters.AddWithValue(n, ToSqlite(vars.Value(n)))
        Next
        Return cmd
    End Function

    ''' <summary>A command with its arguments bound to @p0, @p1, ...</summary>
    Private Function Raw(sql As String, ParamArray args() As Object) As SqliteCommand
        Dim cmd = Conn.CreateCommand()
        cmd.CommandText = sql
        For k = 0 To args.Length - 1
            cmd.Parameters.AddWithValue("@p" & k, ToSqlite(args(k)))
        Next
        Return cmd
    End Function

    ''' <summary>BEGIN TRAN, COMMIT or ROLLBACK; no nesting.</summary>
    Friend Sub Tran(verb As String)
        ' A second BEGIN, or a COMMIT or ROLLBACK with no open transaction, is silently ignored
        ' here, whereas SQL Server nests BEGIN TRAN and raises errors 3902 and 3903 for an
        ' unmatched COMMIT or ROLLBACK.
        If (verb = "BEGIN") <> InTran Then Exec(verb) : InTran = Not InTran
    End Sub

    Friend Function Exec(sql As String, ParamArray args() As Object) As Integer
        Using cmd = Raw(sql, args)
            Return cmd.ExecuteNonQuery()
        End Using
    End Function

    Friend Function Rows(sql As String, ParamArray args() As Object) As List(Of Object())
        Dim r As New List(Of Object())
        Using cmd = Raw(sql, args), rd = cmd.ExecuteReader()
            While rd.Read()
                Dim row(rd.FieldCount - 1) As Object
                rd.GetValues(row)
                r.Add(row)
            End While
        End Using
        Return r
    End Function

    Friend Function Scalar(sql As String, ParamArray args() As Object) As Object
        Dim r = Rows(sql, args)
        Return If(r.Count = 0 OrElse r(0)(0) Is DBNull.Value, Nothing, r(0)(0))
    End Function

    Friend Shared Function ToSqlite(v As Object) As Object
        If v Is Nothing OrElse v Is DBNull.Value Then Return DBNull.Value
        If TypeOf v Is Boolean Then Return If(CBool(v), 1L, 0L)
        ' Dates are stored only to the whole second, and decimals become doubles, so fractions of
        ' a second and exact decimal digits that SQL Server keeps are lost.
        If TypeOf v Is Date Then Return CDate(v).ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture)
        If TypeOf v Is Decimal OrElse TypeOf v Is Single Then Return Convert.ToDouble(v)
        If TypeOf v Is Integer OrElse TypeOf v Is Short OrElse TypeOf v Is Byte Then Return Convert.ToInt64(v)
        Return v
    End Function

    ' ---- what the translation asks about the database ----

    ''' <summary>A table as its CREATE TABLE says (temp first, as name lookup does), Nothing when there is none.</summary>
    Friend Function LoadTable(name As String) As TableDef
        For Each sch In {"temp", "main"}
            Dim sql = Scalar("SELECT sql FROM " & sch & ".sqlite_master WHERE type = 'table' AND name = @p0 COLLATE NOCASE", name)
            If sql IsNot Nothing Then Return New Batch(Me, CStr(sql), Nothing, Nothing).ReadTable(sch = "temp")
        Next
        Return Nothing
    End Function

    Friend Function Exists(name As String, type As String) As Boolean
        Return Convert.ToInt64(Scalar("SELECT (SELECT count(*) FROM main.sqlite_master WHERE type = @p1 AND name = @p0 COLLATE NOCASE) + (SELECT count(*) FROM temp.sqlite_master WHERE type = @p1 AND name = @p0 COLLATE NOCASE)", name, type)) > 0
    End Function

    ''' <summary>Whether some table has a text column of that name (for "+" between texts).</summary>
    Friend Function IsTextColumn(name As String) As Boolean
        For Each sch In {"temp", "main"}
            Dim ty = Scalar("SELECT p.type FROM " & sch & ".sqlite_master m JOIN pragma_table_info(m.name, '" & sch & "') p WHERE m.type = 'table' AND p.name = @p0 COLLATE NOCASE", name)
            If ty IsNot Nothing Then Return Regex.IsMatch(CStr(ty), "char|text", RegexOptions.IgnoreCase)
        Next
        Return False
    End Function

    ' ---- master ----

    Private Sub FillSysDatabases()
        Exec("DELETE FROM temp.sysdatabases")
        Dim id = 0
        For Each n In {"master", "tempdb", "model", "msdb"}
            id += 1
            ' The four system databases get a NULL filename here, while SQL Server's sysdatabases
            ' gives each of them its file path.
            Exec("INSERT INTO temp.sysdatabases VALUES (@p0, NULL, @p1)", n, id)
        Next
        For Each kv In Cat.List()
            id += 1
            Exec("INSERT INTO temp.sysdatabases VALUES (@p0, @p1, @p2)", kv.Key, kv.Value, id)
        Next
    End Sub

    Friend Sub Attach(name As String, file As String)
        If name Is Nothing OrElse file Is Nothing Then Throw New SqlServerException(201, "Procedure or function 'sp_attach_db' expects parameter '" & If(name Is Nothing, "@dbname", "@filename1") & "', which was not supplied.")
        Cat.Attach(name, file)
    End Sub

    ''' <summary>BACKUP DATABASE: a consistent copy of the database file at path.</summary>
    Friend Sub Backup(db As String, path As String)
        Dim target = Catalog.FullPath(path)
        Dim file = If(db.Equals(DbName, StringComparison.OrdinalIgnoreCase), DbFile, Cat.Find(db, Nothing))
        If file Is Nothing Then Throw New SqlServerException(911, "Database '" & db & "' does not exist. Make sure that the name is entered correctly.")
        Try
            ' The file is overwritten even when the statement does not say WITH INIT, while SQL
            ' Server's default, NOINIT, appends the new backup set to the existing file.
            If IO.File.Exists(target) Then IO.File.Delete(target)   ' WITH INIT
            If file = DbFile Then
                Exec("VACUUM INTO " & Lit(target))
            Else
                Using c As New SqliteConnection("Data Source=" & file & ";Version=3;Pooling=False"), cmd = c.CreateCommand()
                    c.Open()
                    cmd.CommandText = "VACUUM INTO " & Lit(target)
                    cmd.ExecuteNonQuery()
                End Using
            End If
        Catch ex As Exception When TypeOf ex Is IO.IOException OrElse TypeOf ex Is UnauthorizedAccessException OrElse TypeOf ex Is SqliteException
            ' Every failure is reported as operating system error 3, whatever its real cause,
            ' while SQL Server reports the actual operating system error.
            Throw New SqlServerException(3201, "Cannot open backup device '" & path & "'. Operating system error 3(The system cannot find the path specified.).")
        End Try
    End Sub

    ' ---- result sets ----

    Friend Shared Function ReadRows(r As SqliteDataReader) As ResultSet
        Dim rs As New ResultSet, n = r.FieldCount
        Dim kinds(n - 1) As ColumnKind?
        For i = 0 To n - 1
            Dim name = r.GetName(i)
            rs.Columns.Add(New ResultColumn With {.Name = If(name.StartsWith("__col"), "", name)})
            kinds(i) = KindOfType(r.GetDataTypeName(i))
        Next
        While r.Read()
            Dim row(n - 1) As Object
            For i = 0 To n - 1
                Try
                    row(i) = r.GetValue(i)
                Catch ex As FormatException
                    row(i) = DBNull.Value
                End Try
            Next
            rs.Rows.Add(row)
        End While
        For i = 0 To n - 1
            Dim k = If(kinds(i), KindOfValues(rs.Rows, i))
            rs.Columns(i).Kind = k
            For Each row In rs.Rows
                row(i) = AsKind(row(i), k)
            Next
        Next
        Return rs
    End Function

    ''' <summary>The kind of a declared column type; Nothing for an expression (no declared type).</summary>
    Private Shared Function KindOfType(decl As String) As ColumnKind?
        Select Case Regex.Match(If(decl, "").ToLowerInvariant(), "^[a-z]+").Value
            Case "int", "integer", "smallint", "tinyint" : Return ColumnKind.Int
            Case "bigint" : Return ColumnKind.BigInt
            Case "bit" : Return ColumnKind.Bit
            ' uniqueidentifier columns go out as text, and money, decimal and numeric columns go
            ' out as float, rather than as SQL Server's own uniqueidentifier, money and decimal
            ' types.
            Case "char", "varchar", "nchar", "nvarchar", "text", "ntext", "sysname", "uniqueidentifier" : Return ColumnKind.Text
            Case "image", "varbinary", "binary", "blob" : Return ColumnKind.Binary
            Case "datetime", "smalldatetime", "date", "datetime2" : Return ColumnKind.DateTime
            Case "float", "real", "money", "smallmoney", "decimal", "numeric", "double" : Return ColumnKind.Float
        End Select
        Return Nothing
    End Function

    ''' <summary>The kind of an expression column, from its values (numbers widen; mixed kinds are text).</summary>
    Private Shared Function KindOfValues(rows As List(Of Object()), i As Integer) As ColumnKind
        Dim k As ColumnKind? = Nothing
        For Each row In rows
            Dim v = row(i), vk As ColumnKind
            If v Is DBNull.Value Then Continue For
            If TypeOf v Is Long OrElse TypeOf v Is Integer Then
                vk = If(Convert.ToInt64(v) > Integer.MaxValue OrElse Convert.ToInt64(v) < Integer.MinValue, ColumnKind.BigInt, ColumnKind.Int)
            ElseIf TypeOf v Is Double Then
                vk = ColumnKind.Float
            ElseIf TypeOf v Is Byte() Then
                vk = ColumnKind.Binary
            Else
                vk = ColumnKind.Text
            End If
            If k Is Nothing OrElse k.Value = vk Then
                k = vk
            ElseIf k.Value <= ColumnKind.Float AndAlso vk <= ColumnKind.Float Then
                k = CType(Math.Max(CInt(k.Value), CInt(vk)), ColumnKind)
            Else
                k = ColumnKind.Text
            End If
        Next
        Return If(k, ColumnKind.Text)
    End Function

    Private Shared Function AsKind(v As Object, k As ColumnKind) As Object
        If v Is Nothing OrElse v Is DBNull.Value Then Return DBNull.Value
        Dim inv = CultureInfo.InvariantCulture
        Try
            Select Case k
                Case ColumnKind.Int : Return Convert.ToInt32(v, inv)
                Case ColumnKind.BigInt : Return Convert.ToInt64(v, inv)
                Case ColumnKind.Float : Return Convert.ToDouble(v, inv)
                Case ColumnKind.Bit : Return If(TypeOf v Is Boolean, v, Convert.ToInt64(v, inv) <> 0)
                Case ColumnKind.Text : Return If(TypeOf v Is Byte(), Encoding.UTF8.GetString(CType(v, Byte())), Convert.ToString(v, inv))
                Case ColumnKind.Binary : Return If(TypeOf v Is Byte(), v, Encoding.UTF8.GetBytes(Convert.ToString(v, inv)))
                Case ColumnKind.DateTime : Return If(TypeOf v Is Date, v, Date.Parse(Convert.ToString(v, inv), inv))
            End Select
        Catch ex As Exception When TypeOf ex Is FormatException OrElse TypeOf ex Is OverflowException OrElse TypeOf ex Is InvalidCastException
        End Try
        Return DBNull.Value
    End Function

End Class
