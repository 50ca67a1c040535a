' Stands in for SQL Server: reads T-SQL text as tokens for the translation to SQLite.
Friend Enum TokKind
    Word    ' keyword or plain name (also #temp)
    Name    ' [bracketed] or "quoted" name
    Str     ' 'text' or N'text'
    Num
    Var     ' @name, @@name
    Op
End Enum

Friend Class Tok
    Public Kind As TokKind
    Public Text As String    ' as written
    Public Value As String   ' the name without its brackets, the text without its quotes, or as written
    Public Pos As Integer    ' where it starts in the batch

    ''' <summary>The keyword in capitals, "" for anything but a plain word.</summary>
    Public ReadOnly Property Up As String
        Get
            Return If(Kind = TokKind.Word, Value.ToUpperInvariant(), "")
        End Get
    End Property

    Public Function IsOp(op As String) As Boolean
        Return Kind = TokKind.Op AndAlso Value = op
    End Function

    Public ReadOnly Property IsName As Boolean
        Get
            Return Kind = TokKind.Word OrElse Kind = TokKind.Name
        End Get
    End Property
End Class

Friend Module Lexer

    Private ReadOnly TwoCharOps As String() = {"<>", "!=", "<=", ">=", "||", "!<", "!>"}

    Function Lex(sql As String) As List(Of Tok)
        Dim r As New List(Of Tok)
        Dim i = 0, n = sql.Length
        While i < n
            Dim c = sql(i), s = i
            Dim nx = If(i + 1 < n, sql(i + 1), ChrW(0))
            If Char.IsWhiteSpace(c) Then i += 1 : Continue While
            If c = "-"c AndAlso nx = "-"c Then
                i = sql.IndexOf(ChrW(10), i) : If i < 0 Then i = n
                Continue While
            End If
            If c = "/"c AndAlso nx = "*"c Then
                i = sql.IndexOf("*/", i + 2, StringComparison.Ordinal) : i = If(i < 0, n, i + 2)
                Continue While
            End If
            Dim t As New Tok With {.Pos = i}
            If c = "'"c OrElse ((c = "N"c OrElse c = "n"c) AndAlso nx = "'"c) Then
                If c <> "'"c Then i += 1
                t.Kind = TokKind.Str : t.Value = ReadQuoted(sql, i, "'"c)
            ElseIf c = "["c Then
                t.Kind = TokKind.Name : t.Value = ReadQuoted(sql, i, "]"c)
            ElseIf c = """"c Then
                t.Kind = TokKind.Name : t.Value = ReadQuoted(sql, i, """"c)
            ElseIf c = "0"c AndAlso (nx = "x"c OrElse nx = "X"c) Then
                t.Kind = TokKind.Num : i += 2
                While i < n AndAlso Uri.IsHexDigit(sql(i)) : i += 1 : End While
            ElseIf Char.IsDigit(c) OrElse (c = "."c AndAlso Char.IsDigit(nx)) Then
                t.Kind = TokKind.Num
                While i < n AndAlso (Char.IsDigit(sql(i)) OrElse sql(i) = "."c) : i += 1 : End While
                If i + 1 < n AndAlso (sql(i) = "e"c OrElse sql(i) = "E"c) AndAlso (Char.IsDigit(sql(i + 1)) OrElse sql(i + 1) = "-"c OrElse sql(i + 1) = "+"c) Then
                    i += 2
                    While i < n AndAlso Char.IsDigit(sql(i)) : i += 1 : End While
                End If
            ElseIf Char.IsLetter(c) OrElse c = "_"c OrElse c = "#"c OrElse c = "@"c Then
                t.Kind = If(c = "@"c, TokKind.Var, TokKind.Word)
                i += 1
                While i < n AndAlso (Char.IsLetterOrDigit(sql(i)) OrElse "_#@$".IndexOf(sql(i)) >= 0 OrElse Char.GetUnicodeCategory(sql(i)) = Globalization.UnicodeCategory.Format) : i += 1 : End While
            Else
                t.Kind = TokKind.Op
                i += If(i + 1 < n AndAlso TwoCharOps.Contains(sql.Substring(i, 2)), 2, 1)
            End If
            t.Text = sql.Substring(s, i - s)
            If t.Value Is Nothing Then t.Value = t.Text
            r.Add(t)
        End While
        Return r
    End Function

    ''' <summary>Reads from the opening quote at i to its closing one; a doubled closing quote stands for itself.</summary>
    Private Function ReadQuoted(sql As String, ByRef i As Integer, close As Char) As String
        Dim sb As New StringBuilder
        i += 1
        While i < sql.Length
            If sql(i) = close Then
                If i + 1 < sql.Length AndAlso sql(i + 1) = close Then
                    sb.Append(close) : i += 2 : Continue While
                End If
                i += 1
                Return sb.ToString()
            End If
            sb.Append(sql(i)) : i += 1
        End While
        If close = "'"c Then Throw New SqlServerException(105, "Unclosed quotation mark after the character string '" & sb.ToString() & "'.")
        Throw New SqlServerException(105, "Unclosed quotation mark before the character string '" & sb.ToString() & "'.")
    End Function

    ''' <summary>A name quoted for SQLite.</summary>
    Function Q(name As String) As String
        Return """" & name.Replace("""", """""") & """"
    End Function

    ''' <summary>A text literal for SQLite.</summary>
    Function Lit(text As String) As String
        Return "'" & text.Replace("'", "''") & "'"
    End Function

End Module
