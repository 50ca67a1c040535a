<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_M_Tablo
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
        Me.CmdExit = New System.Windows.Forms.Button()
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog()
        Me.ToltHelp = New System.Windows.Forms.ToolTip(Me.components)
        Me.CmdSave = New System.Windows.Forms.Button()
        Me.timTool = New System.Windows.Forms.Timer(Me.components)
        Me.txtCode = New System.Windows.Forms.TextBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.txt_Arz = New System.Windows.Forms.TextBox()
        Me.txt_Tol = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtMatn = New System.Windows.Forms.TextBox()
        Me.Z_Select4 = New Z_Select()
        Me.Z_Select3 = New Z_Select()
        Me.Z_Select2 = New Z_Select()
        Me.Z_Select1 = New Z_Select()
        Me.Label1 = New System.Windows.Forms.Label()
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
        'CmdExit
        '
        Me.CmdExit.BackColor = My.MySettings.Default.cmd_BackColor
        Me.CmdExit.DataBindings.Add(New System.Windows.Forms.Binding("FlatStyle", My.MySettings.Default, "cmd_Flat", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.CmdExit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CmdExit.FlatStyle = My.MySettings.Default.cmd_Flat
        Me.CmdExit.Location = New System.Drawing.Point(7, 24)
        Me.CmdExit.Name = "CmdExit"
        Me.CmdExit.Size = New System.Drawing.Size(100, 35)
        Me.CmdExit.TabIndex = 1
        Me.CmdExit.Text = My.MySettings.Default.cmd_Exit_Text
        Me.ToltHelp.SetToolTip(Me.CmdExit, "(Esc) - (F12)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "بستن فرم")
        Me.CmdExit.UseVisualStyleBackColor = False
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
        Me.CmdSave.DataBindings.Add(New System.Windows.Forms.Binding("Text", My.MySettings.Default, "cmd_Save_Text", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.CmdSave.DataBindings.Add(New System.Windows.Forms.Binding("BackColor", My.MySettings.Default, "cmd_BackColor", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.CmdSave.DataBindings.Add(New System.Windows.Forms.Binding("UseVisualStyleBackColor", My.MySettings.Default, "cmd_Visual_Style", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.CmdSave.DataBindings.Add(New System.Windows.Forms.Binding("FlatStyle", My.MySettings.Default, "cmd_Flat", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.CmdSave.FlatStyle = My.MySettings.Default.cmd_Flat
        Me.CmdSave.Location = New System.Drawing.Point(644, 24)
        Me.CmdSave.Name = "CmdSave"
        Me.CmdSave.Size = New System.Drawing.Size(100, 35)
        Me.CmdSave.TabIndex = 0
        Me.CmdSave.Text = My.MySettings.Default.cmd_Save_Text
        Me.ToltHelp.SetToolTip(Me.CmdSave, "(Ctrl + S)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "بعد از تكميل اطلاعات مورد نياز با زدن اين كليد" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "اطلاعات بر روي بانك ا" & _
                "طلاعاتي ذخيره مي شوند")
        Me.CmdSave.UseVisualStyleBackColor = False
        '
        'timTool
        '
        Me.timTool.Interval = 2000
        '
        'txtCode
        '
        Me.txtCode.Location = New System.Drawing.Point(627, 28)
        Me.txtCode.MaxLength = 7
        Me.txtCode.Name = "txtCode"
        Me.txtCode.Size = New System.Drawing.Size(76, 36)
        Me.txtCode.TabIndex = 1
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.txt_Arz)
        Me.GroupBox1.Controls.Add(Me.txt_Tol)
        Me.GroupBox1.Controls.Add(Me.CmdExit)
        Me.GroupBox1.Controls.Add(Me.CmdSave)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Location = New System.Drawing.Point(13, 213)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(754, 68)
        Me.GroupBox1.TabIndex = 7
        Me.GroupBox1.TabStop = False
        '
        'txt_Arz
        '
        Me.txt_Arz.Location = New System.Drawing.Point(117, 23)
        Me.txt_Arz.Name = "txt_Arz"
        Me.txt_Arz.Size = New System.Drawing.Size(146, 36)
        Me.txt_Arz.TabIndex = 15
        '
        'txt_Tol
        '
        Me.txt_Tol.Location = New System.Drawing.Point(386, 23)
        Me.txt_Tol.Name = "txt_Tol"
        Me.txt_Tol.Size = New System.Drawing.Size(146, 36)
        Me.txt_Tol.TabIndex = 14
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Location = New System.Drawing.Point(534, 27)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(85, 29)
        Me.Label5.TabIndex = 10
        Me.Label5.Text = "مختصات X:"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Location = New System.Drawing.Point(261, 27)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(84, 29)
        Me.Label6.TabIndex = 12
        Me.Label6.Text = "مختصات Y:"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Location = New System.Drawing.Point(686, 167)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(76, 29)
        Me.Label7.TabIndex = 14
        Me.Label7.Text = "توضيحات:"
        '
        'txtMatn
        '
        Me.txtMatn.Location = New System.Drawing.Point(12, 163)
        Me.txtMatn.MaxLength = 100
        Me.txtMatn.Name = "txtMatn"
        Me.txtMatn.Size = New System.Drawing.Size(671, 36)
        Me.txtMatn.TabIndex = 15
        '
        'Z_Select4
        '
        Me.Z_Select4.BackColor = System.Drawing.Color.Transparent
        Me.Z_Select4.Font = New System.Drawing.Font("Traffic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Z_Select4.Location = New System.Drawing.Point(12, 96)
        Me.Z_Select4.Name = "Z_Select4"
        Me.Z_Select4.Size = New System.Drawing.Size(338, 36)
        Me.Z_Select4.TabIndex = 19
        Me.Z_Select4.z_Caption = "خيابان:"
        Me.Z_Select4.z_Filde_Name = "M_ADD"
        Me.Z_Select4.z_Form_Name = "M_ADD"
        Me.Z_Select4.z_ID = ""
        Me.Z_Select4.z_ID_Name = "Code_M_ADD"
        Me.Z_Select4.z_Name_Name = "Name_M_ADD"
        Me.Z_Select4.z_SQL_Filter = Nothing
        Me.Z_Select4.z_SQL_Select = "*"
        Me.Z_Select4.z_Text = ""
        '
        'Z_Select3
        '
        Me.Z_Select3.BackColor = System.Drawing.Color.Transparent
        Me.Z_Select3.Font = New System.Drawing.Font("Traffic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Z_Select3.Location = New System.Drawing.Point(377, 96)
        Me.Z_Select3.Name = "Z_Select3"
        Me.Z_Select3.Size = New System.Drawing.Size(386, 36)
        Me.Z_Select3.TabIndex = 18
        Me.Z_Select3.z_Caption = "منطقه:"
        Me.Z_Select3.z_Filde_Name = "M_Mantaghe"
        Me.Z_Select3.z_Form_Name = "M_Mantaghe"
        Me.Z_Select3.z_ID = ""
        Me.Z_Select3.z_ID_Name = "Code_M_Mantaghe"
        Me.Z_Select3.z_Name_Name = "Name_M_Mantaghe"
        Me.Z_Select3.z_SQL_Filter = Nothing
        Me.Z_Select3.z_SQL_Select = "*"
        Me.Z_Select3.z_Text = ""
        '
        'Z_Select2
        '
        Me.Z_Select2.BackColor = System.Drawing.Color.Transparent
        Me.Z_Select2.Font = New System.Drawing.Font("Traffic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Z_Select2.Location = New System.Drawing.Point(12, 28)
        Me.Z_Select2.Name = "Z_Select2"
        Me.Z_Select2.Size = New System.Drawing.Size(297, 36)
        Me.Z_Select2.TabIndex = 17
        Me.Z_Select2.z_Caption = "مالكيت تابلو"
        Me.Z_Select2.z_Filde_Name = "M_Malek"
        Me.Z_Select2.z_Form_Name = "M_Malek"
        Me.Z_Select2.z_ID = ""
        Me.Z_Select2.z_ID_Name = "Code_M_Malek"
        Me.Z_Select2.z_Name_Name = "Name_M_Malek"
        Me.Z_Select2.z_SQL_Filter = ""
        Me.Z_Select2.z_SQL_Select = "*"
        Me.Z_Select2.z_Text = ""
        '
        'Z_Select1
        '
        Me.Z_Select1.BackColor = System.Drawing.Color.Transparent
        Me.Z_Select1.Font = New System.Drawing.Font("Traffic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Z_Select1.Location = New System.Drawing.Point(315, 28)
        Me.Z_Select1.Name = "Z_Select1"
        Me.Z_Select1.Size = New System.Drawing.Size(306, 36)
        Me.Z_Select1.TabIndex = 16
        Me.Z_Select1.z_Caption = "نوع تابلو"
        Me.Z_Select1.z_Filde_Name = "M_Noe"
        Me.Z_Select1.z_Form_Name = "M_Noe"
        Me.Z_Select1.z_ID = ""
        Me.Z_Select1.z_ID_Name = "Code_M_Noe"
        Me.Z_Select1.z_Name_Name = "Name_M_Noe"
        Me.Z_Select1.z_SQL_Filter = Nothing
        Me.Z_Select1.z_SQL_Select = "Code_M_Noe as [كد] , Name_M_Noe as [عنوان]"
        Me.Z_Select1.z_Text = ""
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Location = New System.Drawing.Point(704, 32)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label1.Size = New System.Drawing.Size(64, 29)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "كد تابلو:"
        '
        'frm_M_Tablo
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = My.MySettings.Default.Form_BackColor
        Me.CancelButton = Me.CmdExit
        Me.ClientSize = New System.Drawing.Size(780, 293)
        Me.Controls.Add(Me.Z_Select4)
        Me.Controls.Add(Me.Z_Select3)
        Me.Controls.Add(Me.Z_Select2)
        Me.Controls.Add(Me.Z_Select1)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.txtMatn)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtCode)
        Me.DataBindings.Add(New System.Windows.Forms.Binding("FormBorderStyle", My.MySettings.Default, "form_Border_Style", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.Font = New System.Drawing.Font("Traffic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm_M_Tablo"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "تعريف تابلوها"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToltError As System.Windows.Forms.ToolTip
    Friend WithEvents ToltHelp As System.Windows.Forms.ToolTip
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog
    Friend WithEvents timTool As System.Windows.Forms.Timer
    Friend WithEvents txtCode As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents CmdExit As System.Windows.Forms.Button
    Friend WithEvents CmdSave As System.Windows.Forms.Button
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtMatn As System.Windows.Forms.TextBox
    Friend WithEvents Z_Select1 As Z_Select
    Friend WithEvents Z_Select2 As Z_Select
    Friend WithEvents Z_Select3 As Z_Select
    Friend WithEvents Z_Select4 As Z_Select
    Friend WithEvents txt_Arz As System.Windows.Forms.TextBox
    Friend WithEvents txt_Tol As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
End Class
