' Stands in for SQL Server: one client connection speaking TDS 7.4 (PRELOGIN, LOGIN7, SQL batch, RPC, attention).
Public Class TdsConnection
    Private ReadOnly catalog As Catalog
    Private ReadOnly client As TcpClient
    Private ReadOnly spid As Integer
    Private stream As NetworkStream
    Private packetSize As Integer = 4096
    Private sess As Session
    Private loginDatabase As String

    Public Sub New(catalog As Catalog, client As TcpClient, spid As Integer)
        Me.catalog = catalog
        Me.client = client
        Me.spid = spid
    End Sub

    Public Sub Run()
        Try
            client.NoDelay = True
            stream = client.GetStream()
            Do
                Dim type, status As Byte
                Dim msg = ReadMessage(type, status)
                If msg Is Nothing Then Exit Do
                If (status And 2) <> 0 Then Continue Do ' the client asked to ignore this message
                Select Case type
                    Case &H12 : Prelogin()
                    Case &H10 : If Not Login(msg) Then Exit Do
                    Case &H1, &H3 : Request(type, status, msg)
                    ' Each request runs to completion before the next read, so an attention is
                    ' only read after the reply has been sent. Here it cancels nothing and is
                    ' simply acknowledged, whereas SQL Server stops the running request.
                    Case &H6
                        Dim w As New TdsWriter
                        w.Done(TokenDone, DoneAttention, 0, 0)
                        Send(w.ToArray())
                    Case Else
                        Dim w As New TdsWriter
                        w.ErrorToken(40000, 1, 16, "The request type 0x" & type.ToString("X2") & " is not supported.")
                        w.Done(TokenDone, DoneError, 0, 0)
                        Send(w.ToArray())
                End Select
            Loop
        Catch ex As IOException
        Catch ex As SocketException
        Catch ex As Exception
            Console.Error.WriteLine("Connection " & spid & ": " & ex.ToString())
        Finally
            If sess IsNot Nothing Then sess.Close()
            client.Close()
        End Try
    End Sub

    ''' <summary>The packets of one message joined; Nothing when the client has gone. Status holds the packets' status bits.</summary>
    Private Function ReadMessage(ByRef type As Byte, ByRef status As Byte) As Byte()
        Dim body As New MemoryStream
        Dim header(7) As Byte
        status = 0
        Do
            If Not ReadFully(header) Then Return Nothing
            type = header(0)
            status = status Or header(1)
            Dim part(header(2) * 256 + header(3) - 9) As Byte
            If Not ReadFully(part) Then Return Nothing
            body.Write(part, 0, part.Length)
        Loop Until (header(1) And 1) <> 0
        Return body.ToArray()
    End Function

    Private Function ReadFully(buffer As Byte()) As Boolean
        Dim pos = 0
        Do While pos < buffer.Length
            Dim n = stream.Read(buffer, pos, buffer.Length - pos)
            If n <= 0 Then Return False
            pos += n
        Loop
        Return True
    End Function

    ''' <summary>Sends a tabular result message in packets of the negotiated size.</summary>
    Private Sub Send(data As Byte())
        Dim pos = 0
        Dim id = 1
        Do
            Dim n = Math.Min(packetSize - 8, data.Length - pos)
            Dim p(n + 7) As Byte
            p(0) = 4
            p(1) = If(pos + n >= data.Length, 1, 0)
            p(2) = CByte((n + 8) >> 8)
            p(3) = CByte((n + 8) And &HFF)
            p(4) = CByte((spid >> 8) And &HFF)
            p(5) = CByte(spid And &HFF)
            p(6) = CByte(id And &HFF)
            Buffer.BlockCopy(data, pos, p, 8, n)
            stream.Write(p, 0, p.Length)
            pos += n
            id += 1
        Loop While pos < data.Length
    End Sub

    ''' <summary>PRELOGIN answer: version 14.0, encryption not supported, no instance, no MARS.</summary>
    Private Sub Prelogin()
        Dim options = New Byte()() {
            New Byte() {14, 0, &HF, &HA0, 0, 0},
            New Byte() {2},
            New Byte() {0},
            New Byte() {0, 0, 0, 0},
            New Byte() {0}}
        Dim w As New TdsWriter
        Dim offset = options.Length * 5 + 1
        For i = 0 To options.Length - 1
            w.U8(i) ' VERSION, ENCRYPTION, INSTOPT, THREADID, MARS
            w.U8(offset >> 8) : w.U8(offset)
            w.U8(0) : w.U8(options(i).Length)
            offset += options(i).Length
        Next
        w.U8(&HFF)
        For Each o In options
            w.Bytes(o)
        Next
        Send(w.ToArray())
    End Sub

    ''' <summary>A string of the LOGIN7 record from its offset/length pair at pos; the password is unscrambled.</summary>
    Private Shared Function LoginText(msg As Byte(), pos As Integer, Optional scrambled As Boolean = False) As String
        Dim offset = BitConverter.ToUInt16(msg, pos)
        Dim b(BitConverter.ToUInt16(msg, pos + 2) * 2 - 1) As Byte
        Buffer.BlockCopy(msg, offset, b, 0, b.Length)
        If scrambled Then
            For i = 0 To b.Length - 1
                Dim x = b(i) Xor &HA5
                b(i) = CByte(((x << 4) Or (x >> 4)) And &HFF)
            Next
        End If
        Return Encoding.Unicode.GetString(b)
    End Function

    Private Function Login(msg As Byte()) As Boolean
        Dim requested = BitConverter.ToInt32(msg, 8)
        Dim user = LoginText(msg, 40)
        Dim password = LoginText(msg, 44, True)
        Dim database = LoginText(msg, 68)
        Dim w As New TdsWriter
        If Not catalog.CheckLogin(user, password) Then
            w.ErrorToken(18456, 1, 14, "Login failed for user '" & user & "'.")
            w.Done(TokenDone, DoneError, 0, 0)
            Send(w.ToArray())
            Return False
        End If
        loginDatabase = If(database = "", "master", database)
        Try
            sess = New Session(catalog, loginDatabase)
        Catch ex As SqlServerException
            w.ErrorToken(ex.Number, ex.State, ex.Severity, ex.Message)
            w.Done(TokenDone, DoneError, 0, 0)
            Send(w.ToArray())
            Return False
        End Try
        Dim size = If(requested < 512, 4096, Math.Min(requested, 32767))
        w.EnvChange(1, sess.Database, "master")
        w.EnvChange(2, "us_english", "")
        w.EnvChange(7, Collation, New Byte() {})
        w.EnvChange(4, size.ToString(), "4096")
        w.LoginAck()
        w.Done(TokenDone, 0, 0, 0)
        Send(w.ToArray())
        packetSize = size
        Return True
    End Function

    ''' <summary>A SQL batch or an RPC request; the reset bits (a pooled connection used again) start a fresh session first.</summary>
    Private Sub Request(type As Byte, status As Byte, msg As Byte())
        Dim w As New TdsWriter
        If (status And &H18) <> 0 Then
            sess.Close()
            sess = New Session(catalog, loginDatabase)
            w.EnvChange(18, New Byte() {}, New Byte() {})
        End If
        Dim r As New TdsReader(msg)
        r.SkipAllHeaders()
        If type = 1 Then
            Execute(w, r.Unicode((msg.Length - r.Pos) \ 2), Nothing, False)
        Else
            Rpc(w, r)
        End If
        Send(w.ToArray())
    End Sub

    ''' <summary>sp_executesql (by name or proc id 10): statement, declaration, then the named parameters.</summary>
    Private Sub Rpc(w As TdsWriter, r As TdsReader)
        Dim nameLength = r.U16()
        Dim procName = "sp_executesql"
        Dim procId = 0
        If nameLength = &HFFFF Then procId = r.U16() Else procName = r.Unicode(nameLength)
        r.U16() ' option flags
        Dim values As New List(Of SqlParam)
        Try
            Do Until r.AtEnd OrElse r.Peek() = &H80 OrElse r.Peek() = &HFF
                Dim p As New SqlParam
                p.Name = r.BVarChar()
                ' The status flags are skipped, so an output parameter is handled as input and no
                ' RETURNVALUE token comes back, whereas SQL Server returns the parameter's final
                ' value.
                r.U8() ' status flags
                p.Value = r.Value()
                values.Add(p)
            Loop
        Catch ex As SqlServerException
            Reply(w, New List(Of StatementResult), ex, True)
            Return
        End Try
        ' Any other procedure, whether named or given by another proc id, gets error 2812 here,
        ' where SQL Server would run it.
        If (procId <> 0 AndAlso procId <> 10) OrElse Not procName.ToLowerInvariant().EndsWith("sp_executesql") OrElse values.Count = 0 Then
            Reply(w, New List(Of StatementResult), New SqlServerException(2812, "Could not find stored procedure '" & If(procId <> 0, procId.ToString(), procName) & "'."), True)
            Return
        End If
        ' The second parameter, which declares the parameters, is dropped, so the values keep the
        ' types they arrived with; SQL Server checks them against that declaration and converts
        ' them to the declared types.
        Execute(w, Convert.ToString(values(0).Value), values.Skip(2).ToList(), True)
    End Sub

    Private Sub Execute(w As TdsWriter, sql As String, params As List(Of SqlParam), inProc As Boolean)
        Dim oldDatabase = sess.Database
        Dim results As List(Of StatementResult)
        Dim failure As SqlServerException = Nothing
        Try
            results = sess.Execute(sql, params)
        Catch ex As SqlServerException
            failure = ex
            results = ex.Done
        Catch ex As Exception
            Console.Error.WriteLine("Connection " & spid & ": " & ex.ToString())
            failure = New SqlServerException(50000, ex.Message)
            results = New List(Of StatementResult)
        End Try
        If sess.Database <> oldDatabase Then w.EnvChange(1, sess.Database, oldDatabase)
        Reply(w, results, failure, inProc)
    End Sub

    ''' <summary>Each statement's result set and DONE with its count; then the error, if any, and the final DONE.</summary>
    Private Sub Reply(w As TdsWriter, results As List(Of StatementResult), failure As SqlServerException, inProc As Boolean)
        If results IsNot Nothing Then
            For Each res In results
                Dim count = res.RowCount
                Dim curCmd = &HC3
                If res.Rows IsNot Nothing AndAlso res.Rows.Columns.Count > 0 Then
                    w.Rows(res.Rows)
                    curCmd = &HC1 ' SELECT
                    If count < 0 Then count = res.Rows.Rows.Count
                End If
                w.Done(If(inProc, TokenDoneInProc, TokenDone), DoneMore Or If(count >= 0, DoneCount, 0), curCmd, Math.Max(count, 0))
            Next
        End If
        Dim status = 0
        If failure IsNot Nothing Then
            w.ErrorToken(failure.Number, failure.State, failure.Severity, failure.Message)
            status = DoneError
        End If
        If inProc Then
            w.ReturnStatus(If(failure Is Nothing, 0, 1))
            w.Done(TokenDoneProc, status, &HE0, 0)
        Else
            w.Done(TokenDone, status, 0, 0)
        End If
    End Sub
End Class
