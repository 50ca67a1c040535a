' Stands in for SQL Server's sqlcmd: runs a script's batches (split by lines holding only GO) and prints each failure.
Imports System.Text.RegularExpressions

Public Module Script
    ''' <summary>Returns how many batches failed.</summary>
    Public Function Run(session As Session, scriptPath As String) As Integer
        Dim failed = 0
        For Each batch In Regex.Split(File.ReadAllText(scriptPath), "^[ \t]*GO[ \t]*\r?$", RegexOptions.Multiline Or RegexOptions.IgnoreCase)
            If batch.Trim() = "" Then Continue For
            Try
                session.Execute(batch, Nothing)
            Catch ex As SqlServerException
                Console.WriteLine("Msg " & ex.Number & ": " & ex.Message)
                failed += 1
            End Try
        Next
        Return failed
    End Function
End Module
