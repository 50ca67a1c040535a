<Global.System.Runtime.InteropServices.ComVisible(False)> _
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Ocx_ImageControl
    Inherits System.Windows.Forms.UserControl

    'Ocx_ImageControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)

        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.VScrollBar1 = New System.Windows.Forms.VScrollBar()
        Me.HScrollBar1 = New System.Windows.Forms.HScrollBar()
        Me.TPanel = New System.Windows.Forms.Panel()
        Me.TP_Ekran = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.TP_Name = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TP_Date1 = New System.Windows.Forms.TextBox()
        Me.TP_Matn = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.TP_KH = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TP_Date2 = New System.Windows.Forms.TextBox()
        Me.TP_Mantaghe = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TP_PIC = New System.Windows.Forms.PictureBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TP_Code = New System.Windows.Forms.TextBox()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.تابلوجديدToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DrawingBoard1 = New Maps.Ocx_DrawingBoard()
        Me.TPanel.SuspendLayout()
        CType(Me.TP_PIC, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'VScrollBar1
        '
        Me.VScrollBar1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.VScrollBar1.Enabled = False
        Me.VScrollBar1.LargeChange = 20
        Me.VScrollBar1.Location = New System.Drawing.Point(500, 0)
        Me.VScrollBar1.Name = "VScrollBar1"
        Me.VScrollBar1.Size = New System.Drawing.Size(17, 405)
        Me.VScrollBar1.TabIndex = 1
        '
        'HScrollBar1
        '
        Me.HScrollBar1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HScrollBar1.Enabled = False
        Me.HScrollBar1.LargeChange = 20
        Me.HScrollBar1.Location = New System.Drawing.Point(0, 405)
        Me.HScrollBar1.Name = "HScrollBar1"
        Me.HScrollBar1.Size = New System.Drawing.Size(501, 17)
        Me.HScrollBar1.TabIndex = 2
        '
        'TPanel
        '
        Me.TPanel.BackColor = System.Drawing.Color.LightSteelBlue
        Me.TPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TPanel.Controls.Add(Me.TP_Ekran)
        Me.TPanel.Controls.Add(Me.Label7)
        Me.TPanel.Controls.Add(Me.TP_Name)
        Me.TPanel.Controls.Add(Me.Label6)
        Me.TPanel.Controls.Add(Me.TP_Date1)
        Me.TPanel.Controls.Add(Me.TP_Matn)
        Me.TPanel.Controls.Add(Me.Label5)
        Me.TPanel.Controls.Add(Me.TP_KH)
        Me.TPanel.Controls.Add(Me.Label4)
        Me.TPanel.Controls.Add(Me.TP_Date2)
        Me.TPanel.Controls.Add(Me.TP_Mantaghe)
        Me.TPanel.Controls.Add(Me.Label3)
        Me.TPanel.Controls.Add(Me.Label2)
        Me.TPanel.Controls.Add(Me.TP_PIC)
        Me.TPanel.Controls.Add(Me.Label1)
        Me.TPanel.Controls.Add(Me.TP_Code)
        Me.TPanel.Location = New System.Drawing.Point(58, 13)
        Me.TPanel.Name = "TPanel"
        Me.TPanel.Size = New System.Drawing.Size(360, 216)
        Me.TPanel.TabIndex = 3
        Me.TPanel.Visible = False
        '
        'TP_Ekran
        '
        Me.TP_Ekran.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TP_Ekran.Font = New System.Drawing.Font("Titr", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.TP_Ekran.Location = New System.Drawing.Point(166, 124)
        Me.TP_Ekran.Name = "TP_Ekran"
        Me.TP_Ekran.Size = New System.Drawing.Size(143, 27)
        Me.TP_Ekran.TabIndex = 15
        '
        'Label7
        '
        Me.Label7.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Traffic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label7.Location = New System.Drawing.Point(309, 126)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(49, 24)
        Me.Label7.TabIndex = 14
        Me.Label7.Text = "موضوع:"
        '
        'TP_Name
        '
        Me.TP_Name.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TP_Name.Font = New System.Drawing.Font("Titr", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.TP_Name.Location = New System.Drawing.Point(166, 95)
        Me.TP_Name.Name = "TP_Name"
        Me.TP_Name.Size = New System.Drawing.Size(143, 27)
        Me.TP_Name.TabIndex = 13
        '
        'Label6
        '
        Me.Label6.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Traffic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label6.Location = New System.Drawing.Point(306, 97)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(52, 24)
        Me.Label6.TabIndex = 12
        Me.Label6.Text = "متقاضي:"
        '
        'TP_Date1
        '
        Me.TP_Date1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TP_Date1.Font = New System.Drawing.Font("Titr", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.TP_Date1.Location = New System.Drawing.Point(166, 153)
        Me.TP_Date1.Name = "TP_Date1"
        Me.TP_Date1.Size = New System.Drawing.Size(103, 27)
        Me.TP_Date1.TabIndex = 3
        '
        'TP_Matn
        '
        Me.TP_Matn.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TP_Matn.Font = New System.Drawing.Font("Titr", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.TP_Matn.Location = New System.Drawing.Point(166, 66)
        Me.TP_Matn.Name = "TP_Matn"
        Me.TP_Matn.Size = New System.Drawing.Size(130, 27)
        Me.TP_Matn.TabIndex = 10
        '
        'Label5
        '
        Me.Label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Traffic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label5.Location = New System.Drawing.Point(297, 66)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(61, 24)
        Me.Label5.TabIndex = 11
        Me.Label5.Text = "توضيحات:"
        '
        'TP_KH
        '
        Me.TP_KH.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TP_KH.Font = New System.Drawing.Font("Titr", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.TP_KH.Location = New System.Drawing.Point(166, 37)
        Me.TP_KH.Name = "TP_KH"
        Me.TP_KH.Size = New System.Drawing.Size(147, 27)
        Me.TP_KH.TabIndex = 8
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Traffic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label4.Location = New System.Drawing.Point(315, 37)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(43, 24)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "خيابان:"
        '
        'TP_Date2
        '
        Me.TP_Date2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TP_Date2.Font = New System.Drawing.Font("Titr", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.TP_Date2.Location = New System.Drawing.Point(166, 183)
        Me.TP_Date2.Name = "TP_Date2"
        Me.TP_Date2.Size = New System.Drawing.Size(103, 27)
        Me.TP_Date2.TabIndex = 5
        '
        'TP_Mantaghe
        '
        Me.TP_Mantaghe.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TP_Mantaghe.Font = New System.Drawing.Font("Titr", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.TP_Mantaghe.Location = New System.Drawing.Point(166, 8)
        Me.TP_Mantaghe.Name = "TP_Mantaghe"
        Me.TP_Mantaghe.Size = New System.Drawing.Size(103, 27)
        Me.TP_Mantaghe.TabIndex = 7
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Traffic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label3.Location = New System.Drawing.Point(265, 186)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(93, 24)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "تاريخ جمع آوري:"
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Traffic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label2.Location = New System.Drawing.Point(289, 157)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(69, 24)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "تاريخ نصب:"
        '
        'TP_PIC
        '
        Me.TP_PIC.BackColor = System.Drawing.Color.Transparent
        Me.TP_PIC.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.TP_PIC.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TP_PIC.Location = New System.Drawing.Point(3, 8)
        Me.TP_PIC.Name = "TP_PIC"
        Me.TP_PIC.Size = New System.Drawing.Size(157, 201)
        Me.TP_PIC.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.TP_PIC.TabIndex = 2
        Me.TP_PIC.TabStop = False
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Traffic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label1.Location = New System.Drawing.Point(329, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(29, 24)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "كد:"
        '
        'TP_Code
        '
        Me.TP_Code.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TP_Code.Font = New System.Drawing.Font("Titr", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.TP_Code.Location = New System.Drawing.Point(271, 8)
        Me.TP_Code.Name = "TP_Code"
        Me.TP_Code.Size = New System.Drawing.Size(57, 27)
        Me.TP_Code.TabIndex = 0
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.تابلوجديدToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(118, 26)
        '
        'تابلوجديدToolStripMenuItem
        '
        Me.تابلوجديدToolStripMenuItem.Name = "تابلوجديدToolStripMenuItem"
        Me.تابلوجديدToolStripMenuItem.Size = New System.Drawing.Size(117, 22)
        Me.تابلوجديدToolStripMenuItem.Text = "تابلو جديد"
        '
        'DrawingBoard1
        '
        Me.DrawingBoard1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DrawingBoard1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DrawingBoard1.ContextMenuStrip = Me.ContextMenuStrip1
        Me.DrawingBoard1.Image = Nothing
        Me.DrawingBoard1.initialimage = Nothing
        Me.DrawingBoard1.Location = New System.Drawing.Point(0, -1)
        Me.DrawingBoard1.Name = "DrawingBoard1"
        Me.DrawingBoard1.Origin = New System.Drawing.Point(0, 0)
        Me.DrawingBoard1.PanButton = System.Windows.Forms.MouseButtons.Left
        Me.DrawingBoard1.PanMode = True
        Me.DrawingBoard1.Size = New System.Drawing.Size(501, 406)
        Me.DrawingBoard1.StretchImageToFit = False
        Me.DrawingBoard1.TabIndex = 0
        Me.DrawingBoard1.ZoomFactor = 1.0R
        Me.DrawingBoard1.ZoomOnMouseWheel = True
        '
        'Ocx_ImageControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.TPanel)
        Me.Controls.Add(Me.HScrollBar1)
        Me.Controls.Add(Me.VScrollBar1)
        Me.Controls.Add(Me.DrawingBoard1)
        Me.Name = "Ocx_ImageControl"
        Me.Size = New System.Drawing.Size(518, 423)
        Me.TPanel.ResumeLayout(False)
        Me.TPanel.PerformLayout()
        CType(Me.TP_PIC, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents DrawingBoard1 As Ocx_DrawingBoard
    Friend WithEvents VScrollBar1 As System.Windows.Forms.VScrollBar
    Friend WithEvents HScrollBar1 As System.Windows.Forms.HScrollBar
    Friend WithEvents TPanel As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TP_Code As System.Windows.Forms.TextBox
    Friend WithEvents TP_PIC As System.Windows.Forms.PictureBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TP_Date1 As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TP_Date2 As System.Windows.Forms.TextBox
    Friend WithEvents TP_Mantaghe As System.Windows.Forms.TextBox
    Friend WithEvents TP_KH As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TP_Matn As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents تابلوجديدToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents TP_Name As System.Windows.Forms.TextBox
    Friend WithEvents TP_Ekran As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label

End Class
