<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MdiMainForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MdiMainForm))
        Me.cmd_Exit = New System.Windows.Forms.Button
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.tb_Zoom_In = New System.Windows.Forms.ToolStripButton
        Me.tb_ZoomAll = New System.Windows.Forms.ToolStripButton
        Me.tb_Pan = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel
        Me.TL_Combo = New System.Windows.Forms.ToolStripComboBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.cmdRefresh = New System.Windows.Forms.Button
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.تنظيماتToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.تعاريفToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.حدفواصلاحتابلوهاToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.تعريفمشتريانToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.اجارهتابلوToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.گزارشToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.گزارشToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.گزارشاجارههاToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.امكاناتToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.پشتيبانگيريازاطلاعاتToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.تعريفكاربرانToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CH_L_Noe = New System.Windows.Forms.CheckedListBox
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip
        Me.TSB_X = New System.Windows.Forms.ToolStripStatusLabel
        Me.TSB_Y = New System.Windows.Forms.ToolStripStatusLabel
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel
        Me.TSB_Z = New System.Windows.Forms.ToolStripStatusLabel
        Me.ToolStripStatusLabel3 = New System.Windows.Forms.ToolStripStatusLabel
        Me.TSS_User = New System.Windows.Forms.ToolStripStatusLabel
        Me.TSS_Update = New System.Windows.Forms.ToolStripStatusLabel
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.CH_L_List = New System.Windows.Forms.CheckedListBox
        Me.Z_Date1 = New Maps.Z_Date
        Me.cmdFilter = New System.Windows.Forms.Button
        Me.CH_L_ADD = New System.Windows.Forms.CheckedListBox
        Me.CH_L_Mantaghe = New System.Windows.Forms.CheckedListBox
        Me.CH_L_Malek = New System.Windows.Forms.CheckedListBox
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.CmdNew = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.CmdSave = New System.Windows.Forms.Button
        Me.LST_Select = New System.Windows.Forms.ListBox
        Me.TP_PIC = New System.Windows.Forms.PictureBox
        Me.MAP = New Maps.Ocx_ImageControl
        Me.ToolStrip1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.TP_PIC, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmd_Exit
        '
        Me.cmd_Exit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmd_Exit.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmd_Exit.Font = New System.Drawing.Font("Traffic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.cmd_Exit.Location = New System.Drawing.Point(4, 16)
        Me.cmd_Exit.Name = "cmd_Exit"
        Me.cmd_Exit.Size = New System.Drawing.Size(84, 34)
        Me.cmd_Exit.TabIndex = 1
        Me.cmd_Exit.Text = "خروج"
        Me.cmd_Exit.UseVisualStyleBackColor = True
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tb_Zoom_In, Me.tb_ZoomAll, Me.tb_Pan, Me.ToolStripSeparator1, Me.ToolStripLabel1, Me.TL_Combo})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 24)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.ToolStrip1.Size = New System.Drawing.Size(905, 25)
        Me.ToolStrip1.TabIndex = 3
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'tb_Zoom_In
        '
        Me.tb_Zoom_In.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tb_Zoom_In.Image = Global.Maps.My.Resources.Resources.zoom_1
        Me.tb_Zoom_In.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tb_Zoom_In.Name = "tb_Zoom_In"
        Me.tb_Zoom_In.Size = New System.Drawing.Size(23, 22)
        Me.tb_Zoom_In.Text = "يزرگنمايي"
        '
        'tb_ZoomAll
        '
        Me.tb_ZoomAll.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tb_ZoomAll.Image = Global.Maps.My.Resources.Resources.search
        Me.tb_ZoomAll.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tb_ZoomAll.Name = "tb_ZoomAll"
        Me.tb_ZoomAll.Size = New System.Drawing.Size(23, 22)
        Me.tb_ZoomAll.Text = "نمايش همه نقشه"
        '
        'tb_Pan
        '
        Me.tb_Pan.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tb_Pan.Image = CType(resources.GetObject("tb_Pan.Image"), System.Drawing.Image)
        Me.tb_Pan.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tb_Pan.Name = "tb_Pan"
        Me.tb_Pan.Size = New System.Drawing.Size(23, 22)
        Me.tb_Pan.Text = "tb_Pan"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(44, 22)
        Me.ToolStripLabel1.Text = "نمايش :"
        '
        'TL_Combo
        '
        Me.TL_Combo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.TL_Combo.Items.AddRange(New Object() {"همه تابلوها", "فقط تابلوهاي خالي", "فقط انتخاب شده ها", "فقط رزرو شده ها"})
        Me.TL_Combo.Name = "TL_Combo"
        Me.TL_Combo.Size = New System.Drawing.Size(121, 25)
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.cmdRefresh)
        Me.GroupBox1.Controls.Add(Me.cmd_Exit)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 538)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(206, 57)
        Me.GroupBox1.TabIndex = 4
        Me.GroupBox1.TabStop = False
        '
        'cmdRefresh
        '
        Me.cmdRefresh.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdRefresh.Font = New System.Drawing.Font("Traffic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.cmdRefresh.Location = New System.Drawing.Point(94, 15)
        Me.cmdRefresh.Name = "cmdRefresh"
        Me.cmdRefresh.Size = New System.Drawing.Size(106, 35)
        Me.cmdRefresh.TabIndex = 3
        Me.cmdRefresh.Text = "بازخواني نقشه"
        Me.cmdRefresh.UseVisualStyleBackColor = True
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.تنظيماتToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.MenuStrip1.Size = New System.Drawing.Size(905, 24)
        Me.MenuStrip1.TabIndex = 5
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'تنظيماتToolStripMenuItem
        '
        Me.تنظيماتToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.تعاريفToolStripMenuItem, Me.ToolStripMenuItem1, Me.ToolStripSeparator3, Me.گزارشToolStripMenuItem, Me.امكاناتToolStripMenuItem})
        Me.تنظيماتToolStripMenuItem.Name = "تنظيماتToolStripMenuItem"
        Me.تنظيماتToolStripMenuItem.Size = New System.Drawing.Size(48, 20)
        Me.تنظيماتToolStripMenuItem.Text = "تعاريف"
        '
        'تعاريفToolStripMenuItem
        '
        Me.تعاريفToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.حدفواصلاحتابلوهاToolStripMenuItem, Me.ToolStripSeparator2, Me.تعريفمشتريانToolStripMenuItem})
        Me.تعاريفToolStripMenuItem.Name = "تعاريفToolStripMenuItem"
        Me.تعاريفToolStripMenuItem.Size = New System.Drawing.Size(133, 22)
        Me.تعاريفToolStripMenuItem.Text = "تعاريف"
        '
        'حدفواصلاحتابلوهاToolStripMenuItem
        '
        Me.حدفواصلاحتابلوهاToolStripMenuItem.Name = "حدفواصلاحتابلوهاToolStripMenuItem"
        Me.حدفواصلاحتابلوهاToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F5
        Me.حدفواصلاحتابلوهاToolStripMenuItem.Size = New System.Drawing.Size(186, 22)
        Me.حدفواصلاحتابلوهاToolStripMenuItem.Text = "حدف و اصلاح تابلوها"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(183, 6)
        '
        'تعريفمشتريانToolStripMenuItem
        '
        Me.تعريفمشتريانToolStripMenuItem.Name = "تعريفمشتريانToolStripMenuItem"
        Me.تعريفمشتريانToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F6
        Me.تعريفمشتريانToolStripMenuItem.Size = New System.Drawing.Size(186, 22)
        Me.تعريفمشتريانToolStripMenuItem.Text = "تعريف مشتريان"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.اجارهتابلوToolStripMenuItem})
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(133, 22)
        Me.ToolStripMenuItem1.Text = "عمليات كاري"
        '
        'اجارهتابلوToolStripMenuItem
        '
        Me.اجارهتابلوToolStripMenuItem.Name = "اجارهتابلوToolStripMenuItem"
        Me.اجارهتابلوToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F7
        Me.اجارهتابلوToolStripMenuItem.Size = New System.Drawing.Size(160, 22)
        Me.اجارهتابلوToolStripMenuItem.Text = "ثبت سفارشات"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(130, 6)
        '
        'گزارشToolStripMenuItem
        '
        Me.گزارشToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.گزارشToolStripMenuItem1, Me.گزارشاجارههاToolStripMenuItem})
        Me.گزارشToolStripMenuItem.Name = "گزارشToolStripMenuItem"
        Me.گزارشToolStripMenuItem.Size = New System.Drawing.Size(133, 22)
        Me.گزارشToolStripMenuItem.Text = "گزارشات"
        '
        'گزارشToolStripMenuItem1
        '
        Me.گزارشToolStripMenuItem1.Name = "گزارشToolStripMenuItem1"
        Me.گزارشToolStripMenuItem1.ShortcutKeys = System.Windows.Forms.Keys.F8
        Me.گزارشToolStripMenuItem1.Size = New System.Drawing.Size(173, 22)
        Me.گزارشToolStripMenuItem1.Text = "گزارش تابلوها"
        '
        'گزارشاجارههاToolStripMenuItem
        '
        Me.گزارشاجارههاToolStripMenuItem.Name = "گزارشاجارههاToolStripMenuItem"
        Me.گزارشاجارههاToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F9
        Me.گزارشاجارههاToolStripMenuItem.Size = New System.Drawing.Size(173, 22)
        Me.گزارشاجارههاToolStripMenuItem.Text = "گزارش سفارشات"
        '
        'امكاناتToolStripMenuItem
        '
        Me.امكاناتToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.پشتيبانگيريازاطلاعاتToolStripMenuItem, Me.تعريفكاربرانToolStripMenuItem})
        Me.امكاناتToolStripMenuItem.Name = "امكاناتToolStripMenuItem"
        Me.امكاناتToolStripMenuItem.Size = New System.Drawing.Size(133, 22)
        Me.امكاناتToolStripMenuItem.Text = "امكانات"
        '
        'پشتيبانگيريازاطلاعاتToolStripMenuItem
        '
        Me.پشتيبانگيريازاطلاعاتToolStripMenuItem.Name = "پشتيبانگيريازاطلاعاتToolStripMenuItem"
        Me.پشتيبانگيريازاطلاعاتToolStripMenuItem.Size = New System.Drawing.Size(182, 22)
        Me.پشتيبانگيريازاطلاعاتToolStripMenuItem.Text = "پشتيبانگيري از اطلاعات"
        '
        'تعريفكاربرانToolStripMenuItem
        '
        Me.تعريفكاربرانToolStripMenuItem.Name = "تعريفكاربرانToolStripMenuItem"
        Me.تعريفكاربرانToolStripMenuItem.Size = New System.Drawing.Size(182, 22)
        Me.تعريفكاربرانToolStripMenuItem.Text = "تعريف كاربران"
        '
        'CH_L_Noe
        '
        Me.CH_L_Noe.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CH_L_Noe.BackColor = Global.Maps.My.MySettings.Default.Form_BackColor
        Me.CH_L_Noe.DataBindings.Add(New System.Windows.Forms.Binding("BackColor", Global.Maps.My.MySettings.Default, "Form_BackColor", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.CH_L_Noe.FormattingEnabled = True
        Me.CH_L_Noe.Location = New System.Drawing.Point(7, 7)
        Me.CH_L_Noe.Name = "CH_L_Noe"
        Me.CH_L_Noe.Size = New System.Drawing.Size(185, 49)
        Me.CH_L_Noe.TabIndex = 6
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TSB_X, Me.TSB_Y, Me.ToolStripStatusLabel1, Me.TSB_Z, Me.ToolStripStatusLabel3, Me.TSS_User, Me.TSS_Update})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 588)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.StatusStrip1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StatusStrip1.Size = New System.Drawing.Size(905, 29)
        Me.StatusStrip1.TabIndex = 8
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'TSB_X
        '
        Me.TSB_X.Name = "TSB_X"
        Me.TSB_X.Size = New System.Drawing.Size(17, 24)
        Me.TSB_X.Text = "X:"
        '
        'TSB_Y
        '
        Me.TSB_Y.Name = "TSB_Y"
        Me.TSB_Y.Size = New System.Drawing.Size(17, 24)
        Me.TSB_Y.Text = "Y:"
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(0, 24)
        '
        'TSB_Z
        '
        Me.TSB_Z.Name = "TSB_Z"
        Me.TSB_Z.Size = New System.Drawing.Size(17, 24)
        Me.TSB_Z.Text = "Z:"
        '
        'ToolStripStatusLabel3
        '
        Me.ToolStripStatusLabel3.Name = "ToolStripStatusLabel3"
        Me.ToolStripStatusLabel3.Size = New System.Drawing.Size(679, 24)
        Me.ToolStripStatusLabel3.Spring = True
        '
        'TSS_User
        '
        Me.TSS_User.Font = New System.Drawing.Font("Traffic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.TSS_User.Name = "TSS_User"
        Me.TSS_User.Size = New System.Drawing.Size(37, 24)
        Me.TSS_User.Text = "كاربر"
        '
        'TSS_Update
        '
        Me.TSS_Update.Font = New System.Drawing.Font("Traffic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.TSS_Update.Name = "TSS_Update"
        Me.TSS_Update.Size = New System.Drawing.Size(101, 24)
        Me.TSS_Update.Text = "آخرين بروزرساني"
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Location = New System.Drawing.Point(8, 62)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(206, 480)
        Me.TabControl1.TabIndex = 10
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = Global.Maps.My.MySettings.Default.Form_BackColor
        Me.TabPage1.Controls.Add(Me.CH_L_List)
        Me.TabPage1.Controls.Add(Me.Z_Date1)
        Me.TabPage1.Controls.Add(Me.cmdFilter)
        Me.TabPage1.Controls.Add(Me.CH_L_ADD)
        Me.TabPage1.Controls.Add(Me.CH_L_Mantaghe)
        Me.TabPage1.Controls.Add(Me.CH_L_Malek)
        Me.TabPage1.Controls.Add(Me.CH_L_Noe)
        Me.TabPage1.DataBindings.Add(New System.Windows.Forms.Binding("BackColor", Global.Maps.My.MySettings.Default, "Form_BackColor", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(198, 454)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "نقشه"
        '
        'CH_L_List
        '
        Me.CH_L_List.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CH_L_List.BackColor = Global.Maps.My.MySettings.Default.Form_BackColor
        Me.CH_L_List.DataBindings.Add(New System.Windows.Forms.Binding("BackColor", Global.Maps.My.MySettings.Default, "Form_BackColor", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.CH_L_List.FormattingEnabled = True
        Me.CH_L_List.Location = New System.Drawing.Point(7, 227)
        Me.CH_L_List.Name = "CH_L_List"
        Me.CH_L_List.Size = New System.Drawing.Size(185, 49)
        Me.CH_L_List.TabIndex = 13
        '
        'Z_Date1
        '
        Me.Z_Date1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Z_Date1.BackColor = System.Drawing.SystemColors.Window
        Me.Z_Date1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Z_Date1.Font = New System.Drawing.Font("Traffic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Z_Date1.Location = New System.Drawing.Point(85, 418)
        Me.Z_Date1.Name = "Z_Date1"
        Me.Z_Date1.Size = New System.Drawing.Size(105, 32)
        Me.Z_Date1.TabIndex = 12
        Me.Z_Date1.z_IS_No_Sale = True
        Me.Z_Date1.z_Text = "1387/01/01"
        '
        'cmdFilter
        '
        Me.cmdFilter.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdFilter.Font = New System.Drawing.Font("Traffic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.cmdFilter.Location = New System.Drawing.Point(6, 417)
        Me.cmdFilter.Name = "cmdFilter"
        Me.cmdFilter.Size = New System.Drawing.Size(78, 35)
        Me.cmdFilter.TabIndex = 2
        Me.cmdFilter.Text = "انجام فيلتر"
        Me.cmdFilter.UseVisualStyleBackColor = True
        '
        'CH_L_ADD
        '
        Me.CH_L_ADD.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CH_L_ADD.BackColor = Global.Maps.My.MySettings.Default.Form_BackColor
        Me.CH_L_ADD.DataBindings.Add(New System.Windows.Forms.Binding("BackColor", Global.Maps.My.MySettings.Default, "Form_BackColor", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.CH_L_ADD.FormattingEnabled = True
        Me.CH_L_ADD.Location = New System.Drawing.Point(7, 172)
        Me.CH_L_ADD.Name = "CH_L_ADD"
        Me.CH_L_ADD.Size = New System.Drawing.Size(185, 49)
        Me.CH_L_ADD.TabIndex = 9
        '
        'CH_L_Mantaghe
        '
        Me.CH_L_Mantaghe.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CH_L_Mantaghe.BackColor = Global.Maps.My.MySettings.Default.Form_BackColor
        Me.CH_L_Mantaghe.DataBindings.Add(New System.Windows.Forms.Binding("BackColor", Global.Maps.My.MySettings.Default, "Form_BackColor", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.CH_L_Mantaghe.FormattingEnabled = True
        Me.CH_L_Mantaghe.Location = New System.Drawing.Point(7, 117)
        Me.CH_L_Mantaghe.Name = "CH_L_Mantaghe"
        Me.CH_L_Mantaghe.Size = New System.Drawing.Size(185, 49)
        Me.CH_L_Mantaghe.TabIndex = 8
        '
        'CH_L_Malek
        '
        Me.CH_L_Malek.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CH_L_Malek.BackColor = Global.Maps.My.MySettings.Default.Form_BackColor
        Me.CH_L_Malek.DataBindings.Add(New System.Windows.Forms.Binding("BackColor", Global.Maps.My.MySettings.Default, "Form_BackColor", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.CH_L_Malek.FormattingEnabled = True
        Me.CH_L_Malek.Location = New System.Drawing.Point(7, 62)
        Me.CH_L_Malek.Name = "CH_L_Malek"
        Me.CH_L_Malek.Size = New System.Drawing.Size(185, 49)
        Me.CH_L_Malek.TabIndex = 7
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = Global.Maps.My.MySettings.Default.Form_BackColor
        Me.TabPage2.Controls.Add(Me.GroupBox2)
        Me.TabPage2.Controls.Add(Me.LST_Select)
        Me.TabPage2.DataBindings.Add(New System.Windows.Forms.Binding("BackColor", Global.Maps.My.MySettings.Default, "Form_BackColor", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(198, 454)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "ثبت درخواست"
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.CmdNew)
        Me.GroupBox2.Controls.Add(Me.cmdCancel)
        Me.GroupBox2.Controls.Add(Me.CmdSave)
        Me.GroupBox2.Location = New System.Drawing.Point(4, 403)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(191, 48)
        Me.GroupBox2.TabIndex = 11
        Me.GroupBox2.TabStop = False
        '
        'CmdNew
        '
        Me.CmdNew.BackColor = Global.Maps.My.MySettings.Default.cmd_BackColor
        Me.CmdNew.FlatStyle = Global.Maps.My.MySettings.Default.cmd_Flat
        Me.CmdNew.Location = New System.Drawing.Point(130, 13)
        Me.CmdNew.Name = "CmdNew"
        Me.CmdNew.Size = New System.Drawing.Size(57, 28)
        Me.CmdNew.TabIndex = 30
        Me.CmdNew.Text = "جديد"
        Me.CmdNew.UseVisualStyleBackColor = False
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = Global.Maps.My.MySettings.Default.cmd_BackColor
        Me.cmdCancel.DataBindings.Add(New System.Windows.Forms.Binding("FlatStyle", Global.Maps.My.MySettings.Default, "cmd_Flat", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.FlatStyle = Global.Maps.My.MySettings.Default.cmd_Flat
        Me.cmdCancel.Location = New System.Drawing.Point(4, 13)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(57, 28)
        Me.cmdCancel.TabIndex = 1
        Me.cmdCancel.Text = "انصراف"
        Me.cmdCancel.UseVisualStyleBackColor = False
        Me.cmdCancel.Visible = False
        '
        'CmdSave
        '
        Me.CmdSave.BackColor = Global.Maps.My.MySettings.Default.cmd_BackColor
        Me.CmdSave.DataBindings.Add(New System.Windows.Forms.Binding("Text", Global.Maps.My.MySettings.Default, "cmd_Save_Text", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.CmdSave.DataBindings.Add(New System.Windows.Forms.Binding("BackColor", Global.Maps.My.MySettings.Default, "cmd_BackColor", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.CmdSave.DataBindings.Add(New System.Windows.Forms.Binding("UseVisualStyleBackColor", Global.Maps.My.MySettings.Default, "cmd_Visual_Style", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.CmdSave.DataBindings.Add(New System.Windows.Forms.Binding("FlatStyle", Global.Maps.My.MySettings.Default, "cmd_Flat", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.CmdSave.FlatStyle = Global.Maps.My.MySettings.Default.cmd_Flat
        Me.CmdSave.Location = New System.Drawing.Point(66, 13)
        Me.CmdSave.Name = "CmdSave"
        Me.CmdSave.Size = New System.Drawing.Size(57, 28)
        Me.CmdSave.TabIndex = 0
        Me.CmdSave.Text = Global.Maps.My.MySettings.Default.cmd_Save_Text
        Me.CmdSave.UseVisualStyleBackColor = False
        Me.CmdSave.Visible = False
        '
        'LST_Select
        '
        Me.LST_Select.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LST_Select.BackColor = Global.Maps.My.MySettings.Default.Form_BackColor
        Me.LST_Select.DataBindings.Add(New System.Windows.Forms.Binding("BackColor", Global.Maps.My.MySettings.Default, "Form_BackColor", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.LST_Select.Enabled = False
        Me.LST_Select.FormattingEnabled = True
        Me.LST_Select.Location = New System.Drawing.Point(6, 18)
        Me.LST_Select.MultiColumn = True
        Me.LST_Select.Name = "LST_Select"
        Me.LST_Select.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.LST_Select.Size = New System.Drawing.Size(186, 381)
        Me.LST_Select.TabIndex = 7
        '
        'TP_PIC
        '
        Me.TP_PIC.BackColor = System.Drawing.Color.Transparent
        Me.TP_PIC.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.TP_PIC.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TP_PIC.Location = New System.Drawing.Point(390, 62)
        Me.TP_PIC.Name = "TP_PIC"
        Me.TP_PIC.Size = New System.Drawing.Size(462, 533)
        Me.TP_PIC.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.TP_PIC.TabIndex = 12
        Me.TP_PIC.TabStop = False
        Me.TP_PIC.Visible = False
        '
        'MAP
        '
        Me.MAP.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MAP.Image = Nothing
        Me.MAP.initialimage = Nothing
        Me.MAP.Location = New System.Drawing.Point(223, 62)
        Me.MAP.Name = "MAP"
        Me.MAP.Origin = New System.Drawing.Point(0, 0)
        Me.MAP.PanButton = System.Windows.Forms.MouseButtons.Left
        Me.MAP.PanMode = True
        Me.MAP.ScrollbarsVisible = True
        Me.MAP.Size = New System.Drawing.Size(673, 530)
        Me.MAP.StretchImageToFit = False
        Me.MAP.TabIndex = 11
        Me.MAP.ZoomFactor = 1
        Me.MAP.ZoomOnMouseWheel = True
        '
        'MdiMainForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = Global.Maps.My.MySettings.Default.Form_BackColor
        Me.CancelButton = Me.cmd_Exit
        Me.ClientSize = New System.Drawing.Size(905, 617)
        Me.Controls.Add(Me.TP_PIC)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.MAP)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.DataBindings.Add(New System.Windows.Forms.Binding("BackColor", Global.Maps.My.MySettings.Default, "Form_BackColor", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "MdiMainForm"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "مديريت تابلوهاي سطح شهر"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.TP_PIC, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmd_Exit As System.Windows.Forms.Button
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents tb_Zoom_In As System.Windows.Forms.ToolStripButton
    Friend WithEvents tb_Pan As System.Windows.Forms.ToolStripButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents تنظيماتToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents تعاريفToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents حدفواصلاحتابلوهاToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents تعريفمشتريانToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents اجارهتابلوToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tb_ZoomAll As System.Windows.Forms.ToolStripButton
    Friend WithEvents CH_L_Noe As System.Windows.Forms.CheckedListBox
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents TSB_X As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents TSB_Y As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents LST_Select As System.Windows.Forms.ListBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents CmdSave As System.Windows.Forms.Button
    Friend WithEvents CmdNew As System.Windows.Forms.Button
    Friend WithEvents CH_L_ADD As System.Windows.Forms.CheckedListBox
    Friend WithEvents CH_L_Mantaghe As System.Windows.Forms.CheckedListBox
    Friend WithEvents CH_L_Malek As System.Windows.Forms.CheckedListBox
    Friend WithEvents cmdFilter As System.Windows.Forms.Button
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents TSB_Z As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents MAP As Maps.Ocx_ImageControl
    Friend WithEvents Z_Date1 As Maps.Z_Date
    Friend WithEvents گزارشToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents گزارشToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents گزارشاجارههاToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripLabel1 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents TL_Combo As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents امكاناتToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents پشتيبانگيريازاطلاعاتToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents تعريفكاربرانToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TP_PIC As System.Windows.Forms.PictureBox
    Friend WithEvents CH_L_List As System.Windows.Forms.CheckedListBox
    Friend WithEvents cmdRefresh As System.Windows.Forms.Button
    Friend WithEvents ToolStripStatusLabel3 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents TSS_User As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents TSS_Update As System.Windows.Forms.ToolStripStatusLabel

End Class
