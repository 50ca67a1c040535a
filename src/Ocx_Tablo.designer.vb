<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Ocx_Tablo
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ShapeContainer1 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
        Me.OvalShape1 = New Microsoft.VisualBasic.PowerPacks.OvalShape()
        Me.SH = New Microsoft.VisualBasic.PowerPacks.OvalShape()
        Me.Ghoshe = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.نمايشتصويربزرگToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ShapeContainer1
        '
        Me.ShapeContainer1.Location = New System.Drawing.Point(0, 0)
        Me.ShapeContainer1.Margin = New System.Windows.Forms.Padding(0)
        Me.ShapeContainer1.Name = "ShapeContainer1"
        Me.ShapeContainer1.Shapes.AddRange(New Microsoft.VisualBasic.PowerPacks.Shape() {Me.OvalShape1, Me.SH, Me.Ghoshe})
        Me.ShapeContainer1.Size = New System.Drawing.Size(98, 96)
        Me.ShapeContainer1.TabIndex = 0
        Me.ShapeContainer1.TabStop = False
        '
        'OvalShape1
        '
        Me.OvalShape1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OvalShape1.FillColor = System.Drawing.Color.White
        Me.OvalShape1.FillStyle = Microsoft.VisualBasic.PowerPacks.FillStyle.Solid
        Me.OvalShape1.Location = New System.Drawing.Point(25, 25)
        Me.OvalShape1.Name = "OvalShape1"
        Me.OvalShape1.Size = New System.Drawing.Size(150, 150)
        '
        'SH
        '
        Me.SH.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SH.FillColor = System.Drawing.Color.Brown
        Me.SH.FillStyle = Microsoft.VisualBasic.PowerPacks.FillStyle.Solid
        Me.SH.Location = New System.Drawing.Point(0, 0)
        Me.SH.Name = "SH"
        Me.SH.Size = New System.Drawing.Size(200, 200)
        '
        'Ghoshe
        '
        Me.Ghoshe.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Ghoshe.BackColor = System.Drawing.Color.Transparent
        Me.Ghoshe.FillColor = System.Drawing.Color.Brown
        Me.Ghoshe.FillStyle = Microsoft.VisualBasic.PowerPacks.FillStyle.Solid
        Me.Ghoshe.Location = New System.Drawing.Point(0, 0)
        Me.Ghoshe.Name = "Ghoshe"
        Me.Ghoshe.Size = New System.Drawing.Size(44, 46)
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.نمايشتصويربزرگToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(158, 26)
        '
        'نمايشتصويربزرگToolStripMenuItem
        '
        Me.نمايشتصويربزرگToolStripMenuItem.Name = "نمايشتصويربزرگToolStripMenuItem"
        Me.نمايشتصويربزرگToolStripMenuItem.Size = New System.Drawing.Size(157, 22)
        Me.نمايشتصويربزرگToolStripMenuItem.Text = "نمايش تصوير بزرگ"
        '
        'Ocx_Tablo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Transparent
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ContextMenuStrip = Me.ContextMenuStrip1
        Me.Controls.Add(Me.ShapeContainer1)
        Me.DoubleBuffered = True
        Me.Name = "Ocx_Tablo"
        Me.Size = New System.Drawing.Size(98, 96)
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ShapeContainer1 As Microsoft.VisualBasic.PowerPacks.ShapeContainer
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents نمايشتصويربزرگToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OvalShape1 As Microsoft.VisualBasic.PowerPacks.OvalShape
    Friend WithEvents SH As Microsoft.VisualBasic.PowerPacks.OvalShape
    Friend WithEvents Ghoshe As Microsoft.VisualBasic.PowerPacks.RectangleShape

End Class
