<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_M_E_Report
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
        Me.CHB_Moshtary = New System.Windows.Forms.CheckBox()
        Me.CHB_Date_E = New System.Windows.Forms.CheckBox()
        Me.CHB_Date_Start = New System.Windows.Forms.CheckBox()
        Me.CHB_Date_End = New System.Windows.Forms.CheckBox()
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
        Me.Z_M_Moshtary1 = New Maps.Z_SH()
        Me.Z_M_Moshtary2 = New Maps.Z_SH()
        Me.Calend1 = New System.Windows.Forms.Button()
        Me.Z_Date1 = New Maps.Z_Date()
        Me.Calend2 = New System.Windows.Forms.Button()
        Me.Z_Date2 = New Maps.Z_Date()
        Me.Calend3 = New System.Windows.Forms.Button()
        Me.Z_Date3 = New Maps.Z_Date()
        Me.Calend4 = New System.Windows.Forms.Button()
        Me.Z_Date4 = New Maps.Z_Date()
        Me.Calend5 = New System.Windows.Forms.Button()
        Me.Z_Date5 = New Maps.Z_Date()
        Me.Calend6 = New System.Windows.Forms.Button()
        Me.Z_Date6 = New Maps.Z_Date()
        Me.lbl_Ta_6 = New System.Windows.Forms.Label()
        Me.lbl_Az_6 = New System.Windows.Forms.Label()
        Me.CHB_NUM_D = New System.Windows.Forms.CheckBox()
        Me.txtNUM_D2 = New System.Windows.Forms.TextBox()
        Me.txtNUM_D1 = New System.Windows.Forms.TextBox()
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
        Me.CmdReport.DataBindings.Add(New System.Windows.Forms.Binding("Text", My.MySettings.Default, "cmd_report_Text", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.CmdReport.FlatStyle = My.MySettings.Default.cmd_Flat
        Me.CmdReport.Location = New System.Drawing.Point(511, 24)
        Me.CmdReport.Name = "CmdReport"
        Me.CmdReport.Size = New System.Drawing.Size(100, 35)
        Me.CmdReport.TabIndex = 0
        Me.CmdReport.Text = My.MySettings.Default.cmd_report_Text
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
        Me.txtCode1.Location = New System.Drawing.Point(263, 35)
        Me.txtCode1.MaxLength = 7
        Me.txtCode1.Name = "txtCode1"
        Me.txtCode1.Size = New System.Drawing.Size(212, 36)
        Me.txtCode1.TabIndex = 2
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.CmdExit)
        Me.GroupBox1.Controls.Add(Me.CmdReport)
        Me.GroupBox1.Location = New System.Drawing.Point(13, 349)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(621, 68)
        Me.GroupBox1.TabIndex = 41
        Me.GroupBox1.TabStop = False
        '
        'txtCode2
        '
        Me.txtCode2.Enabled = False
        Me.txtCode2.Location = New System.Drawing.Point(16, 35)
        Me.txtCode2.MaxLength = 7
        Me.txtCode2.Name = "txtCode2"
        Me.txtCode2.Size = New System.Drawing.Size(212, 36)
        Me.txtCode2.TabIndex = 4
        '
        'CHB_Code
        '
        Me.CHB_Code.AutoSize = True
        Me.CHB_Code.Location = New System.Drawing.Point(540, 37)
        Me.CHB_Code.Name = "CHB_Code"
        Me.CHB_Code.Size = New System.Drawing.Size(96, 33)
        Me.CHB_Code.TabIndex = 0
        Me.CHB_Code.Text = "درخواست"
        Me.CHB_Code.UseVisualStyleBackColor = True
        '
        'CHB_Moshtary
        '
        Me.CHB_Moshtary.AutoSize = True
        Me.CHB_Moshtary.Location = New System.Drawing.Point(556, 90)
        Me.CHB_Moshtary.Name = "CHB_Moshtary"
        Me.CHB_Moshtary.Size = New System.Drawing.Size(80, 33)
        Me.CHB_Moshtary.TabIndex = 5
        Me.CHB_Moshtary.Text = "متقاضي"
        Me.CHB_Moshtary.UseVisualStyleBackColor = True
        '
        'CHB_Date_E
        '
        Me.CHB_Date_E.AutoSize = True
        Me.CHB_Date_E.Location = New System.Drawing.Point(543, 143)
        Me.CHB_Date_E.Name = "CHB_Date_E"
        Me.CHB_Date_E.Size = New System.Drawing.Size(93, 33)
        Me.CHB_Date_E.TabIndex = 10
        Me.CHB_Date_E.Text = "تاريخ ثبت"
        Me.CHB_Date_E.UseVisualStyleBackColor = True
        '
        'CHB_Date_Start
        '
        Me.CHB_Date_Start.AutoSize = True
        Me.CHB_Date_Start.Location = New System.Drawing.Point(533, 196)
        Me.CHB_Date_Start.Name = "CHB_Date_Start"
        Me.CHB_Date_Start.Size = New System.Drawing.Size(103, 33)
        Me.CHB_Date_Start.TabIndex = 17
        Me.CHB_Date_Start.Text = "تاريخ شروع"
        Me.CHB_Date_Start.UseVisualStyleBackColor = True
        '
        'CHB_Date_End
        '
        Me.CHB_Date_End.AutoSize = True
        Me.CHB_Date_End.Location = New System.Drawing.Point(541, 249)
        Me.CHB_Date_End.Name = "CHB_Date_End"
        Me.CHB_Date_End.Size = New System.Drawing.Size(95, 33)
        Me.CHB_Date_End.TabIndex = 24
        Me.CHB_Date_End.Text = "تاريخ اتمام"
        Me.CHB_Date_End.UseVisualStyleBackColor = True
        '
        'lbl_Az_1
        '
        Me.lbl_Az_1.AutoSize = True
        Me.lbl_Az_1.BackColor = System.Drawing.Color.Transparent
        Me.lbl_Az_1.Enabled = False
        Me.lbl_Az_1.Location = New System.Drawing.Point(481, 39)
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
        Me.lbl_Az_2.Location = New System.Drawing.Point(481, 92)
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
        Me.lbl_Az_3.Location = New System.Drawing.Point(476, 145)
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
        Me.lbl_Az_4.Location = New System.Drawing.Point(476, 198)
        Me.lbl_Az_4.Name = "lbl_Az_4"
        Me.lbl_Az_4.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.lbl_Az_4.Size = New System.Drawing.Size(26, 29)
        Me.lbl_Az_4.TabIndex = 18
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
        Me.lbl_Az_5.TabIndex = 25
        Me.lbl_Az_5.Text = "از:"
        '
        'lbl_Ta_1
        '
        Me.lbl_Ta_1.AutoSize = True
        Me.lbl_Ta_1.BackColor = System.Drawing.Color.Transparent
        Me.lbl_Ta_1.Enabled = False
        Me.lbl_Ta_1.Location = New System.Drawing.Point(234, 39)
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
        Me.lbl_Ta_2.Location = New System.Drawing.Point(234, 92)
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
        Me.lbl_Ta_3.Location = New System.Drawing.Point(234, 145)
        Me.lbl_Ta_3.Name = "lbl_Ta_3"
        Me.lbl_Ta_3.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.lbl_Ta_3.Size = New System.Drawing.Size(25, 29)
        Me.lbl_Ta_3.TabIndex = 14
        Me.lbl_Ta_3.Text = "تا:"
        '
        'lbl_Ta_4
        '
        Me.lbl_Ta_4.AutoSize = True
        Me.lbl_Ta_4.BackColor = System.Drawing.Color.Transparent
        Me.lbl_Ta_4.Enabled = False
        Me.lbl_Ta_4.Location = New System.Drawing.Point(234, 198)
        Me.lbl_Ta_4.Name = "lbl_Ta_4"
        Me.lbl_Ta_4.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.lbl_Ta_4.Size = New System.Drawing.Size(25, 29)
        Me.lbl_Ta_4.TabIndex = 21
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
        Me.lbl_Ta_5.TabIndex = 28
        Me.lbl_Ta_5.Text = "تا:"
        '
        'Z_M_Moshtary1
        '
        Me.Z_M_Moshtary1.BackColor = System.Drawing.Color.Transparent
        Me.Z_M_Moshtary1.Enabled = False
        Me.Z_M_Moshtary1.Font = New System.Drawing.Font("Traffic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Z_M_Moshtary1.Location = New System.Drawing.Point(263, 88)
        Me.Z_M_Moshtary1.Name = "Z_M_Moshtary1"
        Me.Z_M_Moshtary1.Size = New System.Drawing.Size(212, 36)
        Me.Z_M_Moshtary1.TabIndex = 7
        Me.Z_M_Moshtary1.z_Caption = ""
        Me.Z_M_Moshtary1.z_Filde_Name = "M_Moshtary"
        Me.Z_M_Moshtary1.z_ID = "0"
        Me.Z_M_Moshtary1.z_ID_Name = "Code_MS"
        Me.Z_M_Moshtary1.z_Name_Name = "Name_MS"
        Me.Z_M_Moshtary1.z_Noe = Maps.Z_SH.Ze_Noe_Main.Moshtary
        Me.Z_M_Moshtary1.z_NoeCode = 0
        Me.Z_M_Moshtary1.z_SQL = Nothing
        Me.Z_M_Moshtary1.z_Text = ""
        '
        'Z_M_Moshtary2
        '
        Me.Z_M_Moshtary2.BackColor = System.Drawing.Color.Transparent
        Me.Z_M_Moshtary2.Enabled = False
        Me.Z_M_Moshtary2.Font = New System.Drawing.Font("Traffic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Z_M_Moshtary2.Location = New System.Drawing.Point(13, 88)
        Me.Z_M_Moshtary2.Name = "Z_M_Moshtary2"
        Me.Z_M_Moshtary2.Size = New System.Drawing.Size(212, 36)
        Me.Z_M_Moshtary2.TabIndex = 9
        Me.Z_M_Moshtary2.z_Caption = ""
        Me.Z_M_Moshtary2.z_Filde_Name = "M_Moshtary"
        Me.Z_M_Moshtary2.z_ID = "0"
        Me.Z_M_Moshtary2.z_ID_Name = "Code_MS"
        Me.Z_M_Moshtary2.z_Name_Name = "Name_MS"
        Me.Z_M_Moshtary2.z_Noe = Maps.Z_SH.Ze_Noe_Main.Moshtary
        Me.Z_M_Moshtary2.z_NoeCode = 0
        Me.Z_M_Moshtary2.z_SQL = Nothing
        Me.Z_M_Moshtary2.z_Text = ""
        '
        'Calend1
        '
        Me.Calend1.BackgroundImage = My.Resources.Resources.cal
        Me.Calend1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Calend1.Enabled = False
        Me.Calend1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Calend1.Location = New System.Drawing.Point(263, 141)
        Me.Calend1.Name = "Calend1"
        Me.Calend1.Size = New System.Drawing.Size(37, 36)
        Me.Calend1.TabIndex = 13
        Me.Calend1.Tag = "No"
        '
        'Z_Date1
        '
        Me.Z_Date1.BackColor = System.Drawing.SystemColors.Window
        Me.Z_Date1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Z_Date1.Enabled = False
        Me.Z_Date1.Font = New System.Drawing.Font("Traffic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Z_Date1.Location = New System.Drawing.Point(299, 141)
        Me.Z_Date1.Name = "Z_Date1"
        Me.Z_Date1.Size = New System.Drawing.Size(176, 36)
        Me.Z_Date1.TabIndex = 12
        Me.Z_Date1.z_IS_No_Sale = True
        Me.Z_Date1.z_Text = "1388/01/01"
        '
        'Calend2
        '
        Me.Calend2.BackgroundImage = My.Resources.Resources.cal
        Me.Calend2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Calend2.Enabled = False
        Me.Calend2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Calend2.Location = New System.Drawing.Point(16, 141)
        Me.Calend2.Name = "Calend2"
        Me.Calend2.Size = New System.Drawing.Size(37, 36)
        Me.Calend2.TabIndex = 16
        Me.Calend2.Tag = "No"
        '
        'Z_Date2
        '
        Me.Z_Date2.BackColor = System.Drawing.SystemColors.Window
        Me.Z_Date2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Z_Date2.Enabled = False
        Me.Z_Date2.Font = New System.Drawing.Font("Traffic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Z_Date2.Location = New System.Drawing.Point(52, 141)
        Me.Z_Date2.Name = "Z_Date2"
        Me.Z_Date2.Size = New System.Drawing.Size(176, 36)
        Me.Z_Date2.TabIndex = 15
        Me.Z_Date2.z_IS_No_Sale = True
        Me.Z_Date2.z_Text = "1388/01/01"
        '
        'Calend3
        '
        Me.Calend3.BackgroundImage = My.Resources.Resources.cal
        Me.Calend3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Calend3.Enabled = False
        Me.Calend3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Calend3.Location = New System.Drawing.Point(263, 194)
        Me.Calend3.Name = "Calend3"
        Me.Calend3.Size = New System.Drawing.Size(37, 36)
        Me.Calend3.TabIndex = 20
        Me.Calend3.Tag = "No"
        '
        'Z_Date3
        '
        Me.Z_Date3.BackColor = System.Drawing.SystemColors.Window
        Me.Z_Date3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Z_Date3.Enabled = False
        Me.Z_Date3.Font = New System.Drawing.Font("Traffic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Z_Date3.Location = New System.Drawing.Point(299, 194)
        Me.Z_Date3.Name = "Z_Date3"
        Me.Z_Date3.Size = New System.Drawing.Size(176, 36)
        Me.Z_Date3.TabIndex = 19
        Me.Z_Date3.z_IS_No_Sale = True
        Me.Z_Date3.z_Text = "1388/01/01"
        '
        'Calend4
        '
        Me.Calend4.BackgroundImage = My.Resources.Resources.cal
        Me.Calend4.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Calend4.Enabled = False
        Me.Calend4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Calend4.Location = New System.Drawing.Point(16, 194)
        Me.Calend4.Name = "Calend4"
        Me.Calend4.Size = New System.Drawing.Size(37, 36)
        Me.Calend4.TabIndex = 23
        Me.Calend4.Tag = "No"
        '
        'Z_Date4
        '
        Me.Z_Date4.BackColor = System.Drawing.SystemColors.Window
        Me.Z_Date4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Z_Date4.Enabled = False
        Me.Z_Date4.Font = New System.Drawing.Font("Traffic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Z_Date4.Location = New System.Drawing.Point(52, 194)
        Me.Z_Date4.Name = "Z_Date4"
        Me.Z_Date4.Size = New System.Drawing.Size(176, 36)
        Me.Z_Date4.TabIndex = 22
        Me.Z_Date4.z_IS_No_Sale = True
        Me.Z_Date4.z_Text = "1388/01/01"
        '
        'Calend5
        '
        Me.Calend5.BackgroundImage = My.Resources.Resources.cal
        Me.Calend5.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Calend5.Enabled = False
        Me.Calend5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Calend5.Location = New System.Drawing.Point(263, 247)
        Me.Calend5.Name = "Calend5"
        Me.Calend5.Size = New System.Drawing.Size(37, 36)
        Me.Calend5.TabIndex = 27
        Me.Calend5.Tag = "No"
        '
        'Z_Date5
        '
        Me.Z_Date5.BackColor = System.Drawing.SystemColors.Window
        Me.Z_Date5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Z_Date5.Enabled = False
        Me.Z_Date5.Font = New System.Drawing.Font("Traffic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Z_Date5.Location = New System.Drawing.Point(299, 247)
        Me.Z_Date5.Name = "Z_Date5"
        Me.Z_Date5.Size = New System.Drawing.Size(176, 36)
        Me.Z_Date5.TabIndex = 26
        Me.Z_Date5.z_IS_No_Sale = True
        Me.Z_Date5.z_Text = "1388/01/01"
        '
        'Calend6
        '
        Me.Calend6.BackgroundImage = My.Resources.Resources.cal
        Me.Calend6.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Calend6.Enabled = False
        Me.Calend6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Calend6.Location = New System.Drawing.Point(16, 247)
        Me.Calend6.Name = "Calend6"
        Me.Calend6.Size = New System.Drawing.Size(37, 36)
        Me.Calend6.TabIndex = 30
        Me.Calend6.Tag = "No"
        '
        'Z_Date6
        '
        Me.Z_Date6.BackColor = System.Drawing.SystemColors.Window
        Me.Z_Date6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Z_Date6.Enabled = False
        Me.Z_Date6.Font = New System.Drawing.Font("Traffic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Z_Date6.Location = New System.Drawing.Point(52, 247)
        Me.Z_Date6.Name = "Z_Date6"
        Me.Z_Date6.Size = New System.Drawing.Size(176, 36)
        Me.Z_Date6.TabIndex = 29
        Me.Z_Date6.z_IS_No_Sale = True
        Me.Z_Date6.z_Text = "1388/01/01"
        '
        'lbl_Ta_6
        '
        Me.lbl_Ta_6.AutoSize = True
        Me.lbl_Ta_6.BackColor = System.Drawing.Color.Transparent
        Me.lbl_Ta_6.Enabled = False
        Me.lbl_Ta_6.Location = New System.Drawing.Point(234, 304)
        Me.lbl_Ta_6.Name = "lbl_Ta_6"
        Me.lbl_Ta_6.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.lbl_Ta_6.Size = New System.Drawing.Size(25, 29)
        Me.lbl_Ta_6.TabIndex = 34
        Me.lbl_Ta_6.Text = "تا:"
        '
        'lbl_Az_6
        '
        Me.lbl_Az_6.AutoSize = True
        Me.lbl_Az_6.BackColor = System.Drawing.Color.Transparent
        Me.lbl_Az_6.Enabled = False
        Me.lbl_Az_6.Location = New System.Drawing.Point(475, 304)
        Me.lbl_Az_6.Name = "lbl_Az_6"
        Me.lbl_Az_6.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.lbl_Az_6.Size = New System.Drawing.Size(26, 29)
        Me.lbl_Az_6.TabIndex = 32
        Me.lbl_Az_6.Text = "از:"
        '
        'CHB_NUM_D
        '
        Me.CHB_NUM_D.AutoSize = True
        Me.CHB_NUM_D.Location = New System.Drawing.Point(502, 302)
        Me.CHB_NUM_D.Name = "CHB_NUM_D"
        Me.CHB_NUM_D.Size = New System.Drawing.Size(134, 33)
        Me.CHB_NUM_D.TabIndex = 31
        Me.CHB_NUM_D.Text = "تعداد درخواست"
        Me.CHB_NUM_D.UseVisualStyleBackColor = True
        '
        'txtNUM_D2
        '
        Me.txtNUM_D2.Enabled = False
        Me.txtNUM_D2.Location = New System.Drawing.Point(16, 300)
        Me.txtNUM_D2.MaxLength = 7
        Me.txtNUM_D2.Name = "txtNUM_D2"
        Me.txtNUM_D2.Size = New System.Drawing.Size(212, 36)
        Me.txtNUM_D2.TabIndex = 35
        '
        'txtNUM_D1
        '
        Me.txtNUM_D1.Enabled = False
        Me.txtNUM_D1.Location = New System.Drawing.Point(263, 300)
        Me.txtNUM_D1.MaxLength = 7
        Me.txtNUM_D1.Name = "txtNUM_D1"
        Me.txtNUM_D1.Size = New System.Drawing.Size(212, 36)
        Me.txtNUM_D1.TabIndex = 33
        '
        'frm_M_E_Report
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = My.MySettings.Default.Form_BackColor
        Me.CancelButton = Me.CmdExit
        Me.ClientSize = New System.Drawing.Size(647, 429)
        Me.Controls.Add(Me.lbl_Ta_6)
        Me.Controls.Add(Me.lbl_Az_6)
        Me.Controls.Add(Me.CHB_NUM_D)
        Me.Controls.Add(Me.txtNUM_D2)
        Me.Controls.Add(Me.txtNUM_D1)
        Me.Controls.Add(Me.Calend6)
        Me.Controls.Add(Me.Z_Date6)
        Me.Controls.Add(Me.Calend5)
        Me.Controls.Add(Me.Z_Date5)
        Me.Controls.Add(Me.Calend4)
        Me.Controls.Add(Me.Z_Date4)
        Me.Controls.Add(Me.Calend3)
        Me.Controls.Add(Me.Z_Date3)
        Me.Controls.Add(Me.Calend2)
        Me.Controls.Add(Me.Z_Date2)
        Me.Controls.Add(Me.Calend1)
        Me.Controls.Add(Me.Z_Date1)
        Me.Controls.Add(Me.Z_M_Moshtary2)
        Me.Controls.Add(Me.Z_M_Moshtary1)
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
        Me.Controls.Add(Me.CHB_Date_End)
        Me.Controls.Add(Me.CHB_Date_Start)
        Me.Controls.Add(Me.CHB_Date_E)
        Me.Controls.Add(Me.CHB_Moshtary)
        Me.Controls.Add(Me.CHB_Code)
        Me.Controls.Add(Me.txtCode2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.txtCode1)
        Me.DataBindings.Add(New System.Windows.Forms.Binding("FormBorderStyle", My.MySettings.Default, "form_Border_Style", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.Font = New System.Drawing.Font("Traffic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm_M_E_Report"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "گزارش سفارشات"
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
    Friend WithEvents txtCode2 As System.Windows.Forms.TextBox
    Friend WithEvents CHB_Code As System.Windows.Forms.CheckBox
    Friend WithEvents CHB_Moshtary As System.Windows.Forms.CheckBox
    Friend WithEvents CHB_Date_E As System.Windows.Forms.CheckBox
    Friend WithEvents CHB_Date_Start As System.Windows.Forms.CheckBox
    Friend WithEvents CHB_Date_End As System.Windows.Forms.CheckBox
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
    Friend WithEvents Z_M_Moshtary1 As Maps.Z_SH
    Friend WithEvents Z_M_Moshtary2 As Maps.Z_SH
    Friend WithEvents Calend1 As System.Windows.Forms.Button
    Friend WithEvents Z_Date1 As Maps.Z_Date
    Friend WithEvents Calend2 As System.Windows.Forms.Button
    Friend WithEvents Z_Date2 As Maps.Z_Date
    Friend WithEvents Calend3 As System.Windows.Forms.Button
    Friend WithEvents Z_Date3 As Maps.Z_Date
    Friend WithEvents Calend4 As System.Windows.Forms.Button
    Friend WithEvents Z_Date4 As Maps.Z_Date
    Friend WithEvents Calend5 As System.Windows.Forms.Button
    Friend WithEvents Z_Date5 As Maps.Z_Date
    Friend WithEvents Calend6 As System.Windows.Forms.Button
    Friend WithEvents Z_Date6 As Maps.Z_Date
    Friend WithEvents lbl_Ta_6 As System.Windows.Forms.Label
    Friend WithEvents lbl_Az_6 As System.Windows.Forms.Label
    Friend WithEvents CHB_NUM_D As System.Windows.Forms.CheckBox
    Friend WithEvents txtNUM_D2 As System.Windows.Forms.TextBox
    Friend WithEvents txtNUM_D1 As System.Windows.Forms.TextBox
End Class
