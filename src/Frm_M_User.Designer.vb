<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_M_User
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
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ToltHelp = New System.Windows.Forms.ToolTip(Me.components)
        Me.CmdSave = New System.Windows.Forms.Button()
        Me.timTool = New System.Windows.Forms.Timer(Me.components)
        Me.txtName = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtCode = New System.Windows.Forms.TextBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.txtPass2 = New System.Windows.Forms.TextBox()
        Me.txtPass1 = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.CheckBox10 = New System.Windows.Forms.CheckBox()
        Me.CheckBox9 = New System.Windows.Forms.CheckBox()
        Me.CheckBox8 = New System.Windows.Forms.CheckBox()
        Me.CheckBox7 = New System.Windows.Forms.CheckBox()
        Me.CheckBox6 = New System.Windows.Forms.CheckBox()
        Me.CheckBox5 = New System.Windows.Forms.CheckBox()
        Me.CheckBox4 = New System.Windows.Forms.CheckBox()
        Me.CheckBox3 = New System.Windows.Forms.CheckBox()
        Me.CheckBox2 = New System.Windows.Forms.CheckBox()
        Me.Z_Select3 = New Maps.Z_Select()
        Me.CHB_Code = New System.Windows.Forms.CheckBox()
        Me.CHB_Noe = New System.Windows.Forms.CheckBox()
        Me.Z_Select1 = New Maps.Z_Select()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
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
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Location = New System.Drawing.Point(303, 31)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(70, 29)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "نام كاربر:"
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
        Me.CmdSave.Location = New System.Drawing.Point(413, 24)
        Me.CmdSave.Name = "CmdSave"
        Me.CmdSave.Size = New System.Drawing.Size(100, 35)
        Me.CmdSave.TabIndex = 0
        Me.CmdSave.Text = My.MySettings.Default.cmd_Save_Text
        Me.ToltHelp.SetToolTip(Me.CmdSave, "(Ctrl + S)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "بعد از تكميل اطلاعات مورد نياز با زدن اين كليد" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "اطلاعات بر روي بانك اطلاعاتي ذخيره مي شوند")
        Me.CmdSave.UseVisualStyleBackColor = False
        '
        'timTool
        '
        Me.timTool.Interval = 2000
        '
        'txtName
        '
        Me.txtName.Location = New System.Drawing.Point(13, 28)
        Me.txtName.MaxLength = 20
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(284, 36)
        Me.txtName.TabIndex = 3
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Location = New System.Drawing.Point(467, 31)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label1.Size = New System.Drawing.Size(71, 29)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "كد كاربر:"
        '
        'txtCode
        '
        Me.txtCode.Location = New System.Drawing.Point(379, 28)
        Me.txtCode.MaxLength = 7
        Me.txtCode.Name = "txtCode"
        Me.txtCode.Size = New System.Drawing.Size(82, 36)
        Me.txtCode.TabIndex = 1
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.CmdExit)
        Me.GroupBox1.Controls.Add(Me.CmdSave)
        Me.GroupBox1.Location = New System.Drawing.Point(13, 489)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(520, 68)
        Me.GroupBox1.TabIndex = 9
        Me.GroupBox1.TabStop = False
        '
        'txtPass2
        '
        Me.txtPass2.Location = New System.Drawing.Point(13, 82)
        Me.txtPass2.MaxLength = 20
        Me.txtPass2.Name = "txtPass2"
        Me.txtPass2.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPass2.Size = New System.Drawing.Size(160, 36)
        Me.txtPass2.TabIndex = 7
        Me.txtPass2.UseSystemPasswordChar = True
        '
        'txtPass1
        '
        Me.txtPass1.Location = New System.Drawing.Point(292, 82)
        Me.txtPass1.MaxLength = 20
        Me.txtPass1.Name = "txtPass1"
        Me.txtPass1.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPass1.Size = New System.Drawing.Size(160, 36)
        Me.txtPass1.TabIndex = 5
        Me.txtPass1.UseSystemPasswordChar = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Location = New System.Drawing.Point(461, 85)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(76, 29)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "كلمه عبور:"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Location = New System.Drawing.Point(177, 85)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(110, 29)
        Me.Label5.TabIndex = 6
        Me.Label5.Text = "تكرار كلمه عبور:"
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Location = New System.Drawing.Point(399, 47)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(78, 17)
        Me.CheckBox1.TabIndex = 0
        Me.CheckBox1.Text = "تعريف تابلو"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.CheckBox10)
        Me.GroupBox2.Controls.Add(Me.CheckBox9)
        Me.GroupBox2.Controls.Add(Me.CheckBox8)
        Me.GroupBox2.Controls.Add(Me.CheckBox7)
        Me.GroupBox2.Controls.Add(Me.CheckBox6)
        Me.GroupBox2.Controls.Add(Me.CheckBox5)
        Me.GroupBox2.Controls.Add(Me.CheckBox4)
        Me.GroupBox2.Controls.Add(Me.CheckBox3)
        Me.GroupBox2.Controls.Add(Me.CheckBox2)
        Me.GroupBox2.Controls.Add(Me.CheckBox1)
        Me.GroupBox2.Location = New System.Drawing.Point(11, 231)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(521, 264)
        Me.GroupBox2.TabIndex = 8
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "سطح دسترسي كاربر"
        '
        'CheckBox10
        '
        Me.CheckBox10.AutoSize = True
        Me.CheckBox10.Location = New System.Drawing.Point(105, 223)
        Me.CheckBox10.Name = "CheckBox10"
        Me.CheckBox10.Size = New System.Drawing.Size(77, 17)
        Me.CheckBox10.TabIndex = 9
        Me.CheckBox10.Text = "كاربر فعال"
        Me.CheckBox10.UseVisualStyleBackColor = True
        '
        'CheckBox9
        '
        Me.CheckBox9.AutoSize = True
        Me.CheckBox9.Location = New System.Drawing.Point(78, 179)
        Me.CheckBox9.Name = "CheckBox9"
        Me.CheckBox9.Size = New System.Drawing.Size(86, 17)
        Me.CheckBox9.TabIndex = 8
        Me.CheckBox9.Text = "حذف اطلاعات"
        Me.CheckBox9.UseVisualStyleBackColor = True
        '
        'CheckBox8
        '
        Me.CheckBox8.AutoSize = True
        Me.CheckBox8.Location = New System.Drawing.Point(77, 135)
        Me.CheckBox8.Name = "CheckBox8"
        Me.CheckBox8.Size = New System.Drawing.Size(92, 17)
        Me.CheckBox8.TabIndex = 7
        Me.CheckBox8.Text = "اصلاح اطلاعات"
        Me.CheckBox8.UseVisualStyleBackColor = True
        '
        'CheckBox7
        '
        Me.CheckBox7.AutoSize = True
        Me.CheckBox7.Location = New System.Drawing.Point(77, 91)
        Me.CheckBox7.Name = "CheckBox7"
        Me.CheckBox7.Size = New System.Drawing.Size(92, 17)
        Me.CheckBox7.TabIndex = 6
        Me.CheckBox7.Text = "تعريف كاربران"
        Me.CheckBox7.UseVisualStyleBackColor = True
        '
        'CheckBox6
        '
        Me.CheckBox6.AutoSize = True
        Me.CheckBox6.Location = New System.Drawing.Point(26, 47)
        Me.CheckBox6.Name = "CheckBox6"
        Me.CheckBox6.Size = New System.Drawing.Size(135, 17)
        Me.CheckBox6.TabIndex = 5
        Me.CheckBox6.Text = "پشتيبانگيري از اطلاعات"
        Me.CheckBox6.UseVisualStyleBackColor = True
        '
        'CheckBox5
        '
        Me.CheckBox5.AutoSize = True
        Me.CheckBox5.Location = New System.Drawing.Point(360, 223)
        Me.CheckBox5.Name = "CheckBox5"
        Me.CheckBox5.Size = New System.Drawing.Size(102, 17)
        Me.CheckBox5.TabIndex = 4
        Me.CheckBox5.Text = "گزارش سفارشات"
        Me.CheckBox5.UseVisualStyleBackColor = True
        '
        'CheckBox4
        '
        Me.CheckBox4.AutoSize = True
        Me.CheckBox4.Location = New System.Drawing.Point(382, 179)
        Me.CheckBox4.Name = "CheckBox4"
        Me.CheckBox4.Size = New System.Drawing.Size(90, 17)
        Me.CheckBox4.TabIndex = 3
        Me.CheckBox4.Text = "گزارش تابلوها"
        Me.CheckBox4.UseVisualStyleBackColor = True
        '
        'CheckBox3
        '
        Me.CheckBox3.AutoSize = True
        Me.CheckBox3.Location = New System.Drawing.Point(380, 135)
        Me.CheckBox3.Name = "CheckBox3"
        Me.CheckBox3.Size = New System.Drawing.Size(89, 17)
        Me.CheckBox3.TabIndex = 2
        Me.CheckBox3.Text = "ثبت سفارشات"
        Me.CheckBox3.UseVisualStyleBackColor = True
        '
        'CheckBox2
        '
        Me.CheckBox2.AutoSize = True
        Me.CheckBox2.Location = New System.Drawing.Point(370, 91)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.Size = New System.Drawing.Size(95, 17)
        Me.CheckBox2.TabIndex = 1
        Me.CheckBox2.Text = "تعريف مشتريان"
        Me.CheckBox2.UseVisualStyleBackColor = True
        '
        'Z_Select3
        '
        Me.Z_Select3.BackColor = System.Drawing.Color.Transparent
        Me.Z_Select3.Enabled = False
        Me.Z_Select3.Font = New System.Drawing.Font("Traffic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Z_Select3.Location = New System.Drawing.Point(13, 139)
        Me.Z_Select3.Name = "Z_Select3"
        Me.Z_Select3.Size = New System.Drawing.Size(374, 36)
        Me.Z_Select3.TabIndex = 20
        Me.Z_Select3.z_Caption = "منطقه"
        Me.Z_Select3.z_Filde_Name = "M_Mantaghe"
        Me.Z_Select3.z_Form_Name = "M_Mantaghe"
        Me.Z_Select3.z_ID = ""
        Me.Z_Select3.z_ID_Name = "Code_M_Mantaghe"
        Me.Z_Select3.z_Name_Name = "Name_M_Mantaghe"
        Me.Z_Select3.z_SQL_Filter = Nothing
        Me.Z_Select3.z_SQL_Select = "*"
        Me.Z_Select3.z_Text = ""
        '
        'CHB_Code
        '
        Me.CHB_Code.AutoSize = True
        Me.CHB_Code.Location = New System.Drawing.Point(387, 142)
        Me.CHB_Code.Name = "CHB_Code"
        Me.CHB_Code.Size = New System.Drawing.Size(145, 33)
        Me.CHB_Code.TabIndex = 21
        Me.CHB_Code.Text = "محدوديت منطقه:"
        Me.CHB_Code.UseVisualStyleBackColor = True
        '
        'CHB_Noe
        '
        Me.CHB_Noe.AutoSize = True
        Me.CHB_Noe.Location = New System.Drawing.Point(377, 191)
        Me.CHB_Noe.Name = "CHB_Noe"
        Me.CHB_Noe.Size = New System.Drawing.Size(155, 33)
        Me.CHB_Noe.TabIndex = 23
        Me.CHB_Noe.Text = "محدوديت نوع تابلو:"
        Me.CHB_Noe.UseVisualStyleBackColor = True
        '
        'Z_Select1
        '
        Me.Z_Select1.BackColor = System.Drawing.Color.Transparent
        Me.Z_Select1.Enabled = False
        Me.Z_Select1.Font = New System.Drawing.Font("Traffic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Z_Select1.Location = New System.Drawing.Point(12, 191)
        Me.Z_Select1.Name = "Z_Select1"
        Me.Z_Select1.Size = New System.Drawing.Size(375, 36)
        Me.Z_Select1.TabIndex = 24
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
        'frm_M_User
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = My.MySettings.Default.Form_BackColor
        Me.CancelButton = Me.CmdExit
        Me.ClientSize = New System.Drawing.Size(546, 569)
        Me.Controls.Add(Me.Z_Select1)
        Me.Controls.Add(Me.CHB_Noe)
        Me.Controls.Add(Me.CHB_Code)
        Me.Controls.Add(Me.Z_Select3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtPass2)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtPass1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtCode)
        Me.DataBindings.Add(New System.Windows.Forms.Binding("FormBorderStyle", My.MySettings.Default, "form_Border_Style", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.Font = New System.Drawing.Font("Traffic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm_M_User"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "تعريف كاربران"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToltError As System.Windows.Forms.ToolTip
    Friend WithEvents ToltHelp As System.Windows.Forms.ToolTip
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents timTool As System.Windows.Forms.Timer
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtCode As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents CmdExit As System.Windows.Forms.Button
    Friend WithEvents CmdSave As System.Windows.Forms.Button
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents txtPass2 As System.Windows.Forms.TextBox
    Friend WithEvents txtPass1 As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents CheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox7 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox6 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox5 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox4 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox3 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox10 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox9 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox8 As System.Windows.Forms.CheckBox
    Friend WithEvents Z_Select3 As Maps.Z_Select
    Friend WithEvents CHB_Code As System.Windows.Forms.CheckBox
    Friend WithEvents CHB_Noe As System.Windows.Forms.CheckBox
    Friend WithEvents Z_Select1 As Maps.Z_Select
End Class
