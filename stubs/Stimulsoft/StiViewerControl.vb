' Stands in for Stimulsoft.Report.Viewer.StiViewerControl, the report viewer (draws the rendered tables as plain text grids).
Imports Stimulsoft.Report.Components

Namespace Stimulsoft.Report.Viewer

    Public Enum StiPageViewMode
        SinglePage = 0
    End Enum

    ''' <summary>
    ''' Shows the rendered report on a scrolling white page: its alias as the title, then each
    ''' table's name, a header row with its column names and its rows, laid out right to left.
    ''' The toolbar's close button raises Close.
    ''' </summary>
    Public Class StiViewerControl
        Inherits UserControl

        Public Event Close As EventHandler

        Private xReport As StiReport
        Private ReadOnly Bar As New ToolStrip
        Private ReadOnly Page As New StiPage

        ''' <summary>
        ''' PageViewMode is stored but never read in this stub, so every value shows the same
        ''' scrolling page, unlike Stimulsoft's viewer, where it switches between single-page,
        ''' continuous and multi-page views.
        ''' </summary>
        Public Property PageViewMode() As StiPageViewMode
        ''' <summary>
        ''' ShowZoom is also stored and ignored here, and the toolbar only ever holds the close
        ''' button, whereas Stimulsoft's viewer uses it to show or hide its zoom control.
        ''' </summary>
        Public Property ShowZoom() As Boolean = True

        Public Sub New()
            Page.Dock = DockStyle.Fill
            Bar.Dock = DockStyle.Top
            Dim cmdClose As New ToolStripButton("بستن", Nothing, Sub(s As Object, e As EventArgs) RaiseEvent Close(Me, e))
            cmdClose.Alignment = ToolStripItemAlignment.Right
            Bar.Items.Add(cmdClose)
            Controls.Add(Page)
            Controls.Add(Bar)
        End Sub

        Public Property Report() As StiReport
            Get
                Return xReport
            End Get
            Set(ByVal value As StiReport)
                xReport = value
                If value Is Nothing Then
                    Page.Show(Nothing, Nothing)
                Else
                    Page.Show(value.ReportAlias, value.RenderedTables)
                End If
            End Set
        End Property

        ''' <summary>The columns of each table narrower than the page widen to fill it.</summary>
        Public Sub SetZoomPageWidth()
            ' Unlike Stimulsoft's viewer, which scales the whole page so that its width fills the
            ' control, this stub changes no font size; it only stretches the columns of tables
            ' narrower than the page.
            Page.PageWidth = True
        End Sub
    End Class

    ''' <summary>The scrolling page the viewer draws the report on.</summary>
    Friend Class StiPage
        Inherits Panel

        Private Const Edge As Integer = 12
        Private xTitle As String
        Private xTables As New List(Of StiRenderedTable)
        Private xWidths As New List(Of Integer())
        Private xPageWidth As Boolean

        Public Sub New()
            SetStyle(ControlStyles.OptimizedDoubleBuffer Or ControlStyles.AllPaintingInWmPaint Or
                     ControlStyles.UserPaint Or ControlStyles.ResizeRedraw, True)
            BackColor = Color.White
            AutoScroll = True
        End Sub

        Public Property PageWidth() As Boolean
            Get
                Return xPageWidth
            End Get
            Set(ByVal value As Boolean)
                xPageWidth = value
                Arrange()
            End Set
        End Property

        Public Overloads Sub Show(ByVal title As String, ByVal tables As List(Of StiRenderedTable))
            xTitle = title
            xTables = If(tables Is Nothing, New List(Of StiRenderedTable), New List(Of StiRenderedTable)(tables))
            Arrange()
        End Sub

        Private ReadOnly Property RowHeight() As Integer
            Get
                Return Font.Height + 8
            End Get
        End Property

        ' The widest text of each column, then, for page width, a narrower table widened to the page
        ' (a wider one keeps its widths and scrolls, so no text is cut).
        Private Sub Arrange()
            xWidths.Clear()
            Dim usable As Integer = Math.Max(100, ClientSize.Width - 2 * Edge)
            Dim widest As Integer = usable
            Dim height As Integer = Edge + 2 * RowHeight
            Using g As Graphics = CreateGraphics()
                For Each t As StiRenderedTable In xTables
                    Dim w(t.Columns.Count - 1) As Integer
                    For i As Integer = 0 To t.Columns.Count - 1
                        w(i) = TextWidth(g, t.Columns(i))
                        For Each cells As String() In t.Rows
                            w(i) = Math.Max(w(i), TextWidth(g, cells(i)))
                        Next
                    Next
                    Dim total As Integer = 0
                    For Each x As Integer In w
                        total += x
                    Next
                    If xPageWidth AndAlso total > 0 AndAlso total < usable Then
                        For i As Integer = 0 To w.Length - 1
                            w(i) = CInt(Math.Floor(w(i) * usable / total))
                        Next
                    Else
                        widest = Math.Max(widest, total)
                    End If
                    xWidths.Add(w)
                    height += RowHeight * (t.Rows.Count + 3)
                Next
            End Using
            AutoScrollMinSize = New Size(widest + 2 * Edge, height + Edge)
            ' Laid out right to left, the page opens at its right edge.
            AutoScrollPosition = New Point(AutoScrollMinSize.Width, -AutoScrollPosition.Y)
            Invalidate()
        End Sub

        Private Function TextWidth(ByVal g As Graphics, ByVal text As String) As Integer
            If String.IsNullOrEmpty(text) Then Return 20
            Return CInt(g.MeasureString(text, Font).Width) + 16
        End Function

        Protected Overrides Sub OnResize(ByVal e As EventArgs)
            MyBase.OnResize(e)
            If xPageWidth Then Arrange()
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim g As Graphics = e.Graphics
            g.TranslateTransform(AutoScrollPosition.X, AutoScrollPosition.Y)
            Dim clipTop As Integer = -AutoScrollPosition.Y
            Dim clipBottom As Integer = clipTop + ClientSize.Height
            Dim right As Integer = Math.Max(ClientSize.Width, AutoScrollMinSize.Width) - Edge
            Dim rh As Integer = RowHeight
            Dim y As Integer = Edge
            Using sf As New StringFormat(StringFormatFlags.DirectionRightToLeft Or StringFormatFlags.NoWrap),
                  titleFont As New Font(Font.FontFamily, Font.Size * 1.4F, FontStyle.Bold),
                  boldFont As New Font(Font, FontStyle.Bold),
                  linePen As New Pen(Color.Gray),
                  headBrush As New SolidBrush(Color.Gainsboro)
                sf.LineAlignment = StringAlignment.Center
                sf.Trimming = StringTrimming.EllipsisCharacter
                g.DrawString(xTitle, titleFont, Brushes.Black, New RectangleF(Edge, y, right - Edge, rh * 2), sf)
                y += rh * 2
                For n As Integer = 0 To xTables.Count - 1
                    Dim t As StiRenderedTable = xTables(n)
                    Dim w() As Integer = xWidths(n)
                    g.DrawString(t.Title, boldFont, Brushes.Black, New RectangleF(Edge, y, right - Edge, rh), sf)
                    y += rh
                    DrawRow(g, t.Columns.ToArray(), w, right, y, rh, boldFont, sf, linePen, headBrush)
                    y += rh
                    For Each cells As String() In t.Rows
                        If y + rh >= clipTop AndAlso y <= clipBottom Then
                            DrawRow(g, cells, w, right, y, rh, Font, sf, linePen, Nothing)
                        End If
                        y += rh
                    Next
                    y += rh
                Next
            End Using
        End Sub

        ' Cell i sits left of cell i-1, the first column at the right edge.
        Private Sub DrawRow(ByVal g As Graphics, ByVal cells() As String, ByVal w() As Integer, ByVal right As Integer,
                            ByVal y As Integer, ByVal rh As Integer, ByVal f As Font, ByVal sf As StringFormat,
                            ByVal linePen As Pen, ByVal back As Brush)
            Dim x As Integer = right
            For i As Integer = 0 To w.Length - 1
                Dim cell As New Rectangle(x - w(i), y, w(i), rh)
                If back IsNot Nothing Then g.FillRectangle(back, cell)
                g.DrawRectangle(linePen, cell)
                g.DrawString(cells(i), f, Brushes.Black, New RectangleF(cell.X + 4, cell.Y, cell.Width - 8, cell.Height), sf)
                x -= w(i)
            Next
        End Sub
    End Class

End Namespace
