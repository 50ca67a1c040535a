' Stands in for the VB PowerPacks shapes (Shape, SimpleShape, OvalShape, RectangleShape, LineShape, FillStyle).
Namespace Microsoft.VisualBasic.PowerPacks

    ''' <summary>
    ''' This stub has only Transparent and Solid. The PowerPacks FillStyle also has hatch patterns,
    ''' such as Horizontal, Vertical and Cross.
    ''' </summary>
    Public Enum FillStyle
        Transparent = 0
        Solid = 1
    End Enum

    ''' <summary>A shape drawn by its ShapeContainer; setting a property repaints the container.</summary>
    Public MustInherit Class Shape
        Private xParent As ShapeContainer
        Private xBorderColor As Color = Color.Black
        Private xAnchor As AnchorStyles = AnchorStyles.Top Or AnchorStyles.Left

        Public Property Name() As String

        Public Property Parent() As ShapeContainer
            Get
                Return xParent
            End Get
            Set(ByVal value As ShapeContainer)
                xParent = value
                Invalidate()
            End Set
        End Property

        Public Property BorderColor() As Color
            Get
                Return xBorderColor
            End Get
            Set(ByVal value As Color)
                xBorderColor = value
                Invalidate()
            End Set
        End Property

        ''' <summary>Kept as set; the callers lay their shapes out in their own Resize.</summary>
        Public Property Anchor() As AnchorStyles
            Get
                Return xAnchor
            End Get
            Set(ByVal value As AnchorStyles)
                xAnchor = value
            End Set
        End Property

        Public Sub Invalidate()
            If xParent IsNot Nothing Then xParent.Invalidate()
        End Sub

        Friend MustOverride Sub Draw(ByVal g As Graphics)
    End Class

    ''' <summary>A shape with a bounding box and a fill (ovals and rectangles).</summary>
    Public MustInherit Class SimpleShape
        Inherits Shape

        Private xBounds As New Rectangle(0, 0, 75, 23)
        Private xFillColor As Color = Color.Transparent
        Private xFillStyle As FillStyle = FillStyle.Transparent
        Private xBackColor As Color = SystemColors.Control

        Public Property Location() As Point
            Get
                Return xBounds.Location
            End Get
            Set(ByVal value As Point)
                xBounds.Location = value
                Invalidate()
            End Set
        End Property

        Public Property Size() As Size
            Get
                Return xBounds.Size
            End Get
            Set(ByVal value As Size)
                xBounds.Size = value
                Invalidate()
            End Set
        End Property

        Public Property Left() As Integer
            Get
                Return xBounds.X
            End Get
            Set(ByVal value As Integer)
                xBounds.X = value
                Invalidate()
            End Set
        End Property

        Public Property Top() As Integer
            Get
                Return xBounds.Y
            End Get
            Set(ByVal value As Integer)
                xBounds.Y = value
                Invalidate()
            End Set
        End Property

        Public Property Width() As Integer
            Get
                Return xBounds.Width
            End Get
            Set(ByVal value As Integer)
                xBounds.Width = value
                Invalidate()
            End Set
        End Property

        Public Property Height() As Integer
            Get
                Return xBounds.Height
            End Get
            Set(ByVal value As Integer)
                xBounds.Height = value
                Invalidate()
            End Set
        End Property

        Public Property FillColor() As Color
            Get
                Return xFillColor
            End Get
            Set(ByVal value As Color)
                xFillColor = value
                Invalidate()
            End Set
        End Property

        Public Property FillStyle() As FillStyle
            Get
                Return xFillStyle
            End Get
            Set(ByVal value As FillStyle)
                xFillStyle = value
                Invalidate()
            End Set
        End Property

        ''' <summary>Kept as set; only FillColor (with FillStyle Solid) fills the shape.</summary>
        Public Property BackColor() As Color
            Get
                Return xBackColor
            End Get
            Set(ByVal value As Color)
                xBackColor = value
                Invalidate()
            End Set
        End Property

        Protected ReadOnly Property Bounds() As Rectangle
            Get
                Return xBounds
            End Get
        End Property

        Protected ReadOnly Property IsFilled() As Boolean
            Get
                Return xFillStyle = FillStyle.Solid
            End Get
        End Property
    End Class

    Public Class OvalShape
        Inherits SimpleShape

        Friend Overrides Sub Draw(ByVal g As Graphics)
            Dim mode As Drawing2D.SmoothingMode = g.SmoothingMode
            g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
            If IsFilled Then
                Using b As New SolidBrush(FillColor)
                    g.FillEllipse(b, Bounds)
                End Using
            End If
            Using p As New Pen(BorderColor)
                g.DrawEllipse(p, Bounds)
            End Using
            g.SmoothingMode = mode
        End Sub
    End Class

    Public Class RectangleShape
        Inherits SimpleShape

        Friend Overrides Sub Draw(ByVal g As Graphics)
            If IsFilled Then
                Using b As New SolidBrush(FillColor)
                    g.FillRectangle(b, Bounds)
                End Using
            End If
            Using p As New Pen(BorderColor)
                g.DrawRectangle(p, Bounds)
            End Using
        End Sub
    End Class

    ''' <summary>A line from (X1, Y1) to (X2, Y2) in the container, drawn in BorderColor.</summary>
    Public Class LineShape
        Inherits Shape

        Private xX1, xY1, xX2, xY2 As Integer

        Public Property X1() As Integer
            Get
                Return xX1
            End Get
            Set(ByVal value As Integer)
                xX1 = value
                Invalidate()
            End Set
        End Property

        Public Property Y1() As Integer
            Get
                Return xY1
            End Get
            Set(ByVal value As Integer)
                xY1 = value
                Invalidate()
            End Set
        End Property

        Public Property X2() As Integer
            Get
                Return xX2
            End Get
            Set(ByVal value As Integer)
                xX2 = value
                Invalidate()
            End Set
        End Property

        Public Property Y2() As Integer
            Get
                Return xY2
            End Get
            Set(ByVal value As Integer)
                xY2 = value
                Invalidate()
            End Set
        End Property

        Friend Overrides Sub Draw(ByVal g As Graphics)
            Using p As New Pen(BorderColor)
                g.DrawLine(p, xX1, xY1, xX2, xY2)
            End Using
        End Sub
    End Class

End Namespace
