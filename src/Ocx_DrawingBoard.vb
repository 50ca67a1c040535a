' Ocx_DrawingBoard: the pan-and-zoom picture board of Ocx_ImageControl (DrawingBoard1).
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging

''' <summary>
''' Shows a picture at a zoom factor, with Origin as the picture pixel drawn at the board's top-left
''' corner. Each change of picture, zoom, Origin, stretch mode or board size goes through
''' ClampOrigin and then Changed, which repaints and raises SetScrollPositions when a picture is
''' present. A press with PanButton starts a drag. In pan mode the drag moves Origin with the mouse;
''' otherwise it draws a rubber band that zooms on release. The wheel zooms about the cursor.
''' Stretch mode fills the board with the whole picture, keeps Origin at (0,0) and turns off
''' dragging and wheel zoom.
''' </summary>
Public Class Ocx_DrawingBoard
    Inherits UserControl

    ' SetScrollPositions is raised after every change of Origin, zoom, picture or size, so that
    ' Ocx_ImageControl sets its scroll bars and moves the board markers.
    Public Event SetScrollPositions()

    ''' <summary>
    ''' Each zoom step multiplies or divides by 1.25, so two steps in from 1.0 give 1.25 and then
    ''' 1.5625. MinZoom and MaxZoom bound every zoom path.
    ''' </summary>
    Const ZoomStep As Double = 1.25
    Const MinZoom As Double = 0.02
    Const MaxZoom As Double = 32

    Dim m_Image As Image
    Dim m_InitialImage As Image
    Dim m_Origin As Point = New Point(0, 0)
    Dim m_Zoom As Double = 1.0R
    Dim m_PanMode As Boolean = True
    Dim m_PanButton As MouseButtons = MouseButtons.Left
    Dim m_ZoomOnWheel As Boolean = True
    Dim m_Stretch As Boolean = False

    ' Drag state: the mouse and Origin at the press (pan), or the rubber band (zoom window).
    Dim m_Drag As Boolean
    Dim m_DragStart As Point
    Dim m_DragOrigin As Point
    Dim m_Band As Rectangle

    Public Sub New()
        ' ResizeRedraw repaints the whole board when its size changes, and double buffering keeps
        ' the repeated redraws during a pan from flickering.
        Me.SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.UserPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw, True)
        Me.DoubleBuffered = True
        Me.BackColor = Color.White
    End Sub

#Region "Properties"
    Public Property Image() As Image
        Get
            Return m_Image
        End Get
        Set(ByVal value As Image)
            m_Image = value
            ' Origin is clamped before Changed, so a smaller new picture does not leave Origin
            ' past its edge; the zoom is kept.
            ClampOrigin()
            Changed()
        End Set
    End Property

    ' The picture as first given; Image is what is shown (after InvertColors or RotateFlip).
    Public Property initialimage() As Image
        Get
            Return m_InitialImage
        End Get
        Set(ByVal value As Image)
            m_InitialImage = value
            ' Setting Nothing clears only the stored first picture and leaves the shown one.
            If value IsNot Nothing Then Image = value
        End Set
    End Property

    Public Property PanMode() As Boolean
        Get
            Return m_PanMode
        End Get
        Set(ByVal value As Boolean)
            m_PanMode = value
        End Set
    End Property

    Public Property PanButton() As MouseButtons
        Get
            Return m_PanButton
        End Get
        Set(ByVal value As MouseButtons)
            m_PanButton = value
        End Set
    End Property

    Public Property ZoomOnMouseWheel() As Boolean
        Get
            Return m_ZoomOnWheel
        End Get
        Set(ByVal value As Boolean)
            m_ZoomOnWheel = value
        End Set
    End Property

    Public Property ZoomFactor() As Double
        Get
            Return m_Zoom
        End Get
        Set(ByVal value As Double)
            If value < MinZoom Then value = MinZoom
            If value > MaxZoom Then value = MaxZoom
            m_Zoom = value
            ClampOrigin()
            Changed()
        End Set
    End Property

    ' The picture point shown at the top-left corner of the board.
    Public Property Origin() As Point
        Get
            Return m_Origin
        End Get
        Set(ByVal value As Point)
            Dim Old As Point = m_Origin
            m_Origin = value
            ClampOrigin()
            ' Comparing with the clamped value means dragging past an edge raises no repeated
            ' repaint or event.
            If m_Origin <> Old Then Changed()
        End Set
    End Property

    Public Property StretchImageToFit() As Boolean
        Get
            Return m_Stretch
        End Get
        Set(ByVal value As Boolean)
            m_Stretch = value
            If value Then m_Origin = New Point(0, 0)
            Changed()
        End Set
    End Property

    ' The size of the picture on the screen.
    Public ReadOnly Property ApparentImageSize() As Size
        Get
            If m_Image Is Nothing Then Return New Size(0, 0)
            If m_Stretch Then Return ClientSize
            ' For example, an 800x600 picture at zoom 1.25 appears as 1000x750.
            Return New Size(CInt(m_Image.Width * m_Zoom), CInt(m_Image.Height * m_Zoom))
        End Get
    End Property
#End Region

#Region "Zoom, fit and picture changes"
    ' The whole picture in the board, from its top-left corner.
    Public Sub fittoscreen()
        If m_Image Is Nothing Then Exit Sub
        ' The minimum of 1 keeps the ratios above zero while the board has no size.
        Dim w As Double = Math.Max(ClientSize.Width, 1)
        Dim h As Double = Math.Max(ClientSize.Height, 1)
        ' The smaller ratio wins: a 400x300 board and an 800x900 picture give min(0.5, 0.333), so
        ' zoom 0.333.
        m_Zoom = Math.Max(MinZoom, Math.Min(MaxZoom, Math.Min(w / m_Image.Width, h / m_Image.Height)))
        m_Origin = New Point(0, 0)
        Changed()
    End Sub

    Public Sub ZoomIn()
        ZoomAt(m_Zoom * ZoomStep, New Point(ClientSize.Width \ 2, ClientSize.Height \ 2))
    End Sub

    Public Sub ZoomOut()
        ZoomAt(m_Zoom / ZoomStep, New Point(ClientSize.Width \ 2, ClientSize.Height \ 2))
    End Sub

    ' Zooms to NewZoom keeping the picture point under the board point P where it is.
    Private Sub ZoomAt(ByVal NewZoom As Double, ByVal P As Point)
        If m_Image Is Nothing Then Exit Sub
        If NewZoom < MinZoom Then NewZoom = MinZoom
        If NewZoom > MaxZoom Then NewZoom = MaxZoom
        ' This is the picture point under P. At zoom 1 with Origin (100,50) and P (200,100), it is
        ' (300,150); at new zoom 2, Origin becomes (300-100, 150-50) = (200,100), and then it is
        ' clamped.
        Dim ImgX As Double = m_Origin.X + P.X / m_Zoom
        Dim ImgY As Double = m_Origin.Y + P.Y / m_Zoom
        m_Zoom = NewZoom
        m_Origin = New Point(CInt(Math.Round(ImgX - P.X / m_Zoom)), CInt(Math.Round(ImgY - P.Y / m_Zoom)))
        ClampOrigin()
        Changed()
    End Sub

    Public Sub InvertColors()
        If m_Image Is Nothing Then Exit Sub
        Dim Bmp As New Bitmap(m_Image.Width, m_Image.Height)
        Dim Attr As New ImageAttributes
        ' Each RGB channel becomes 1 minus its value and alpha is kept, so white turns black; the
        ' new bitmap replaces the shown picture only.
        Attr.SetColorMatrix(New ColorMatrix(New Single()() { _
            New Single() {-1, 0, 0, 0, 0}, _
            New Single() {0, -1, 0, 0, 0}, _
            New Single() {0, 0, -1, 0, 0}, _
            New Single() {0, 0, 0, 1, 0}, _
            New Single() {1, 1, 1, 0, 1}}))
        Using g As Graphics = Graphics.FromImage(Bmp)
            g.DrawImage(m_Image, New Rectangle(0, 0, Bmp.Width, Bmp.Height), 0, 0, m_Image.Width, m_Image.Height, GraphicsUnit.Pixel, Attr)
        End Using
        Attr.Dispose()
        m_Image = Bmp
        Changed()
    End Sub

    Public Sub RotateFlip(ByVal RotateFlipType As System.Drawing.RotateFlipType)
        If m_Image Is Nothing Then Exit Sub
        m_Image.RotateFlip(RotateFlipType)
        ' A 90-degree turn swaps width and height, so Origin is clamped again.
        ClampOrigin()
        Changed()
    End Sub

    ' Keeps Origin inside the picture: never negative, never past the last full view.
    Private Sub ClampOrigin()
        If m_Image Is Nothing Or m_Stretch Then m_Origin = New Point(0, 0) : Exit Sub
        ' The largest Origin still fills the board: a 1000-pixel-wide picture on a 400-pixel board
        ' at zoom 2 shows 200 pixels, so MaxX is 800.
        Dim MaxX As Integer = Math.Max(0, m_Image.Width - CInt(Math.Floor(ClientSize.Width / m_Zoom)))
        Dim MaxY As Integer = Math.Max(0, m_Image.Height - CInt(Math.Floor(ClientSize.Height / m_Zoom)))
        m_Origin = New Point(Math.Max(0, Math.Min(m_Origin.X, MaxX)), Math.Max(0, Math.Min(m_Origin.Y, MaxY)))
    End Sub

    Private Sub Changed()
        Invalidate()
        ' With no picture, the board is repainted but no event is raised.
        If m_Image IsNot Nothing Then RaiseEvent SetScrollPositions()
    End Sub
#End Region

#Region "Painting and mouse"
    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        MyBase.OnPaint(e)
        If m_Image Is Nothing Then Exit Sub
        Dim g As Graphics = e.Graphics
        ' NearestNeighbor keeps enlarged pixels as sharp squares, and Bilinear smooths a reduced
        ' picture; PixelOffsetMode.Half stops the edge pixels from being drawn half cut.
        g.InterpolationMode = If(m_Zoom >= 1, InterpolationMode.NearestNeighbor, InterpolationMode.Bilinear)
        g.PixelOffsetMode = PixelOffsetMode.Half
        If m_Stretch Then
            g.DrawImage(m_Image, ClientRectangle)
        Else
            ' Only the visible part of the picture is drawn.
            Dim SrcW As Double = Math.Min(m_Image.Width - m_Origin.X, ClientSize.Width / m_Zoom + 1)
            Dim SrcH As Double = Math.Min(m_Image.Height - m_Origin.Y, ClientSize.Height / m_Zoom + 1)
            If SrcW > 0 And SrcH > 0 Then
                Dim Dest As New RectangleF(0, 0, CSng(SrcW * m_Zoom), CSng(SrcH * m_Zoom))
                Dim Src As New RectangleF(m_Origin.X, m_Origin.Y, CSng(SrcW), CSng(SrcH))
                g.DrawImage(m_Image, Dest, Src, GraphicsUnit.Pixel)
            End If
        End If
        ' The dashed band appears only while a zoom-mode drag is in progress.
        If m_Drag And Not m_PanMode And m_Band.Width > 0 And m_Band.Height > 0 Then
            Using P As New Pen(Color.Red)
                P.DashStyle = DashStyle.Dash
                g.DrawRectangle(P, m_Band)
            End Using
        End If
    End Sub

    ' Panning: dragging with PanButton moves the picture with the mouse.
    ' Zoom mode (PanMode off): a click zooms in there, a dragged window is zoomed to fill the board.
    Protected Overrides Sub OnMouseDown(ByVal e As System.Windows.Forms.MouseEventArgs)
        MyBase.OnMouseDown(e)
        ' Focus is taken so that later wheel messages reach this board.
        If Not Focused Then Focus()
        If e.Button <> m_PanButton Or m_Image Is Nothing Or m_Stretch Then Exit Sub
        m_Drag = True
        m_DragStart = e.Location
        m_DragOrigin = m_Origin
        m_Band = Rectangle.Empty
    End Sub

    Protected Overrides Sub OnMouseMove(ByVal e As System.Windows.Forms.MouseEventArgs)
        If m_Drag Then
            If m_PanMode Then
                ' Setting the property clamps Origin and raises the event. Dragging 40 pixels
                ' right at zoom 2 moves Origin 20 picture pixels left.
                Origin = New Point(CInt(Math.Round(m_DragOrigin.X - (e.X - m_DragStart.X) / m_Zoom)), _
                                   CInt(Math.Round(m_DragOrigin.Y - (e.Y - m_DragStart.Y) / m_Zoom)))
            Else
                ' Taking the min and max of both corners gives a positive size whichever way the
                ' mouse is dragged.
                m_Band = Rectangle.FromLTRB(Math.Min(e.X, m_DragStart.X), Math.Min(e.Y, m_DragStart.Y), _
                                            Math.Max(e.X, m_DragStart.X), Math.Max(e.Y, m_DragStart.Y))
                Invalidate()
            End If
        End If
        MyBase.OnMouseMove(e)
    End Sub

    Protected Overrides Sub OnMouseUp(ByVal e As System.Windows.Forms.MouseEventArgs)
        If m_Drag And e.Button = m_PanButton Then
            m_Drag = False
            If Not m_PanMode Then
                ' A band of 4 pixels or less counts as a click. Otherwise the picture point at the
                ' band's top-left becomes Origin, and the zoom grows until the band's tighter side
                ' fills the board: at zoom 1, a 100x50 band on a 400x300 board gives min(4, 6), so
                ' zoom 4.
                If m_Band.Width > 4 And m_Band.Height > 4 Then
                    Dim ImgX As Double = m_Origin.X + m_Band.X / m_Zoom
                    Dim ImgY As Double = m_Origin.Y + m_Band.Y / m_Zoom
                    Dim NewZoom As Double = m_Zoom * Math.Min(ClientSize.Width / m_Band.Width, ClientSize.Height / m_Band.Height)
                    m_Zoom = Math.Max(MinZoom, Math.Min(MaxZoom, NewZoom))
                    m_Origin = New Point(CInt(Math.Round(ImgX)), CInt(Math.Round(ImgY)))
                    ClampOrigin()
                    Changed()
                Else
                    ZoomAt(m_Zoom * ZoomStep, e.Location)
                End If
                ' The band is cleared and the board repainted so the dashed rectangle is removed.
                m_Band = Rectangle.Empty
                Invalidate()
            End If
        End If
        MyBase.OnMouseUp(e)
    End Sub

    Protected Overrides Sub OnMouseWheel(ByVal e As System.Windows.Forms.MouseEventArgs)
        MyBase.OnMouseWheel(e)
        ' One wheel event is one step whatever the size of Delta; only its sign picks the
        ' direction.
        If Not m_ZoomOnWheel Or m_Stretch Or e.Delta = 0 Then Exit Sub
        If e.Delta > 0 Then
            ZoomAt(m_Zoom * ZoomStep, e.Location)
        Else
            ZoomAt(m_Zoom / ZoomStep, e.Location)
        End If
    End Sub

    Protected Overrides Sub OnResize(ByVal e As System.EventArgs)
        MyBase.OnResize(e)
        ' A bigger board lowers the largest allowed Origin, so it is clamped again.
        ClampOrigin()
        Changed()
    End Sub
#End Region

End Class
