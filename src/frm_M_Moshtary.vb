' Adds or edits one customer row in the M_Moshtary table. The caller sets TableCode before showing
' the form. A positive code makes Load call L_data, which fills the text boxes and sets EditMode.
' Otherwise Load proposes the next free Code_MS. CmdSave checks the code and name, then S_Data
' builds an UPDATE or INSERT from the boxes and sets DialogResult to Yes once the command
' succeeds.
Imports System.Data.SqlClient
Public Class frm_M_Moshtary
    Public TableCode As String
    Public TableName As String
    ''' <summary>
    ''' Becomes True only when L_data finds the row, and it picks UPDATE over INSERT in S_Data.
    ''' </summary>
    Private EditMode As Boolean = False
    Private Sub frm_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' Any Ctrl combination and F12 go to the shared hot-key handler.
        If e.Control = True Or e.KeyCode = Keys.F12 Then MDL_Hot_key(Me, e)
    End Sub

    Private Sub frmClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Mdl_FrmClosing(Me, Nothing)
    End Sub
    Private Sub frm_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        Mdl_Graphic(Me, Color.Black, 5)
    End Sub


    Private Sub Frm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Not (Mdl_User_Level(Noe_User_Level.F_Moshtary)) Then Me.Close()
        ' TableCode must hold numeric text, since CDbl parses it here.
        If CDbl(TableCode) > 0 Then
            Call L_data()
        Else
            ' Suggests a new code from the table's Code_MS column for a new record.
            txtCode.Text = Mdl_DB_Max_Data(Me, Con, "M_Moshtary", "Code_MS", 1)
        End If

    End Sub
    Sub CmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdSave.Click
        ' Val reads leading digits, so "12ab" gives 12 and "abc" gives 0, which is rejected.
        If Val(txtCode.Text) < 1 Then
            Call Mdl_EmptyError(ToltError, txtCode, timTool, Label1.Text, "")
            Exit Sub
        End If
        If txtName.Text = "" Then
            Call Mdl_EmptyError(ToltError, txtName, timTool, Label2.Text, "")
            Exit Sub
        End If
        Call S_Data()
        txtCode.Focus()
    End Sub
    Sub L_data()
        '---------------------------------------------------------------
        On Error GoTo L0
        '---------------------------------------------------------------
        Dim Ds As New DataSet
        ' TableCode is joined into the query as a number, so it must not be empty here.
        If Not (Mdl_DB_Open_Data(Me, Ds, Con, "Select * from M_Moshtary Where Code_MS = " & TableCode, Nothing, "DB")) Then Exit Sub
        Dim Dt As DataTable = Ds.Tables("DB")
        ' When no row is found, EditMode stays False and a later save inserts a new row.
        If Dt.Rows.Count = 0 Then Exit Sub
        EditMode = True
        ' Columns are read by position, so the table's column order must be code, name, family
        ' name, tel, mobile and text.
        txtCode.Text = Dt.Rows(0).Item(0).ToString
        txtName.Text = Dt.Rows(0).Item(1).ToString
        txtFamil.Text = Dt.Rows(0).Item(2).ToString
        txtTel.Text = Dt.Rows(0).Item(3).ToString
        txtMobile.Text = Dt.Rows(0).Item(4).ToString
        txtMatn.Text = Dt.Rows(0).Item(5).ToString
        Dt = Nothing
        '---------------------------------------------------------------
        Exit Sub
L0:
        Mdl_MSGX(Me, "L_Data_" & Me.Text, True, "")
    End Sub


    Private Function S_Data() As Boolean
        '--------------------------------------------------------------
        On Error GoTo L0
        '--------------------------------------------------------------
        '--------------------------------------------------------------
        Dim Sql As String = ""
        '--------------------------------------------------------------
        If EditMode Then
            Sql = " Update M_Moshtary Set "
            Sql = Sql & "Code_MS = " & Val(txtCode.Text)
            ' Each single quote is doubled to keep the SQL literal intact, so O'Neil is written as
            ' 'O''Neil'.
            Sql = Sql & ",NAme_MS = '" & txtName.Text.Trim.Replace("'", "''") & "'"
            Sql = Sql & ",Fame_MS = '" & txtFamil.Text.Trim.Replace("'", "''") & "'"
            Sql = Sql & ",Tel_MS = '" & txtTel.Text.Trim.Replace("'", "''") & "'"
            Sql = Sql & ",Mobile = '" & txtMobile.Text.Trim.Replace("'", "''") & "'"
            Sql = Sql & ",Matn = '" & txtMatn.Text.Trim.Replace("'", "''") & "'"
            Sql = Sql & ",BGN =  " & 1
            ' Filters on the loaded TableCode rather than the box, so the code itself can be
            ' changed by the update.
            Sql = Sql & " Where Code_MS =" & TableCode
        Else
            ' The INSERT names no columns, so its seven values must follow the table's column
            ' order, with BGN last.
            Sql = "Insert into M_Moshtary values(" & Val(txtCode.Text)
            Sql = Sql & ",'" & txtName.Text.Trim.Replace("'", "''") & "'"
            Sql = Sql & ",'" & txtFamil.Text.Trim.Replace("'", "''") & "'"
            Sql = Sql & ",'" & txtTel.Text.Trim.Replace("'", "''") & "'"
            Sql = Sql & ",'" & txtMobile.Text.Trim.Replace("'", "''") & "'"
            Sql = Sql & ",'" & txtMatn.Text.Trim.Replace("'", "''") & "'"
            Sql = Sql & "," & 1 & ")"
        End If
        ' On failure the function returns its default False and DialogResult is not set.
        If Not (Mdl_DB_Sql_Command(Me, Con, Sql, True, "")) Then Exit Function
        ' Setting DialogResult closes a modal form and tells the caller a save happened.
        Me.DialogResult = Windows.Forms.DialogResult.Yes
        Return (True)
        '--------------------------------------------------------------
        Exit Function
L0:
        Mdl_MSGX(Me, "S_Data_" & Me.Text, True, "")
    End Function
    Private Sub timTool_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timTool.Tick
        ' Hides the tooltip on txtCode and stops the timer, so the error hint shows only briefly.
        ToltError.Hide(Me.txtCode)
        timTool.Enabled = False
    End Sub
    Private Sub TextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCode.KeyPress, txtTel.KeyPress, txtMobile.KeyPress, txtName.KeyPress, txtFamil.KeyPress, txtMatn.KeyPress
        '-----------------------------
        If sender.Name = txtCode.Name OrElse sender.Name = txtTel.Name OrElse sender.Name = txtMobile.Name Then
            ' Code, tel and mobile accept only the keys that the numeric filter allows.
            Call MDL_Num_Adad(e, "")
        End If
        '-----------------------------
        If Not e.KeyChar = Chr(13) Then Exit Sub
        '-----------------------------
        Select Case sender.Name
            Case txtCode.Name : txtName.Focus()
            Case txtName.Name : txtFamil.Focus()
            Case txtFamil.Name : txtTel.Focus()
            Case txtTel.Name : txtMobile.Focus()
            Case txtMobile.Name : txtMatn.Focus()
            Case txtMatn.Name : CmdSave.Focus()
        End Select
    End Sub
    Private Sub TextBox_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCode.GotFocus, txtName.GotFocus, txtFamil.GotFocus, txtMatn.GotFocus, txtTel.GotFocus, txtMobile.GotFocus
        ' Focused and unfocused boxes switch between the shared select and text colors.
        Mdl_GotFocus(True, sender, SelectColor, True)
    End Sub
    Private Sub TextBox_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCode.LostFocus, txtName.LostFocus, txtFamil.LostFocus, txtMatn.LostFocus, txtTel.LostFocus, txtMobile.LostFocus
        Mdl_LostFocus(True, sender, TextColor, True)
    End Sub


End Class
