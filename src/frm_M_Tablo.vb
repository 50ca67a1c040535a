' Creates or edits one row of the M_Tablo table. On load it either reads the row for TableCode or
' proposes a new code, and it fills the two numeric boxes from TableName or from that row. Save
' checks each required field in order, builds an UPDATE or an INSERT, runs it, sets DialogResult
' to Yes and refreshes the main form's filter. EditMode is set only by L_data, so whether a row
' was actually loaded decides which statement S_Data builds.
Option Explicit On
Public Class frm_M_Tablo
    Public TableCode As Long
    Public TableName As String
    ''' <summary>
    ''' These hold the values shown in txt_Tol and txt_Arz. Frm_Load writes them to the boxes only
    ''' after both TableName parsing and L_data have run, so values from a loaded row replace those
    ''' taken from TableName.
    ''' </summary>
    Dim c_Tol As Double, c_Arz As Double
    Dim EditMode As Boolean = False
    Private Sub frm_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.Control Or e.KeyCode = Keys.F12 Then Call MDL_Hot_key(Me, e)
    End Sub
    Private Sub frmClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Call Mdl_FrmClosing(Me, Nothing)
    End Sub

    Private Sub Frm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim L_Arz() As String
        If Mdl_User_Level(Noe_User_Level.F_Tablo) = False Then Me.Close()
        If TableName <> "" Then
            ' TableName is split into lines, and the first two characters of each line are
            ' dropped; for example, lines "T:120" and "A:80" give c_Tol 120 and c_Arz 80.
            L_Arz = Split(TableName, vbCrLf)
            c_Tol = Mid(L_Arz(0), 3)
            c_Arz = Mid(L_Arz(1), 3)
        End If
        If TableCode > 0 Then
            Call L_data()
        Else
            ' With no code given, txtCode takes the value Mdl_DB_Max_Data returns for Code_T, and
            ' the text and selector fields are cleared for a fresh entry.
            txtCode.Text = Mdl_DB_Max_Data(Me, Con, "M_Tablo", "Code_T", 1)
            txtMatn.Clear()
            Z_Select1.Clear()
            Z_Select2.Clear()
            Z_Select3.Clear()
            Z_Select4.Clear()
        End If
        txt_Tol.Text = c_Tol
        txt_Arz.Text = c_Arz
    End Sub
    Public Sub CmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdSave.Click
        ' The checks run in field order and stop at the first failure, so only one error tooltip
        ' appears. Val returns 0 for blank or non-numeric text, which fails the < 1 test.
        If Val(txtCode.Text) < 1 Then
            Call Mdl_EmptyError(ToltError, txtCode, timTool, Label1.Text, "")
        ElseIf Val(txt_Tol.Text) < 1 Then
            Call Mdl_EmptyError(ToltError, txt_Tol, timTool, Label5.Text, "")
        ElseIf Val(txt_Arz.Text) < 1 Then
            Call Mdl_EmptyError(ToltError, txt_Arz, timTool, Label6.Text, "")
        ElseIf Z_Select1.z_Text = "" Then
            Call Mdl_EmptyError(ToltError, Z_Select1, timTool, Z_Select1.z_Caption, "")
        ElseIf Z_Select2.z_Text = "" Then
            Call Mdl_EmptyError(ToltError, Z_Select2, timTool, Z_Select2.z_Caption, "")
        ElseIf Z_Select3.z_Text = "" Then
            Call Mdl_EmptyError(ToltError, Z_Select3, timTool, Z_Select3.z_Caption, "")
        ElseIf Z_Select4.z_Text = "" Then
            Call Mdl_EmptyError(ToltError, Z_Select4, timTool, Z_Select4.z_Caption, "")
        Else
            ' The Boolean from S_Data is not used here; focus returns to the code box whether or
            ' not the save succeeded.
            Call S_Data()
            txtCode.Focus()
        End If

    End Sub
    Sub L_data()
        On Error GoTo L0
        Dim ds As New DataSet
        ' If the query fails or finds no row, the method exits with EditMode still False, so a
        ' later save inserts rather than updates.
        If Not Mdl_DB_Open_Data(Me, ds, Con, "Select * from M_Tablo Where Code_T = " & TableCode, Nothing, "DB") Then Exit Sub
        With ds.Tables("DB")
            If .Rows.Count = 0 Then Exit Sub
            EditMode = True
            ' Columns 0 to 5 are read by position (code, four selector IDs, text), while Tol and
            ' Arz are read by name.
            txtCode.Text = .Rows.Item(0).Item(0).ToString
            Z_Select1.z_ID = .Rows.Item(0).Item(1)
            Z_Select2.z_ID = .Rows.Item(0).Item(2)
            Z_Select3.z_ID = .Rows.Item(0).Item(3)
            Z_Select4.z_ID = .Rows.Item(0).Item(4)
            txtMatn.Text = .Rows.Item(0).Item(5).ToString
            c_Tol = .Rows.Item(0)("Tol")
            c_Arz = .Rows.Item(0)("Arz")

            .Dispose()
        End With
        Exit Sub
L0:
        Call Mdl_MSGX(Me, "L_Data_" & Me.Text, True, "")
    End Sub
    Private Function S_Data() As Boolean
        On Error GoTo L0
        Dim SQL As String = ""
        ' The UPDATE names each selector's column through z_ID_Name and filters on the original
        ' TableCode, so the code itself can be changed. The INSERT instead depends on the table's
        ' column order: code, four IDs, Matn, Tol, Arz, BGN, Code_User.
        If EditMode = True Then
            SQL = " Update M_Tablo Set "
            SQL &= "Code_T = " & Val(txtCode.Text)
            SQL &= String.Concat(",", Z_Select1.z_ID_Name, " = ") & Z_Select1.z_ID
            SQL &= String.Concat(",", Z_Select2.z_ID_Name, " = ") & Z_Select2.z_ID
            SQL &= String.Concat(",", Z_Select3.z_ID_Name, " = ") & Z_Select3.z_ID
            SQL &= String.Concat(",", Z_Select4.z_ID_Name, " = ") & Z_Select4.z_ID

            ' Single quotes are doubled so the text fits inside a SQL string literal; O'Neil
            ' becomes O''Neil.
            SQL &= ",Matn='" & txtMatn.Text.Trim().Replace("'", "''") & "'"
            SQL &= ",Tol = " & Val(txt_Tol.Text)
            SQL &= ",Arz = " & Val(txt_Arz.Text)
            SQL &= ",BGN =1"
            SQL &= ",Code_User =" & z_User.Code_User
            SQL &= " Where Code_T =" & TableCode
        Else
            SQL = "Insert into M_Tablo values(" & Val(txtCode.Text)
            SQL &= "," & Z_Select1.z_ID
            SQL &= "," & Z_Select2.z_ID
            SQL &= "," & Z_Select3.z_ID
            SQL &= "," & Z_Select4.z_ID
            SQL &= ",'" & txtMatn.Text.Trim().Replace("'", "''") & "'"
            SQL &= "," & Val(txt_Tol.Text)
            SQL &= "," & Val(txt_Arz.Text)
            SQL &= ",1"
            SQL &= "," & z_User.Code_User & ")"
        End If
        ' When the command reports failure, the function returns False without setting
        ' DialogResult or refreshing the main form.
        If Mdl_DB_Sql_Command(Me, Con, SQL, True, "") = False Then Exit Function
        Me.DialogResult = DialogResult.Yes
        My.Forms.MdiMainForm.cmdFilter_Click(My.Forms.MdiMainForm.cmdFilter, Nothing)
        ' Returning here keeps the L0 handler from running after a successful save.
        Return True
L0:
        Call Mdl_MSGX(Me, "S_Data_" & Me.Text, True, "")
    End Function
    Private Sub timTool_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles timTool.Tick
        ' The timer works once: it hides the tooltip on txtCode and then disables itself.
        ToltError.Hide(txtCode)
        timTool.Enabled = False
    End Sub
    ''' <summary>
    ''' This handler also receives Z_KeyLost from the four selectors, and it uses the late-bound
    ''' sender.Name to tell the sources apart.
    ''' </summary>
    Private Sub TextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtMatn.KeyPress, txtCode.KeyPress, txt_Arz.KeyPress, txt_Tol.KeyPress, Z_Select4.Z_KeyLost, Z_Select3.Z_KeyLost, Z_Select2.Z_KeyLost, Z_Select1.Z_KeyLost
        Select Case sender.Name
            Case txtCode.Name, txt_Tol.Name, txt_Arz.Name
                ' The code, Tol and Arz boxes pass every key through MDL_Num_Adad before the Enter
                ' check.
                Call MDL_Num_Adad(e, "")
        End Select
        Select Case e.KeyChar
            Case Chr(Keys.Enter)
            Case Else
                Exit Sub
        End Select

        ' Enter moves focus along a fixed chain: code, the four selectors, text, Tol, Arz, then
        ' the save button.
        Select Case sender.Name
            Case txtCode.Name
                Z_Select1.Focus()
            Case Z_Select1.Name
                Z_Select2.Focus()
            Case Z_Select2.Name
                Z_Select3.Focus()
            Case Z_Select3.Name
                Z_Select4.Focus()
            Case Z_Select4.Name
                txtMatn.Focus()
            Case txtMatn.Name
                txt_Tol.Focus()
            Case txt_Tol.Name
                txt_Arz.Focus()
            Case txt_Arz.Name
                CmdSave.Focus()
        End Select

    End Sub
    Private Sub TextBox_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMatn.GotFocus, txtCode.GotFocus, txt_Arz.GotFocus, txt_Tol.GotFocus
        Call Mdl_GotFocus(True, sender, SelectColor, True)
    End Sub
    Private Sub TextBox_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMatn.LostFocus, txtCode.LostFocus, txt_Arz.LostFocus, txt_Tol.LostFocus
        Call Mdl_LostFocus(True, sender, TextColor, True)
    End Sub

End Class
