' Z_Export.Export: writes a grid's cells to an Excel file (MdlsPoblic.MDL_Excell_Fill_Data).
Imports System.IO
Imports System.Text

Namespace Z_Export

    Public Class Export

        ''' <summary>
        ''' Writes Table (rows, columns) as an Excel 2003 XML sheet (SpreadsheetML, UTF-8, right to
        ''' left), which Excel and LibreOffice open as a sheet. Returns True when the file is written.
        ''' </summary>
        Public Function Export_To_Excel(ByVal Table As String(,), ByVal FileName As String) As Boolean
            On Error GoTo ErrorHandler
            Dim Sb As New StringBuilder
            Dim X, Y As Integer

            Sb.AppendLine("<?xml version=""1.0"" encoding=""utf-8""?>")
            Sb.AppendLine("<?mso-application progid=""Excel.Sheet""?>")
            Sb.AppendLine("<Workbook xmlns=""urn:schemas-microsoft-com:office:spreadsheet"" xmlns:ss=""urn:schemas-microsoft-com:office:spreadsheet"" xmlns:x=""urn:schemas-microsoft-com:office:excel"">")
            Sb.AppendLine(" <Worksheet ss:Name=""Sheet1"">")
            Sb.AppendLine("  <Table>")
            For X = 0 To Table.GetLength(0) - 1
                Sb.Append("   <Row>")
                For Y = 0 To Table.GetLength(1) - 1
                    Sb.Append(Cell(Table(X, Y)))
                Next Y
                Sb.AppendLine("</Row>")
            Next X
            Sb.AppendLine("  </Table>")
            Sb.AppendLine("  <WorksheetOptions xmlns=""urn:schemas-microsoft-com:office:excel""><DisplayRightToLeft/></WorksheetOptions>")
            Sb.AppendLine(" </Worksheet>")
            Sb.AppendLine("</Workbook>")

            File.WriteAllText(FileName, Sb.ToString, New UTF8Encoding(False))
            Return True
ErrorHandler:
            Mdl_MSGX(Nothing, "Export_To_Excel", True)
            Return False
        End Function

        ' A number stays a number; anything else is text.
        Private Function Cell(ByVal Value As String) As String
            Dim D As Double
            If Value Is Nothing Then Value = ""
            If Value <> "" And Not (Value.Length > 1 And Value.StartsWith("0") And Not Value.StartsWith("0.")) And _
               Double.TryParse(Value, Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, D) Then
                Return "<Cell><Data ss:Type=""Number"">" & D.ToString("R", Globalization.CultureInfo.InvariantCulture) & "</Data></Cell>"
            End If
            Return "<Cell><Data ss:Type=""String"">" & Security.SecurityElement.Escape(Value) & "</Data></Cell>"
        End Function

    End Class

End Namespace
