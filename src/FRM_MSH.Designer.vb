<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_MSH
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.ToltHelp = New System.Windows.Forms.ToolTip(Me.components)
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.CmdExit = New System.Windows.Forms.Button()
        Me.CmdEdit = New System.Windows.Forms.Button()
        Me.cmdDelet = New System.Windows.Forms.Button()
        Me.CmdNew = New System.Windows.Forms.Button()
        Me.CmdFind = New System.Windows.Forms.Button()
        Me.cmdPrint = New System.Windows.Forms.Button()
        Me.cmdSelect = New System.Windows.Forms.Button()
        Me.cmdEMap = New System.Windows.Forms.Button()
        Me.cmdBGN = New System.Windows.Forms.Button()
        Me.DGW = New System.Windows.Forms.DataGridView()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        CType(Me.DGW, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ToltHelp
        '
        Me.ToltHelp.AutoPopDelay = 5000
        Me.ToltHelp.InitialDelay = 1000
        Me.ToltHelp.ReshowDelay = 100
        Me.ToltHelp.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(724, 42)
        Me.TextBox1.MaxLength = 0
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(158, 36)
        Me.TextBox1.TabIndex = 37
        Me.ToltHelp.SetToolTip(Me.TextBox1, "جستجو")
        '
        'CmdExit
        '
        Me.CmdExit.BackColor = My.MySettings.Default.cmd_BackColor
        Me.CmdExit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CmdExit.FlatStyle = My.MySettings.Default.cmd_Flat
        Me.CmdExit.Location = New System.Drawing.Point(5, 23)
        Me.CmdExit.Name = "CmdExit"
        Me.CmdExit.Size = New System.Drawing.Size(90, 35)
        Me.CmdExit.TabIndex = 32
        Me.CmdExit.Text = My.MySettings.Default.cmd_Exit_Text
        Me.ToltHelp.SetToolTip(Me.CmdExit, "(Esc) - (F12)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "بستن فرم")
        Me.CmdExit.UseVisualStyleBackColor = False
        '
        'CmdEdit
        '
        Me.CmdEdit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CmdEdit.BackColor = My.MySettings.Default.cmd_BackColor
        Me.CmdEdit.FlatStyle = My.MySettings.Default.cmd_Flat
        Me.CmdEdit.Location = New System.Drawing.Point(863, 23)
        Me.CmdEdit.Name = "CmdEdit"
        Me.CmdEdit.Size = New System.Drawing.Size(90, 35)
        Me.CmdEdit.TabIndex = 30
        Me.CmdEdit.Text = "اصلاح"
        Me.ToltHelp.SetToolTip(Me.CmdEdit, "(Ctrl + E)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "اصلاح اطلاعات انتخاب شده" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "نكته:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "در صورتي كه داده مورد نظر شما در جاي ديگري مورد " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "استفاده قرار گرفته باشد كد آن قابل اصلاح " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "نمي باشد و پيغام خطا داده مي شود.")
        Me.CmdEdit.UseVisualStyleBackColor = False
        '
        'cmdDelet
        '
        Me.cmdDelet.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdDelet.BackColor = My.MySettings.Default.cmd_BackColor
        Me.cmdDelet.FlatStyle = My.MySettings.Default.cmd_Flat
        Me.cmdDelet.Location = New System.Drawing.Point(625, 23)
        Me.cmdDelet.Name = "cmdDelet"
        Me.cmdDelet.Size = New System.Drawing.Size(90, 35)
        Me.cmdDelet.TabIndex = 33
        Me.cmdDelet.Text = "حذف"
        Me.ToltHelp.SetToolTip(Me.cmdDelet, "(Ctrl + D)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "حذف اطلاعات انتخاب شده" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "نكته:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "در صورتي كه داده مورد نظر شما در جاي ديگري مورد " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "استفاده قرار گرفته باشد قابل حذف نمي باشد و پيغام " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "خطا داده مي شود.")
        Me.cmdDelet.UseVisualStyleBackColor = False
        '
        'CmdNew
        '
        Me.CmdNew.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CmdNew.BackColor = My.MySettings.Default.cmd_BackColor
        Me.CmdNew.FlatStyle = My.MySettings.Default.cmd_Flat
        Me.CmdNew.Location = New System.Drawing.Point(959, 23)
        Me.CmdNew.Name = "CmdNew"
        Me.CmdNew.Size = New System.Drawing.Size(90, 35)
        Me.CmdNew.TabIndex = 29
        Me.CmdNew.Text = "جديد"
        Me.ToltHelp.SetToolTip(Me.CmdNew, "(Ctrl + N)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "اضافه كردن اطلاعات جديد ")
        Me.CmdNew.UseVisualStyleBackColor = False
        '
        'CmdFind
        '
        Me.CmdFind.BackColor = My.MySettings.Default.cmd_BackColor
        Me.CmdFind.FlatStyle = My.MySettings.Default.cmd_Flat
        Me.CmdFind.Location = New System.Drawing.Point(628, 43)
        Me.CmdFind.Name = "CmdFind"
        Me.CmdFind.Size = New System.Drawing.Size(90, 35)
        Me.CmdFind.TabIndex = 38
        Me.CmdFind.Text = "جستجو"
        Me.ToltHelp.SetToolTip(Me.CmdFind, "(Ctrl + F)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "براي جستجوي هر يك از موارد در داده ها از اين گزينه استفاده نمائيد.")
        Me.CmdFind.UseVisualStyleBackColor = False
        '
        'cmdPrint
        '
        Me.cmdPrint.BackColor = My.MySettings.Default.cmd_BackColor
        Me.cmdPrint.FlatStyle = My.MySettings.Default.cmd_Flat
        Me.cmdPrint.Location = New System.Drawing.Point(237, 23)
        Me.cmdPrint.Name = "cmdPrint"
        Me.cmdPrint.Size = New System.Drawing.Size(90, 35)
        Me.cmdPrint.TabIndex = 43
        Me.cmdPrint.Text = "چاپ"
        Me.ToltHelp.SetToolTip(Me.cmdPrint, "(Ctrl + P)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "چاپ اطلاعات")
        Me.cmdPrint.UseVisualStyleBackColor = False
        '
        'cmdSelect
        '
        Me.cmdSelect.BackColor = My.MySettings.Default.cmd_BackColor
        Me.cmdSelect.FlatStyle = My.MySettings.Default.cmd_Flat
        Me.cmdSelect.Location = New System.Drawing.Point(104, 23)
        Me.cmdSelect.Name = "cmdSelect"
        Me.cmdSelect.Size = New System.Drawing.Size(90, 35)
        Me.cmdSelect.TabIndex = 44
        Me.cmdSelect.Text = "انتخاب"
        Me.ToltHelp.SetToolTip(Me.cmdSelect, "(Ctrl + Enter)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "انتخاب اطلاعات مورد نظر")
        Me.cmdSelect.UseVisualStyleBackColor = False
        '
        'cmdEMap
        '
        Me.cmdEMap.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdEMap.BackColor = My.MySettings.Default.cmd_BackColor
        Me.cmdEMap.FlatStyle = My.MySettings.Default.cmd_Flat
        Me.cmdEMap.Location = New System.Drawing.Point(721, 23)
        Me.cmdEMap.Name = "cmdEMap"
        Me.cmdEMap.Size = New System.Drawing.Size(136, 35)
        Me.cmdEMap.TabIndex = 45
        Me.cmdEMap.Text = "اصلاح روي نقشه"
        Me.ToltHelp.SetToolTip(Me.cmdEMap, "اصلاح بر روي نقشه")
        Me.cmdEMap.UseVisualStyleBackColor = False
        Me.cmdEMap.Visible = False
        '
        'cmdBGN
        '
        Me.cmdBGN.BackColor = My.MySettings.Default.cmd_BackColor
        Me.cmdBGN.FlatStyle = My.MySettings.Default.cmd_Flat
        Me.cmdBGN.Location = New System.Drawing.Point(333, 23)
        Me.cmdBGN.Name = "cmdBGN"
        Me.cmdBGN.Size = New System.Drawing.Size(90, 35)
        Me.cmdBGN.TabIndex = 46
        Me.cmdBGN.Text = "بايگاني"
        Me.ToltHelp.SetToolTip(Me.cmdBGN, "بايگاني و فعال سازي تابلو")
        Me.cmdBGN.UseVisualStyleBackColor = False
        Me.cmdBGN.Visible = False
        '
        'DGW
        '
        Me.DGW.AllowUserToAddRows = False
        Me.DGW.AllowUserToDeleteRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.Azure
        Me.DGW.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.DGW.ColumnHeadersHeight = 35
        Me.DGW.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DGW.Location = New System.Drawing.Point(12, 86)
        Me.DGW.MultiSelect = False
        Me.DGW.Name = "DGW"
        Me.DGW.ReadOnly = True
        Me.DGW.RowHeadersWidth = 25
        Me.DGW.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.DGW.RowTemplate.Height = 25
        Me.DGW.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGW.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DGW.Size = New System.Drawing.Size(1055, 450)
        Me.DGW.TabIndex = 28
        '
        'ComboBox1
        '
        Me.ComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Location = New System.Drawing.Point(888, 42)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.ComboBox1.Size = New System.Drawing.Size(111, 37)
        Me.ComboBox1.TabIndex = 39
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.cmdBGN)
        Me.GroupBox1.Controls.Add(Me.cmdEMap)
        Me.GroupBox1.Controls.Add(Me.CmdExit)
        Me.GroupBox1.Controls.Add(Me.cmdSelect)
        Me.GroupBox1.Controls.Add(Me.cmdDelet)
        Me.GroupBox1.Controls.Add(Me.cmdPrint)
        Me.GroupBox1.Controls.Add(Me.CmdNew)
        Me.GroupBox1.Controls.Add(Me.CmdEdit)
        Me.GroupBox1.Location = New System.Drawing.Point(11, 530)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(1056, 68)
        Me.GroupBox1.TabIndex = 45
        Me.GroupBox1.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(1005, 46)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(57, 29)
        Me.Label1.TabIndex = 46
        Me.Label1.Text = "جستجو"
        '
        'PictureBox1
        '
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Image = My.Resources.Resources.edit
        Me.PictureBox1.Location = New System.Drawing.Point(11, 42)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(40, 40)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 47
        Me.PictureBox1.TabStop = False
        Me.ToltHelp.SetToolTip(Me.PictureBox1, "Export To Excel")
        '
        'frm_MSH
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = My.MySettings.Default.Form_BackColor
        Me.CancelButton = Me.CmdExit
        Me.ClientSize = New System.Drawing.Size(1079, 606)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ComboBox1)
        Me.Controls.Add(Me.CmdFind)
        Me.Controls.Add(Me.DGW)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Font = New System.Drawing.Font("Traffic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.FormBorderStyle = My.MySettings.Default.form_Border_Style
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm_MSH"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "حذف و اصلاح"
        CType(Me.DGW, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToltHelp As System.Windows.Forms.ToolTip
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents CmdExit As System.Windows.Forms.Button
    Friend WithEvents CmdEdit As System.Windows.Forms.Button
    Friend WithEvents cmdDelet As System.Windows.Forms.Button
    Friend WithEvents CmdNew As System.Windows.Forms.Button
    Friend WithEvents DGW As System.Windows.Forms.DataGridView
    Friend WithEvents CmdFind As System.Windows.Forms.Button
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents cmdPrint As System.Windows.Forms.Button
    Friend WithEvents cmdSelect As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmdEMap As System.Windows.Forms.Button
    Friend WithEvents cmdBGN As System.Windows.Forms.Button
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
End Class
