' Stands in for SQL Server: reading and writing the data of TDS messages (MS-TDS, TDS 7.4), little-endian.
Public Module Tds
    ''' <summary>The server collation Arabic_CI_AS (LCID 0x0401, code page 1256): the client encodes varchar parameters with it.</summary>
    Public ReadOnly Collation As Byte() = {&H1, &H4, &HD0, &H0, &H0}
    Public ReadOnly AnsiEncoding As Encoding = Encoding.GetEncoding(1256)
    Public ReadOnly DateTimeBase As New Date(1900, 1, 1)

    Public Const TokenDone As Byte = &HFD
    Public Const TokenDoneProc As Byte = &HFE
    Public Const TokenDoneInProc As Byte = &HFF
    Public Const DoneMore As Integer = &H1
    Public Const DoneError As Integer = &H2
    Public Const DoneCount As Integer = &H10
    Public Const DoneAttention As Integer = &H20
End Module

''' <summary>Reads a request message: the LOGIN7 fields, the SQL batch text, RPC parameters.</summary>
Public Class TdsReader
    Private ReadOnly data As Byte()
    Public Pos As Integer

    Public Sub New(data As Byte())
        Me.data = data
    End Sub

    Public ReadOnly Property AtEnd As Boolean
        Get
            Return Pos >= data.Length
        End Get
    End Property

    Public Function Peek() As Byte
        Return data(Pos)
    End Function

    Public Function U8() As Byte
        Pos += 1
        Return data(Pos - 1)
    End Function

    Public Function U16() As Integer
        Pos += 2
        Return BitConverter.ToUInt16(data, Pos - 2)
    End Function

    Public Function I32() As Integer
        Pos += 4
        Return BitConverter.ToInt32(data, Pos - 4)
    End Function

    Public Function U32() As UInteger
        Pos += 4
        Return BitConverter.ToUInt32(data, Pos - 4)
    End Function

    Public Function I64() As Long
        Pos += 8
        Return BitConverter.ToInt64(data, Pos - 8)
    End Function

    Public Function Bytes(count As Integer) As Byte()
        Dim b(count - 1) As Byte
        Buffer.BlockCopy(data, Pos, b, 0, count)
        Pos += count
        Return b
    End Function

    Public Function Unicode(chars As Integer) As String
        Pos += chars * 2
        Return Encoding.Unicode.GetString(data, Pos - chars * 2, chars * 2)
    End Function

    Public Function BVarChar() As String
        Return Unicode(U8())
    End Function

    ''' <summary>ALL_HEADERS in front of a SQL batch or RPC request: its total length counts itself.</summary>
    Public Sub SkipAllHeaders()
        ' The headers are skipped unread, so a transaction descriptor sent by the client plays no
        ' part here, unlike in SQL Server, which ties the request to that transaction.
        Dim total = I32()
        Pos += total - 4
    End Sub

    ''' <summary>Little-endian unsigned integer of 1 to 8 bytes.</summary>
    Private Function Unsigned(count As Integer) As Long
        Dim v As Long = 0
        For i = count - 1 To 0 Step -1
            v = (v << 8) Or data(Pos + i)
        Next
        Pos += count
        Return v
    End Function

    ''' <summary>A USHORT-length value (0xFFFF: NULL). Nothing for NULL.</summary>
    Private Function ShortLenBytes() As Byte()
        Dim n = U16()
        If n = &HFFFF Then Return Nothing
        Return Bytes(n)
    End Function

    ''' <summary>A PLP value: ULONGLONG total length (all ones: NULL), chunks with a ULONG length, a zero chunk. Nothing for NULL.</summary>
    Private Function Plp() As Byte()
        If I64() = -1 Then Return Nothing
        Dim ms As New MemoryStream
        Do
            Dim n = I32()
            If n = 0 Then Exit Do
            ms.Write(data, Pos, n)
            Pos += n
        Loop
        Return ms.ToArray()
    End Function

    ''' <summary>TYPE_INFO and value of an RPC parameter, as the .NET value SqlParam carries (DBNull.Value for NULL).</summary>
    Public Function Value() As Object
        Dim type = U8()
        Dim n As Integer
        Dim raw As Byte()
        Select Case type
            Case &H26 ' INTN
                U8()
                n = U8()
                Select Case n
                    Case 0 : Return DBNull.Value
                    Case 1 : Return CInt(U8())
                    Case 2 : Return CInt(BitConverter.ToInt16(Bytes(2), 0))
                    Case 4 : Return I32()
                    Case Else : Return I64()
                End Select
            Case &H68 ' BITN
                U8()
                If U8() = 0 Then Return DBNull.Value
                Return U8() <> 0
            Case &H6D ' FLTN
                U8()
                n = U8()
                If n = 0 Then Return DBNull.Value
                If n = 4 Then Return CDbl(BitConverter.ToSingle(Bytes(4), 0))
                Return BitConverter.ToDouble(Bytes(8), 0)
            Case &H6A, &H6C ' DECIMALN, NUMERICN
                U8()
                U8()
                Dim scale = U8()
                n = U8()
                If n = 0 Then Return DBNull.Value
                Dim positive = (U8() = 1)
                Dim b(15) As Byte
                Buffer.BlockCopy(Bytes(n - 1), 0, b, 0, n - 1)
                Return New Decimal(BitConverter.ToInt32(b, 0), BitConverter.ToInt32(b, 4), BitConverter.ToInt32(b, 8), Not positive, scale)
            Case &H6E ' MONEYN
                U8()
                n = U8()
                If n = 0 Then Return DBNull.Value
                If n = 4 Then Return CDec(I32()) / 10000D
                Dim high As Long = I32()
                Return CDec((high << 32) Or U32()) / 10000D
            Case &H6F ' DATETIMN
                U8()
                n = U8()
                If n = 0 Then Return DBNull.Value
                If n = 4 Then
                    Dim days = U16()
                    Return DateTimeBase.AddDays(days).AddMinutes(U16())
                End If
                Dim d = I32()
                Return DateTimeBase.AddDays(d).AddMilliseconds(Math.Round(U32() * 10.0 / 3.0))
            Case &H28 ' DATE
                If U8() = 0 Then Return DBNull.Value
                Return New Date(1, 1, 1).AddDays(Unsigned(3))
            Case &H2A ' DATETIME2
                Dim scale = U8()
                n = U8()
                If n = 0 Then Return DBNull.Value
                Dim time = Unsigned(n - 3)
                For i = scale To 6
                    time *= 10
                Next
                Return New Date(1, 1, 1).AddDays(Unsigned(3)).AddTicks(time)
            Case &HE7, &HEF, &HA7, &HAF ' NVARCHAR, NCHAR, VARCHAR, CHAR
                Dim max = U16()
                ' The collation is skipped, and VARCHAR and CHAR values are always decoded with
                ' code page 1256, as TEXT values below are; SQL Server uses the code page of the
                ' collation sent with the parameter.
                Bytes(5) ' collation
                raw = If(max = &HFFFF, Plp(), ShortLenBytes())
                If raw Is Nothing Then Return DBNull.Value
                Return If(type = &HE7 OrElse type = &HEF, Encoding.Unicode, AnsiEncoding).GetString(raw)
            Case &HA5, &HAD ' VARBINARY, BINARY
                Dim max = U16()
                raw = If(max = &HFFFF, Plp(), ShortLenBytes())
                If raw Is Nothing Then Return DBNull.Value
                Return raw
            Case &H63, &H23 ' NTEXT, TEXT
                I32()
                Bytes(5)
                n = I32()
                If n = -1 Then Return DBNull.Value
                Return If(type = &H63, Encoding.Unicode, AnsiEncoding).GetString(Bytes(n))
            Case &H22 ' IMAGE
                I32()
                n = I32()
                If n = -1 Then Return DBNull.Value
                Return Bytes(n)
            ' Types with no case here, such as UNIQUEIDENTIFIER, TIME, DATETIMEOFFSET or XML, fail
            ' with error 8009, while SQL Server accepts them as RPC parameters.
            Case Else
                Throw New SqlServerException(8009, "The incoming tabular data stream (TDS) remote procedure call (RPC) protocol stream is incorrect. Data type 0x" & type.ToString("X2") & " is unknown.")
        End Select
    End Function
End Class

''' <summary>Builds a response message: tokens one after the other.</summary>
Public Class TdsWriter
    Private ReadOnly ms As New MemoryStream

    Public Function ToArray() As Byte()
        Return ms.ToArray()
    End Function

    Public Sub U8(v As Integer)
        ms.WriteByte(CByte(v And &HFF))
    End Sub

    Public Sub U16(v As Integer)
        U8(v)
        U8(v >> 8)
    End Sub

    Public Sub I32(v As Integer)
        Bytes(BitConverter.GetBytes(v))
    End Sub

    Public Sub I64(v As Long)
        Bytes(BitConverter.GetBytes(v))
    End Sub

    Public Sub Bytes(b As Byte())
        ms.Write(b, 0, b.Length)
    End Sub

    Public Sub BVarChar(s As String)
        If s.Length > 255 Then s = s.Substring(0, 255)
        U8(s.Length)
        Bytes(Encoding.Unicode.GetBytes(s))
    End Sub

    Public Sub UsVarChar(s As String)
        U16(s.Length)
        Bytes(Encoding.Unicode.GetBytes(s))
    End Sub

    ''' <summary>A token whose data starts with its USHORT length.</summary>
    Private Sub Token(type As Byte, body As TdsWriter)
        Dim b = body.ToArray()
        U8(type)
        U16(b.Length)
        Bytes(b)
    End Sub

    Public Sub EnvChange(type As Byte, newValue As String, oldValue As String)
        Dim body As New TdsWriter
        body.U8(type)
        body.BVarChar(newValue)
        body.BVarChar(oldValue)
        Token(&HE3, body)
    End Sub

    Public Sub EnvChange(type As Byte, newValue As Byte(), oldValue As Byte())
        Dim body As New TdsWriter
        body.U8(type)
        body.U8(newValue.Length)
        body.Bytes(newValue)
        body.U8(oldValue.Length)
        body.Bytes(oldValue)
        Token(&HE3, body)
    End Sub

    ''' <summary>LOGINACK for TDS 7.4 (SQL Server 2012 and later).</summary>
    Public Sub LoginAck()
        Dim body As New TdsWriter
        body.U8(1) ' SQL_TSQL
        body.Bytes(New Byte() {&H74, 0, 0, &H4})
        body.BVarChar("Microsoft SQL Server")
        body.Bytes(New Byte() {14, 0, &HF, &HA0}) ' 14.0.4000
        Token(&HAD, body)
    End Sub

    Public Sub ErrorToken(number As Integer, state As Byte, severity As Byte, message As String)
        Dim body As New TdsWriter
        body.I32(number)
        body.U8(state)
        body.U8(severity)
        body.UsVarChar(message)
        body.BVarChar(Environment.MachineName)
        ' The procedure name is always empty and the line number always 1; SQL Server reports the
        ' procedure and the line of the failing statement.
        body.BVarChar("")
        body.I32(1)
        Token(&HAA, body)
    End Sub

    Public Sub ReturnStatus(value As Integer)
        U8(&H79)
        I32(value)
    End Sub

    Public Sub Done(token As Byte, status As Integer, curCmd As Integer, count As Long)
        U8(token)
        U16(status)
        U16(curCmd)
        I64(count)
    End Sub

    ''' <summary>COLMETADATA and a ROW per row. Text goes as nvarchar(4000), or nvarchar(max) when a value is longer.</summary>
    Public Sub Rows(rs As ResultSet)
        Dim columns = rs.Columns
        Dim isMax(columns.Count - 1) As Boolean
        U8(&H81)
        U16(columns.Count)
        For i = 0 To columns.Count - 1
            I32(0) ' UserType
            ' Every column is marked nullable whatever its definition, while SQL Server sets this
            ' bit from the column's nullability.
            U16(&H9) ' nullable, updatability unknown
            Select Case columns(i).Kind
                Case ColumnKind.Int : U8(&H26) : U8(4)
                Case ColumnKind.BigInt : U8(&H26) : U8(8)
                Case ColumnKind.Float : U8(&H6D) : U8(8)
                Case ColumnKind.Bit : U8(&H68) : U8(1)
                Case ColumnKind.DateTime : U8(&H6F) : U8(8)
                Case ColumnKind.Binary : U8(&HA5) : U16(&HFFFF)
                Case Else
                    For Each row In rs.Rows
                        If TypeOf row(i) Is String AndAlso CStr(row(i)).Length > 4000 Then isMax(i) = True : Exit For
                    Next
                    U8(&HE7)
                    U16(If(isMax(i), &HFFFF, 8000))
                    Bytes(Collation)
            End Select
            BVarChar(columns(i).Name)
        Next
        For Each row In rs.Rows
            U8(&HD1)
            For i = 0 To columns.Count - 1
                WriteValue(columns(i).Kind, row(i), isMax(i))
            Next
        Next
    End Sub

    Private Sub WriteValue(kind As ColumnKind, v As Object, isMax As Boolean)
        Dim isNull = v Is Nothing OrElse TypeOf v Is DBNull
        Select Case kind
            Case ColumnKind.Int, ColumnKind.BigInt, ColumnKind.Float, ColumnKind.Bit, ColumnKind.DateTime
                If isNull Then U8(0) : Return
                Select Case kind
                    Case ColumnKind.Int : U8(4) : I32(Convert.ToInt32(v))
                    Case ColumnKind.BigInt : U8(8) : I64(Convert.ToInt64(v))
                    Case ColumnKind.Float : U8(8) : Bytes(BitConverter.GetBytes(Convert.ToDouble(v)))
                    Case ColumnKind.Bit : U8(1) : U8(If(Convert.ToBoolean(v), 1, 0))
                    Case Else : U8(8) : WriteDateTime(Convert.ToDateTime(v))
                End Select
            Case ColumnKind.Binary
                WritePlp(If(isNull, Nothing, CType(v, Byte())))
            Case Else
                Dim b = If(isNull, Nothing, Encoding.Unicode.GetBytes(Convert.ToString(v, Globalization.CultureInfo.InvariantCulture)))
                If isMax Then
                    WritePlp(b)
                ElseIf b Is Nothing Then
                    U16(&HFFFF)
                Else
                    U16(b.Length)
                    Bytes(b)
                End If
        End Select
    End Sub

    Private Sub WritePlp(b As Byte())
        If b Is Nothing Then I64(-1) : Return
        I64(b.Length)
        If b.Length > 0 Then
            I32(b.Length)
            Bytes(b)
        End If
        I32(0)
    End Sub

    ''' <summary>datetime: days since 1900-01-01, then 1/300 seconds since midnight.</summary>
    Private Sub WriteDateTime(d As Date)
        Dim days = (d.Date - DateTimeBase).Days
        Dim threeHundredths = CLng(Math.Round(d.TimeOfDay.TotalMilliseconds * 0.3))
        If threeHundredths >= 300L * 86400 Then days += 1 : threeHundredths = 0
        I32(days)
        I32(CInt(threeHundredths))
    End Sub
End Class
