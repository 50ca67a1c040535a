' Stands in for SQL Server: what a batch hands back to the TDS layer.
Public Enum ColumnKind
    Int        ' Integer (SQL int)
    BigInt     ' Long
    Float      ' Double
    Bit        ' Boolean
    Text       ' String (sent as nvarchar)
    Binary     ' Byte() (image / varbinary(max))
    DateTime   ' Date
End Enum
Public Class ResultColumn
    Public Name As String
    Public Kind As ColumnKind
End Class
Public Class ResultSet
    Public Columns As New List(Of ResultColumn)
    Public Rows As New List(Of Object())   ' each value DBNull.Value or of the column kind's .NET type
End Class
Public Class StatementResult
    Public Rows As ResultSet            ' Nothing when the statement returns no result set
    Public RowCount As Integer = -1     ' rows affected; -1 when none is reported
End Class
Public Class SqlServerException
    Inherits Exception
    Public Number As Integer
    Public Severity As Byte = 16
    Public State As Byte = 1
    Public Done As New List(Of StatementResult)   ' results of the statements of the batch that ran before the error
    Public Sub New(number As Integer, message As String, Optional severity As Byte = 16)
        MyBase.New(message) : Me.Number = number : Me.Severity = severity
    End Sub
End Class
Public Class SqlParam
    Public Name As String    ' with its @, as sent ("@imagefield")
    Public Value As Object   ' DBNull.Value, Integer, Long, Double, Decimal, Boolean, String, Byte(), Date
End Class
