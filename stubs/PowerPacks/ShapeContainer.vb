' Stands in for Microsoft.VisualBasic.PowerPacks.ShapeContainer: the control that holds and draws the shapes.
Namespace Microsoft.VisualBasic.PowerPacks

    ''' <summary>
    ''' Fills its parent, lets the parent's background show through, and draws its shapes; the first
    ''' shape of Shapes is drawn last, so it shows on top. Click, DoubleClick, MouseEnter and
    ''' MouseLeave are the control's own.
    ''' </summary>
    Public Class ShapeContainer
        Inherits UserControl

        Private ReadOnly xShapes As ShapeCollection

        Public Sub New()
            xShapes = New ShapeCollection(Me)
            SetStyle(ControlStyles.SupportsTransparentBackColor Or ControlStyles.UserPaint Or
                     ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or
                     ControlStyles.ResizeRedraw, True)
            BackColor = Color.Transparent
            Dock = DockStyle.Fill
        End Sub

        Public ReadOnly Property Shapes() As ShapeCollection
            Get
                Return xShapes
            End Get
        End Property

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            For i As Integer = xShapes.Count - 1 To 0 Step -1
                xShapes(i).Draw(e.Graphics)
            Next
        End Sub
    End Class

    ''' <summary>The container's shapes; adding or removing one repaints the container.</summary>
    Public Class ShapeCollection
        Inherits System.Collections.ObjectModel.Collection(Of Shape)

        Private ReadOnly Owner As ShapeContainer

        Friend Sub New(ByVal container As ShapeContainer)
            Owner = container
        End Sub

        Public Sub AddRange(ByVal shapes() As Shape)
            For Each s As Shape In shapes
                Add(s)
            Next
        End Sub

        Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As Shape)
            MyBase.InsertItem(index, item)
            item.Parent = Owner
            Owner.Invalidate()
        End Sub

        Protected Overrides Sub RemoveItem(ByVal index As Integer)
            Me(index).Parent = Nothing
            MyBase.RemoveItem(index)
            Owner.Invalidate()
        End Sub
    End Class

End Namespace
