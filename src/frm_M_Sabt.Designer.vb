<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_M_Sabt
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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
        Me.ToltError = New System.Windows.Forms.ToolTip(Me.components)
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog()
        Me.ToltHelp = New System.Windows.Forms.ToolTip(Me.components)
        Me.CmdSave = New System.Windows.Forms.Button()
        Me.CmdExit = New System.Windows.Forms.Button()
        Me.timTool = New System.Windows.Forms.Timer(Me.components)
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Z_Date1 = New Maps.Z_Date()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Z_S_Kala = New Maps.Z_SH()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToltError
        '
        Me.ToltError.AutoPopDelay = 5000
        Me.ToltError.InitialDelay = 1000
        Me.ToltError.IsBalloon = True
        Me.ToltError.ReshowDelay = 100
        Me.ToltError.ToolTipIcon = System.Windows.Forms.ToolTipIcon.[Error]
        Me.ToltError.ToolTipTitle = "خطا"
        '
        'ColorDialog1
        '
        Me.ColorDialog1.Color = System.Drawing.Color.LightSteelBlue
        Me.ColorDialog1.FullOpen = True
        '
        'ToltHelp
        '
        Me.ToltHelp.AutoPopDelay = 5000
        Me.ToltHelp.InitialDelay = 1000
        Me.ToltHelp.ReshowDelay = 100
        Me.ToltHelp.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info
        '
        'CmdSave
        '
        Me.CmdSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CmdSave.BackColor = My.MySettings.Default.cmd_BackColor
        Me.CmdSave.FlatStyle = My.MySettings.Default.cmd_Flat
        Me.CmdSave.Location = New System.Drawing.Point(340, 24)
        Me.CmdSave.Name = "CmdSave"
        Me.CmdSave.Size = New System.Drawing.Size(100, 35)
        Me.CmdSave.TabIndex = 0
        Me.CmdSave.Text = My.MySettings.Default.cmd_Save_Text
        Me.ToltHelp.SetToolTip(Me.CmdSave, "(Ctrl + S)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "بعد از تكميل اطلاعات مورد نياز با زدن اين كليد" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & _
                "اطلاعات بر روي بانك اطلاعاتي ذخيره مي شوند")
        Me.CmdSave.UseVisualStyleBackColor = False
        '
        'CmdExit
        '
        Me.CmdExit.BackColor = My.MySettings.Default.cmd_BackColor
        Me.CmdExit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CmdExit.FlatStyle = My.MySettings.Default.cmd_Flat
        Me.CmdExit.Location = New System.Drawing.Point(7, 24)
        Me.CmdExit.Name = "CmdExit"
        Me.CmdExit.Size = New System.Drawing.Size(100, 35)
        Me.CmdExit.TabIndex = 3
        Me.CmdExit.Text = My.MySettings.Default.cmd_Exit_Text
        Me.ToltHelp.SetToolTip(Me.CmdExit, "(Esc) - (F12)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "بستن فرم" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10))
        Me.CmdExit.UseVisualStyleBackColor = False
        '
        'timTool
        '
        Me.timTool.Interval = 2000
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.Z_Date1)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.CmdExit)
        Me.GroupBox1.Controls.Add(Me.CmdSave)
        Me.GroupBox1.Location = New System.Drawing.Point(10, 71)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(447, 68)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        '
        'Z_Date1
        '
        Me.Z_Date1.BackColor = System.Drawing.SystemColors.Window
        Me.Z_Date1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Z_Date1.Font = New System.Drawing.Font("Traffic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Z_Date1.Location = New System.Drawing.Point(113, 23)
        Me.Z_Date1.Name = "Z_Date1"
        Me.Z_Date1.Size = New System.Drawing.Size(176, 36)
        Me.Z_Date1.TabIndex = 2
        Me.Z_Date1.z_IS_No_Sale = True
        Me.Z_Date1.z_Text = "1388/01/01"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Location = New System.Drawing.Point(292, 27)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label2.Size = New System.Drawing.Size(47, 29)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "تاريخ:"
        '
        'Z_S_Kala
        '
        Me.Z_S_Kala.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Z_S_Kala.BackColor = System.Drawing.Color.Transparent
        Me.Z_S_Kala.Font = New System.Drawing.Font("Traffic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Z_S_Kala.Location = New System.Drawing.Point(10, 26)
        Me.Z_S_Kala.Name = "Z_S_Kala"
        Me.Z_S_Kala.Size = New System.Drawing.Size(447, 37)
        Me.Z_S_Kala.TabIndex = 0
        Me.Z_S_Kala.z_Caption = "تابلو:"
        Me.Z_S_Kala.z_Filde_Name = "M_Tablo"
        Me.Z_S_Kala.z_ID = "0"
        Me.Z_S_Kala.z_ID_Name = "Code_T"
        Me.Z_S_Kala.z_Name_Name = "Ltrim(Code_T) +' ' + MATN"
        Me.Z_S_Kala.z_Noe = Maps.Z_SH.Ze_Noe_Main.Tablo
        Me.Z_S_Kala.z_NoeCode = 0
        Me.Z_S_Kala.z_SQL = Nothing
        Me.Z_S_Kala.z_Text = ""
        '
        'frm_M_Sabt
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = My.MySettings.Default.Form_BackColor
        Me.CancelButton = Me.CmdExit
        Me.ClientSize = New System.Drawing.Size(469, 150)
        Me.Controls.Add(Me.Z_S_Kala)
        Me.Controls.Add(Me.GroupBox1)
        Me.DataBindings.Add(New System.Windows.Forms.Binding("FormBorderStyle", My.MySettings.Default, "form_Border_Style", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.Font = New System.Drawing.Font("Traffic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.FormBorderStyle = My.MySettings.Default.form_Border_Style
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm_M_Sabt"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "ثبت جديد"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ToltError As System.Windows.Forms.ToolTip
    Friend WithEvents ToltHelp As System.Windows.Forms.ToolTip
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog
    Friend WithEvents timTool As System.Windows.Forms.Timer
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents CmdExit As System.Windows.Forms.Button
    Friend WithEvents CmdSave As System.Windows.Forms.Button
    Friend WithEvents Z_S_Kala As Z_SH
    Friend WithEvents Z_Date1 As Z_Date
    Friend WithEvents Label2 As System.Windows.Forms.Label
End Class
