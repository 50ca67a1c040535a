<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_M_Report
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
        Me.CmdReport = New System.Windows.Forms.Button()
        Me.timTool = New System.Windows.Forms.Timer(Me.components)
        Me.txtCode1 = New System.Windows.Forms.TextBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.txtCode2 = New System.Windows.Forms.TextBox()
        Me.CHB_Code = New System.Windows.Forms.CheckBox()
        Me.CHB_Noe = New System.Windows.Forms.CheckBox()
        Me.CHB_Malek = New System.Windows.Forms.CheckBox()
        Me.CHB_Mantaghe = New System.Windows.Forms.CheckBox()
        Me.CHB_ADD = New System.Windows.Forms.CheckBox()
        Me.lbl_Az_1 = New System.Windows.Forms.Label()
        Me.lbl_Az_2 = New System.Windows.Forms.Label()
        Me.lbl_Az_3 = New System.Windows.Forms.Label()
        Me.lbl_Az_4 = New System.Windows.Forms.Label()
        Me.lbl_Az_5 = New System.Windows.Forms.Label()
        Me.lbl_Ta_1 = New System.Windows.Forms.Label()
        Me.lbl_Ta_2 = New System.Windows.Forms.Label()
        Me.lbl_Ta_3 = New System.Windows.Forms.Label()
        Me.lbl_Ta_4 = New System.Windows.Forms.Label()
        Me.lbl_Ta_5 = New System.Windows.Forms.Label()
        Me.Z_M_ADD2 = New Maps.Z_Select()
        Me.Z_M_Mantaghe2 = New Maps.Z_Select()
        Me.Z_M_Malek2 = New Maps.Z_Select()
        Me.Z_M_Tablo2 = New Maps.Z_Select()
        Me.Z_M_ADD1 = New Maps.Z_Select()
        Me.Z_M_Mantaghe1 = New Maps.Z_Select()
        Me.Z_M_Malek1 = New Maps.Z_Select()
        Me.Z_M_Tablo1 = New Maps.Z_Select()
        Me.Button1 = New System.Windows.Forms.Button()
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
        'CmdReport
        '
        Me.CmdReport.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CmdReport.BackColor = My.MySettings.Default.cmd_BackColor
        Me.CmdReport.DataBindings.Add(New System.Windows.Forms.Binding("BackColor", My.MySettings.Default, "cmd_BackColor", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.CmdReport.DataBindings.Add(New System.Windows.Forms.Binding("UseVisualStyleBackColor", My.MySettings.Default, "cmd_Visual_Style", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.CmdReport.DataBindings.Add(New System.Windows.Forms.Binding("FlatStyle", My.MySettings.Default, "cmd_Flat", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.CmdReport.FlatStyle = My.MySettings.Default.cmd_Flat
        Me.CmdReport.Location = New System.Drawing.Point(490, 24)
        Me.CmdReport.Name = "CmdReport"
        Me.CmdReport.Size = New System.Drawing.Size(100, 35)
        Me.CmdReport.TabIndex = 0
        Me.CmdReport.Text = "گزارش"
        Me.ToltHelp.SetToolTip(Me.CmdReport, "گزارش")
        Me.CmdReport.UseVisualStyleBackColor = False
        '
        'timTool
        '
        Me.timTool.Interval = 2000
        '
        'txtCode1
        '
        Me.txtCode1.Enabled = False
        Me.txtCode1.Location = New System.Drawing.Point(263, 31)
        Me.txtCode1.MaxLength = 7
        Me.txtCode1.Name = "txtCode1"
        Me.txtCode1.Size = New System.Drawing.Size(212, 36)
        Me.txtCode1.TabIndex = 2
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.Button1)
        Me.GroupBox1.Controls.Add(Me.CmdExit)
        Me.GroupBox1.Controls.Add(Me.CmdReport)
        Me.GroupBox1.Location = New System.Drawing.Point(13, 296)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(600, 68)
        Me.GroupBox1.TabIndex = 25
        Me.GroupBox1.TabStop = False
        '
        'txtCode2
        '
        Me.txtCode2.Enabled = False
        Me.txtCode2.Location = New System.Drawing.Point(16, 31)
        Me.txtCode2.MaxLength = 7
        Me.txtCode2.Name = "txtCode2"
        Me.txtCode2.Size = New System.Drawing.Size(212, 36)
        Me.txtCode2.TabIndex = 4
        '
        'CHB_Code
        '
        Me.CHB_Code.AutoSize = True
        Me.CHB_Code.Location = New System.Drawing.Point(529, 33)
        Me.CHB_Code.Name = "CHB_Code"
        Me.CHB_Code.Size = New System.Drawing.Size(80, 33)
        Me.CHB_Code.TabIndex = 0
        Me.CHB_Code.Text = "كد تابلو"
        Me.CHB_Code.UseVisualStyleBackColor = True
        '
        'CHB_Noe
        '
        Me.CHB_Noe.AutoSize = True
        Me.CHB_Noe.Location = New System.Drawing.Point(527, 87)
        Me.CHB_Noe.Name = "CHB_Noe"
        Me.CHB_Noe.Size = New System.Drawing.Size(82, 33)
        Me.CHB_Noe.TabIndex = 5
        Me.CHB_Noe.Text = "نوع تابلو"
        Me.CHB_Noe.UseVisualStyleBackColor = True
        '
        'CHB_Malek
        '
        Me.CHB_Malek.AutoSize = True
        Me.CHB_Malek.Location = New System.Drawing.Point(503, 141)
        Me.CHB_Malek.Name = "CHB_Malek"
        Me.CHB_Malek.Size = New System.Drawing.Size(106, 33)
        Me.CHB_Malek.TabIndex = 10
        Me.CHB_Malek.Text = "مالكيت تابلو"
        Me.CHB_Malek.UseVisualStyleBackColor = True
        '
        'CHB_Mantaghe
        '
        Me.CHB_Mantaghe.AutoSize = True
        Me.CHB_Mantaghe.Location = New System.Drawing.Point(537, 195)
        Me.CHB_Mantaghe.Name = "CHB_Mantaghe"
        Me.CHB_Mantaghe.Size = New System.Drawing.Size(72, 33)
        Me.CHB_Mantaghe.TabIndex = 15
        Me.CHB_Mantaghe.Text = "منطقه"
        Me.CHB_Mantaghe.UseVisualStyleBackColor = True
        '
        'CHB_ADD
        '
        Me.CHB_ADD.AutoSize = True
        Me.CHB_ADD.Location = New System.Drawing.Point(539, 249)
        Me.CHB_ADD.Name = "CHB_ADD"
        Me.CHB_ADD.Size = New System.Drawing.Size(70, 33)
        Me.CHB_ADD.TabIndex = 20
        Me.CHB_ADD.Text = "خيابان"
        Me.CHB_ADD.UseVisualStyleBackColor = True
        '
        'lbl_Az_1
        '
        Me.lbl_Az_1.AutoSize = True
        Me.lbl_Az_1.BackColor = System.Drawing.Color.Transparent
        Me.lbl_Az_1.Enabled = False
        Me.lbl_Az_1.Location = New System.Drawing.Point(481, 35)
        Me.lbl_Az_1.Name = "lbl_Az_1"
        Me.lbl_Az_1.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.lbl_Az_1.Size = New System.Drawing.Size(26, 29)
        Me.lbl_Az_1.TabIndex = 1
        Me.lbl_Az_1.Text = "از:"
        '
        'lbl_Az_2
        '
        Me.lbl_Az_2.AutoSize = True
        Me.lbl_Az_2.BackColor = System.Drawing.Color.Transparent
        Me.lbl_Az_2.Enabled = False
        Me.lbl_Az_2.Location = New System.Drawing.Point(481, 89)
        Me.lbl_Az_2.Name = "lbl_Az_2"
        Me.lbl_Az_2.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.lbl_Az_2.Size = New System.Drawing.Size(26, 29)
        Me.lbl_Az_2.TabIndex = 6
        Me.lbl_Az_2.Text = "از:"
        '
        'lbl_Az_3
        '
        Me.lbl_Az_3.AutoSize = True
        Me.lbl_Az_3.BackColor = System.Drawing.Color.Transparent
        Me.lbl_Az_3.Enabled = False
        Me.lbl_Az_3.Location = New System.Drawing.Point(476, 143)
        Me.lbl_Az_3.Name = "lbl_Az_3"
        Me.lbl_Az_3.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.lbl_Az_3.Size = New System.Drawing.Size(26, 29)
        Me.lbl_Az_3.TabIndex = 11
        Me.lbl_Az_3.Text = "از:"
        '
        'lbl_Az_4
        '
        Me.lbl_Az_4.AutoSize = True
        Me.lbl_Az_4.BackColor = System.Drawing.Color.Transparent
        Me.lbl_Az_4.Enabled = False
        Me.lbl_Az_4.Location = New System.Drawing.Point(476, 197)
        Me.lbl_Az_4.Name = "lbl_Az_4"
        Me.lbl_Az_4.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.lbl_Az_4.Size = New System.Drawing.Size(26, 29)
        Me.lbl_Az_4.TabIndex = 16
        Me.lbl_Az_4.Text = "از:"
        '
        'lbl_Az_5
        '
        Me.lbl_Az_5.AutoSize = True
        Me.lbl_Az_5.BackColor = System.Drawing.Color.Transparent
        Me.lbl_Az_5.Enabled = False
        Me.lbl_Az_5.Location = New System.Drawing.Point(476, 251)
        Me.lbl_Az_5.Name = "lbl_Az_5"
        Me.lbl_Az_5.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.lbl_Az_5.Size = New System.Drawing.Size(26, 29)
        Me.lbl_Az_5.TabIndex = 21
        Me.lbl_Az_5.Text = "از:"
        '
        'lbl_Ta_1
        '
        Me.lbl_Ta_1.AutoSize = True
        Me.lbl_Ta_1.BackColor = System.Drawing.Color.Transparent
        Me.lbl_Ta_1.Enabled = False
        Me.lbl_Ta_1.Location = New System.Drawing.Point(234, 35)
        Me.lbl_Ta_1.Name = "lbl_Ta_1"
        Me.lbl_Ta_1.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.lbl_Ta_1.Size = New System.Drawing.Size(25, 29)
        Me.lbl_Ta_1.TabIndex = 3
        Me.lbl_Ta_1.Text = "تا:"
        '
        'lbl_Ta_2
        '
        Me.lbl_Ta_2.AutoSize = True
        Me.lbl_Ta_2.BackColor = System.Drawing.Color.Transparent
        Me.lbl_Ta_2.Enabled = False
        Me.lbl_Ta_2.Location = New System.Drawing.Point(234, 89)
        Me.lbl_Ta_2.Name = "lbl_Ta_2"
        Me.lbl_Ta_2.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.lbl_Ta_2.Size = New System.Drawing.Size(25, 29)
        Me.lbl_Ta_2.TabIndex = 8
        Me.lbl_Ta_2.Text = "تا:"
        '
        'lbl_Ta_3
        '
        Me.lbl_Ta_3.AutoSize = True
        Me.lbl_Ta_3.BackColor = System.Drawing.Color.Transparent
        Me.lbl_Ta_3.Enabled = False
        Me.lbl_Ta_3.Location = New System.Drawing.Point(234, 143)
        Me.lbl_Ta_3.Name = "lbl_Ta_3"
        Me.lbl_Ta_3.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.lbl_Ta_3.Size = New System.Drawing.Size(25, 29)
        Me.lbl_Ta_3.TabIndex = 13
        Me.lbl_Ta_3.Text = "تا:"
        '
        'lbl_Ta_4
        '
        Me.lbl_Ta_4.AutoSize = True
        Me.lbl_Ta_4.BackColor = System.Drawing.Color.Transparent
        Me.lbl_Ta_4.Enabled = False
        Me.lbl_Ta_4.Location = New System.Drawing.Point(234, 197)
        Me.lbl_Ta_4.Name = "lbl_Ta_4"
        Me.lbl_Ta_4.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.lbl_Ta_4.Size = New System.Drawing.Size(25, 29)
        Me.lbl_Ta_4.TabIndex = 18
        Me.lbl_Ta_4.Text = "تا:"
        '
        'lbl_Ta_5
        '
        Me.lbl_Ta_5.AutoSize = True
        Me.lbl_Ta_5.BackColor = System.Drawing.Color.Transparent
        Me.lbl_Ta_5.Enabled = False
        Me.lbl_Ta_5.Location = New System.Drawing.Point(234, 251)
        Me.lbl_Ta_5.Name = "lbl_Ta_5"
        Me.lbl_Ta_5.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.lbl_Ta_5.Size = New System.Drawing.Size(25, 29)
        Me.lbl_Ta_5.TabIndex = 23
        Me.lbl_Ta_5.Text = "تا:"
        '
        'Z_M_ADD2
        '
        Me.Z_M_ADD2.BackColor = System.Drawing.Color.Transparent
        Me.Z_M_ADD2.Enabled = False
        Me.Z_M_ADD2.Font = New System.Drawing.Font("Traffic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Z_M_ADD2.Location = New System.Drawing.Point(16, 247)
        Me.Z_M_ADD2.Name = "Z_M_ADD2"
        Me.Z_M_ADD2.Size = New System.Drawing.Size(212, 36)
        Me.Z_M_ADD2.TabIndex = 24
        Me.Z_M_ADD2.z_Caption = ""
        Me.Z_M_ADD2.z_Filde_Name = "M_ADD"
        Me.Z_M_ADD2.z_Form_Name = "M_ADD"
        Me.Z_M_ADD2.z_ID = ""
        Me.Z_M_ADD2.z_ID_Name = "Code_M_ADD"
        Me.Z_M_ADD2.z_Name_Name = "Name_M_ADD"
        Me.Z_M_ADD2.z_SQL_Filter = Nothing
        Me.Z_M_ADD2.z_SQL_Select = "*"
        Me.Z_M_ADD2.z_Text = ""
        '
        'Z_M_Mantaghe2
        '
        Me.Z_M_Mantaghe2.BackColor = System.Drawing.Color.Transparent
        Me.Z_M_Mantaghe2.Enabled = False
        Me.Z_M_Mantaghe2.Font = New System.Drawing.Font("Traffic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Z_M_Mantaghe2.Location = New System.Drawing.Point(16, 193)
        Me.Z_M_Mantaghe2.Name = "Z_M_Mantaghe2"
        Me.Z_M_Mantaghe2.Size = New System.Drawing.Size(212, 36)
        Me.Z_M_Mantaghe2.TabIndex = 19
        Me.Z_M_Mantaghe2.z_Caption = ""
        Me.Z_M_Mantaghe2.z_Filde_Name = "M_Mantaghe"
        Me.Z_M_Mantaghe2.z_Form_Name = "M_Mantaghe"
        Me.Z_M_Mantaghe2.z_ID = ""
        Me.Z_M_Mantaghe2.z_ID_Name = "Code_M_Mantaghe"
        Me.Z_M_Mantaghe2.z_Name_Name = "Name_M_Mantaghe"
        Me.Z_M_Mantaghe2.z_SQL_Filter = Nothing
        Me.Z_M_Mantaghe2.z_SQL_Select = "*"
        Me.Z_M_Mantaghe2.z_Text = ""
        '
        'Z_M_Malek2
        '
        Me.Z_M_Malek2.BackColor = System.Drawing.Color.Transparent
        Me.Z_M_Malek2.Enabled = False
        Me.Z_M_Malek2.Font = New System.Drawing.Font("Traffic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Z_M_Malek2.Location = New System.Drawing.Point(16, 139)
        Me.Z_M_Malek2.Name = "Z_M_Malek2"
        Me.Z_M_Malek2.Size = New System.Drawing.Size(212, 36)
        Me.Z_M_Malek2.TabIndex = 14
        Me.Z_M_Malek2.z_Caption = ""
        Me.Z_M_Malek2.z_Filde_Name = "M_Malek"
        Me.Z_M_Malek2.z_Form_Name = "M_Malek"
        Me.Z_M_Malek2.z_ID = ""
        Me.Z_M_Malek2.z_ID_Name = "Code_M_Malek"
        Me.Z_M_Malek2.z_Name_Name = "Name_M_Malek"
        Me.Z_M_Malek2.z_SQL_Filter = ""
        Me.Z_M_Malek2.z_SQL_Select = "*"
        Me.Z_M_Malek2.z_Text = ""
        '
        'Z_M_Tablo2
        '
        Me.Z_M_Tablo2.BackColor = System.Drawing.Color.Transparent
        Me.Z_M_Tablo2.Enabled = False
        Me.Z_M_Tablo2.Font = New System.Drawing.Font("Traffic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Z_M_Tablo2.Location = New System.Drawing.Point(16, 85)
        Me.Z_M_Tablo2.Name = "Z_M_Tablo2"
        Me.Z_M_Tablo2.Size = New System.Drawing.Size(212, 36)
        Me.Z_M_Tablo2.TabIndex = 9
        Me.Z_M_Tablo2.z_Caption = ""
        Me.Z_M_Tablo2.z_Filde_Name = "M_Noe"
        Me.Z_M_Tablo2.z_Form_Name = "M_Noe"
        Me.Z_M_Tablo2.z_ID = ""
        Me.Z_M_Tablo2.z_ID_Name = "Code_M_Noe"
        Me.Z_M_Tablo2.z_Name_Name = "Name_M_Noe"
        Me.Z_M_Tablo2.z_SQL_Filter = Nothing
        Me.Z_M_Tablo2.z_SQL_Select = "Code_M_Noe as [كد] , Name_M_Noe as [عنوان]"
        Me.Z_M_Tablo2.z_Text = ""
        '
        'Z_M_ADD1
        '
        Me.Z_M_ADD1.BackColor = System.Drawing.Color.Transparent
        Me.Z_M_ADD1.Enabled = False
        Me.Z_M_ADD1.Font = New System.Drawing.Font("Traffic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Z_M_ADD1.Location = New System.Drawing.Point(263, 247)
        Me.Z_M_ADD1.Name = "Z_M_ADD1"
        Me.Z_M_ADD1.Size = New System.Drawing.Size(212, 36)
        Me.Z_M_ADD1.TabIndex = 22
        Me.Z_M_ADD1.z_Caption = ""
        Me.Z_M_ADD1.z_Filde_Name = "M_ADD"
        Me.Z_M_ADD1.z_Form_Name = "M_ADD"
        Me.Z_M_ADD1.z_ID = ""
        Me.Z_M_ADD1.z_ID_Name = "Code_M_ADD"
        Me.Z_M_ADD1.z_Name_Name = "Name_M_ADD"
        Me.Z_M_ADD1.z_SQL_Filter = Nothing
        Me.Z_M_ADD1.z_SQL_Select = "*"
        Me.Z_M_ADD1.z_Text = ""
        '
        'Z_M_Mantaghe1
        '
        Me.Z_M_Mantaghe1.BackColor = System.Drawing.Color.Transparent
        Me.Z_M_Mantaghe1.Enabled = False
        Me.Z_M_Mantaghe1.Font = New System.Drawing.Font("Traffic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Z_M_Mantaghe1.Location = New System.Drawing.Point(263, 193)
        Me.Z_M_Mantaghe1.Name = "Z_M_Mantaghe1"
        Me.Z_M_Mantaghe1.Size = New System.Drawing.Size(212, 36)
        Me.Z_M_Mantaghe1.TabIndex = 17
        Me.Z_M_Mantaghe1.z_Caption = ""
        Me.Z_M_Mantaghe1.z_Filde_Name = "M_Mantaghe"
        Me.Z_M_Mantaghe1.z_Form_Name = "M_Mantaghe"
        Me.Z_M_Mantaghe1.z_ID = ""
        Me.Z_M_Mantaghe1.z_ID_Name = "Code_M_Mantaghe"
        Me.Z_M_Mantaghe1.z_Name_Name = "Name_M_Mantaghe"
        Me.Z_M_Mantaghe1.z_SQL_Filter = Nothing
        Me.Z_M_Mantaghe1.z_SQL_Select = "*"
        Me.Z_M_Mantaghe1.z_Text = ""
        '
        'Z_M_Malek1
        '
        Me.Z_M_Malek1.BackColor = System.Drawing.Color.Transparent
        Me.Z_M_Malek1.Enabled = False
        Me.Z_M_Malek1.Font = New System.Drawing.Font("Traffic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Z_M_Malek1.Location = New System.Drawing.Point(263, 139)
        Me.Z_M_Malek1.Name = "Z_M_Malek1"
        Me.Z_M_Malek1.Size = New System.Drawing.Size(212, 36)
        Me.Z_M_Malek1.TabIndex = 12
        Me.Z_M_Malek1.z_Caption = ""
        Me.Z_M_Malek1.z_Filde_Name = "M_Malek"
        Me.Z_M_Malek1.z_Form_Name = "M_Malek"
        Me.Z_M_Malek1.z_ID = ""
        Me.Z_M_Malek1.z_ID_Name = "Code_M_Malek"
        Me.Z_M_Malek1.z_Name_Name = "Name_M_Malek"
        Me.Z_M_Malek1.z_SQL_Filter = ""
        Me.Z_M_Malek1.z_SQL_Select = "*"
        Me.Z_M_Malek1.z_Text = ""
        '
        'Z_M_Tablo1
        '
        Me.Z_M_Tablo1.BackColor = System.Drawing.Color.Transparent
        Me.Z_M_Tablo1.Enabled = False
        Me.Z_M_Tablo1.Font = New System.Drawing.Font("Traffic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Z_M_Tablo1.Location = New System.Drawing.Point(263, 85)
        Me.Z_M_Tablo1.Name = "Z_M_Tablo1"
        Me.Z_M_Tablo1.Size = New System.Drawing.Size(212, 36)
        Me.Z_M_Tablo1.TabIndex = 7
        Me.Z_M_Tablo1.z_Caption = ""
        Me.Z_M_Tablo1.z_Filde_Name = "M_Noe"
        Me.Z_M_Tablo1.z_Form_Name = "M_Noe"
        Me.Z_M_Tablo1.z_ID = ""
        Me.Z_M_Tablo1.z_ID_Name = "Code_M_Noe"
        Me.Z_M_Tablo1.z_Name_Name = "Name_M_Noe"
        Me.Z_M_Tablo1.z_SQL_Filter = Nothing
        Me.Z_M_Tablo1.z_SQL_Select = "Code_M_Noe as [كد] , Name_M_Noe as [عنوان]"
        Me.Z_M_Tablo1.z_Text = ""
        '
        'Button1
        '
        Me.Button1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button1.BackColor = My.MySettings.Default.cmd_BackColor
        Me.Button1.DataBindings.Add(New System.Windows.Forms.Binding("BackColor", My.MySettings.Default, "cmd_BackColor", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.Button1.DataBindings.Add(New System.Windows.Forms.Binding("UseVisualStyleBackColor", My.MySettings.Default, "cmd_Visual_Style", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.Button1.DataBindings.Add(New System.Windows.Forms.Binding("FlatStyle", My.MySettings.Default, "cmd_Flat", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.Button1.FlatStyle = My.MySettings.Default.cmd_Flat
        Me.Button1.Location = New System.Drawing.Point(221, 24)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(152, 35)
        Me.Button1.TabIndex = 2
        Me.Button1.Text = "گزارش سفارشات"
        Me.ToltHelp.SetToolTip(Me.Button1, "گزارش")
        Me.Button1.UseVisualStyleBackColor = False
        '
        'frm_M_Report
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = My.MySettings.Default.Form_BackColor
        Me.CancelButton = Me.CmdExit
        Me.ClientSize = New System.Drawing.Size(626, 376)
        Me.Controls.Add(Me.lbl_Ta_5)
        Me.Controls.Add(Me.lbl_Ta_4)
        Me.Controls.Add(Me.lbl_Ta_3)
        Me.Controls.Add(Me.lbl_Ta_2)
        Me.Controls.Add(Me.lbl_Ta_1)
        Me.Controls.Add(Me.lbl_Az_5)
        Me.Controls.Add(Me.lbl_Az_4)
        Me.Controls.Add(Me.lbl_Az_3)
        Me.Controls.Add(Me.lbl_Az_2)
        Me.Controls.Add(Me.lbl_Az_1)
        Me.Controls.Add(Me.CHB_ADD)
        Me.Controls.Add(Me.CHB_Mantaghe)
        Me.Controls.Add(Me.CHB_Malek)
        Me.Controls.Add(Me.CHB_Noe)
        Me.Controls.Add(Me.CHB_Code)
        Me.Controls.Add(Me.txtCode2)
        Me.Controls.Add(Me.Z_M_ADD2)
        Me.Controls.Add(Me.Z_M_Mantaghe2)
        Me.Controls.Add(Me.Z_M_Malek2)
        Me.Controls.Add(Me.Z_M_Tablo2)
        Me.Controls.Add(Me.Z_M_ADD1)
        Me.Controls.Add(Me.Z_M_Mantaghe1)
        Me.Controls.Add(Me.Z_M_Malek1)
        Me.Controls.Add(Me.Z_M_Tablo1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.txtCode1)
        Me.DataBindings.Add(New System.Windows.Forms.Binding("FormBorderStyle", My.MySettings.Default, "form_Border_Style", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.Font = New System.Drawing.Font("Traffic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm_M_Report"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "گزارش تابلوها"
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToltError As System.Windows.Forms.ToolTip
    Friend WithEvents ToltHelp As System.Windows.Forms.ToolTip
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog
    Friend WithEvents timTool As System.Windows.Forms.Timer
    Friend WithEvents txtCode1 As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents CmdExit As System.Windows.Forms.Button
    Friend WithEvents CmdReport As System.Windows.Forms.Button
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents Z_M_Tablo1 As Maps.Z_Select
    Friend WithEvents Z_M_Malek1 As Maps.Z_Select
    Friend WithEvents Z_M_Mantaghe1 As Maps.Z_Select
    Friend WithEvents Z_M_ADD1 As Maps.Z_Select
    Friend WithEvents Z_M_Tablo2 As Maps.Z_Select
    Friend WithEvents Z_M_Malek2 As Maps.Z_Select
    Friend WithEvents Z_M_Mantaghe2 As Maps.Z_Select
    Friend WithEvents Z_M_ADD2 As Maps.Z_Select
    Friend WithEvents txtCode2 As System.Windows.Forms.TextBox
    Friend WithEvents CHB_Code As System.Windows.Forms.CheckBox
    Friend WithEvents CHB_Noe As System.Windows.Forms.CheckBox
    Friend WithEvents CHB_Malek As System.Windows.Forms.CheckBox
    Friend WithEvents CHB_Mantaghe As System.Windows.Forms.CheckBox
    Friend WithEvents CHB_ADD As System.Windows.Forms.CheckBox
    Friend WithEvents lbl_Az_1 As System.Windows.Forms.Label
    Friend WithEvents lbl_Az_2 As System.Windows.Forms.Label
    Friend WithEvents lbl_Az_3 As System.Windows.Forms.Label
    Friend WithEvents lbl_Az_4 As System.Windows.Forms.Label
    Friend WithEvents lbl_Az_5 As System.Windows.Forms.Label
    Friend WithEvents lbl_Ta_1 As System.Windows.Forms.Label
    Friend WithEvents lbl_Ta_2 As System.Windows.Forms.Label
    Friend WithEvents lbl_Ta_3 As System.Windows.Forms.Label
    Friend WithEvents lbl_Ta_4 As System.Windows.Forms.Label
    Friend WithEvents lbl_Ta_5 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
End Class
