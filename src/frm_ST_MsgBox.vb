''' <summary>
''' Shows a modal message built from the shared MdlsMsgBox values, which callers must set before
''' loading the form, and reports the pressed button through DialogResult. MsgboxNoe chooses both
''' the icon and the buttons: the OkOnly kinds hide No and Cancel and center Ok, while the YesNo
''' kinds leave the layout unchanged.
''' </summary>
Public Class frm_ST_MsgBox
    Public SetFoucos As Boolean = True
    Public TextColor As System.Drawing.Color
    Public SelectColor As System.Drawing.Color = System.Drawing.Color.LightCyan
    Public LBLColor As System.Drawing.Color

    Private Sub frm_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.Control() Or e.KeyCode = Keys.F12 Then Call MouseKeybord.MDL_Hot_key(Me, e)
    End Sub

    Private Sub Frm_Load(sender As Object, e As EventArgs) Handles Me.Load

        Me.Text = MdlsMsgBox.MsgboxCaption
        Label1.Text = MdlsMsgBox.MsgboxTXT

        ' A MsgboxNoe value outside these six kinds sets no image, so PictureBox1 keeps its
        ' designer image.
        Select Case MdlsMsgBox.MsgboxNoe
            Case Noe_Msgbox.OkOnlyExcl, Noe_Msgbox.YesNoExcl
                PictureBox1.Image = ImageList1.Images(0)
            Case Noe_Msgbox.OkOnlyCrit, Noe_Msgbox.YesNoCrit
                PictureBox1.Image = ImageList1.Images(1)
            Case Noe_Msgbox.OkOnlyInfo, Noe_Msgbox.YesNoInfo
                PictureBox1.Image = ImageList1.Images(2)
        End Select


        Select Case MdlsMsgBox.MsgboxNoe
            Case Noe_Msgbox.OkOnlyExcl, Noe_Msgbox.OkOnlyCrit, Noe_Msgbox.OkOnlyInfo
                cmdNo.Visible = False
                CmdCancel.Visible = False
                ' Making Ok the CancelButton lets Escape close the dialog as Ok, since Cancel is
                ' hidden.
                CancelButton = CmdOk
                ' The Double result is rounded to Integer, so a width of 401 with an 80-wide
                ' button gives 160.5, which becomes 160.
                CmdOk.Left = (Me.Width - CmdOk.Width) / 2
            ' The YesNo kinds keep all three buttons at their designer positions.
            Case Noe_Msgbox.YesNoExcl
            Case Noe_Msgbox.YesNoCrit
            Case Noe_Msgbox.YesNoInfo
        End Select

    End Sub

    Private Sub frmClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Call MdlsPoblic.Mdl_FrmClosing(Me, Nothing)
    End Sub

    Private Sub frm_Paint(ByVal sender As System.Object, _
        ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        Call MdlsGraphic.Mdl_Graphic(Me, System.Drawing.Color.Black, 5)
    End Sub

    Sub CmdCancel_Click(sender As Object, e As EventArgs) Handles CmdCancel.Click

        Me.DialogResult = DialogResult.Cancel

    End Sub

    Public Sub CmdOk_Click(sender As Object, e As EventArgs) Handles CmdOk.Click
        ' Ok returns Yes rather than OK, so callers can test for DialogResult.Yes in both the
        ' OkOnly and YesNo kinds.
        Me.DialogResult = DialogResult.Yes
    End Sub

    Public Sub cmdNo_Click(sender As Object, e As EventArgs) Handles cmdNo.Click
        Me.DialogResult = DialogResult.No
    End Sub


End Class
