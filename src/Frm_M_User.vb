''' <summary>
''' Form that creates or edits one User_Setting row. On load, a positive TableCode makes L_data read
''' that row and set EditMode; otherwise txtCode is filled from Mdl_DB_Max_Data on Code_User. Save
''' checks the required fields and then calls S_Data, which uses EditMode to build either an Update
''' or a positional Insert and sets DialogResult to Yes on success. The ten permission checkboxes
''' are stored as the EN_H digit string, written and read back in the same box order. Pressing Enter
''' moves focus through the controls in a fixed order.
''' </summary>
Public Class frm_M_User
    '-----------------------------------------------------------Public------------------------------------------------
    Public TableCode As String
    Public TableName As String
    ''' <summary>
    ''' Only L_data sets this, and only when the row exists. If the lookup finds no row, S_Data
    ''' inserts instead of updating.
    ''' </summary>
    Dim EditMode As Boolean = False
    Private Sub frm_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles MyBase.KeyDown
        ' Any Ctrl combination or F12 is passed to the shared hot-key handler.
        If e.Control Or e.KeyCode = Keys.F12 Then MDL_Hot_key(Me, e)
    End Sub
    Private Sub frmClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        Call Mdl_FrmClosing(Me, Nothing)
    End Sub

    Private Sub frm_Paint(ByVal sender As Object, ByVal e As PaintEventArgs) Handles Me.Paint
        Call Mdl_Graphic(Me, Color.Black, 5)
    End Sub
    Private Sub Frm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        If Not Mdl_User_Level(Noe_User_Level.F_User) Then Me.Close()
        ' Val gives 0 for an empty or non-numeric TableCode, so only a positive code such as "12"
        ' loads an existing row.
        If Val(TableCode) > 0 Then
            Call L_data()
        Else
            txtCode.Text = Mdl_DB_Max_Data(Me, Con, "User_Setting", "Code_User", 1)
        End If
    End Sub
    '--------------------------------------Save--------------------------------------
    Sub CmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdSave.Click
        ' The checks run in order and the first failure shows its tooltip and stops the save. The
        ' region and type selectors are required only when their checkbox is ticked.
        If Val(txtCode.Text) < 1 Then
            Call Mdl_EmptyError(ToltError, txtCode, timTool, Label1.Text, "")
        ElseIf txtName.Text = "" Then
            Call Mdl_EmptyError(ToltError, txtName, timTool, Label2.Text, "")
        ElseIf CHB_Code.Checked And Z_Select3.z_Text = "" Then
            Call Mdl_EmptyError(ToltError, Z_Select3, timTool, Z_Select3.z_Caption, "")
        ElseIf CHB_Noe.Checked And Z_Select1.z_Text = "" Then
            Call Mdl_EmptyError(ToltError, Z_Select1, timTool, Z_Select1.z_Caption, "")
        Else
            Call S_Data()
            Me.txtCode.Focus()
        End If
    End Sub
    Sub L_data()
        On Error GoTo L0
        Dim ds As New DataSet
        ' If the query fails or returns no rows, the form is left as it is and EditMode stays
        ' False.
        If Not Mdl_DB_Open_Data(Me, ds, Con, "Select * from User_Setting Where Code_User = " & Val(TableCode), Nothing, "DB") Then Exit Sub
        With ds.Tables("DB")
            If .Rows.Count = 0 Then Exit Sub
            EditMode = True
            ' Columns are read by position. Column 3 is the fourth value in the Insert, the
            ' trimmed txtPass2 encrypted with no prefix. Decrypting it gives the plain password,
            ' which goes into both boxes so the confirmation matches.
            txtCode.Text = .Rows(0).Item(0).ToString
            txtName.Text = .Rows(0).Item(1).ToString
            txtPass1.Text = Mdl_DecryptStr(.Rows(0).Item(3).ToString, PasEncript)
            txtPass2.Text = txtPass1.Text
            ' A numeric 0 or 1 from the row maps straight onto CheckState Unchecked or Checked.
            CHB_Code.CheckState = .Rows(0).Item("IS_M")
            CHB_Noe.CheckState = .Rows(0).Item("IS_Noe")
            Z_Select3.z_ID = MDL_Null_Load(.Rows(0).Item("Code_M_Mantaghe"))
            Z_Select1.z_ID = MDL_Null_Load(.Rows(0).Item("Code_M_Noe"))
            Dim EN_H As String = .Rows(0).Item("EN_H").ToString
            ' Each character of EN_H is one box, read with 1-based Mid. "1010000000" ticks boxes 1
            ' and 3. A string shorter than 10 characters makes Mid return "", CInt fails, and
            ' control jumps to L0.
            CheckBox1.CheckState = CInt(Mid(EN_H, 1, 1))
            CheckBox2.CheckState = CInt(Mid(EN_H, 2, 1))
            CheckBox3.CheckState = CInt(Mid(EN_H, 3, 1))
            CheckBox4.CheckState = CInt(Mid(EN_H, 4, 1))
            CheckBox5.CheckState = CInt(Mid(EN_H, 5, 1))
            CheckBox6.CheckState = CInt(Mid(EN_H, 6, 1))
            CheckBox7.CheckState = CInt(Mid(EN_H, 7, 1))
            CheckBox8.CheckState = CInt(Mid(EN_H, 8, 1))
            CheckBox9.CheckState = CInt(Mid(EN_H, 9, 1))
            CheckBox10.CheckState = CInt(Mid(EN_H, 10, 1))
        End With
        Exit Sub
' Any runtime error while loading ends here with a message tagged with the form caption.
L0:     Call MDL_MSGX(Me, "L_Data_" & Me.Text, True, "")
    End Sub
    Private Function S_Data() As Boolean
        On Error GoTo L0
        Dim str As String = ""
        ' Concatenating CheckState values writes their numeric values, so boxes 1 and 3 ticked
        ' give "1010000000", the format L_data parses.
        Dim EN_H As String = CheckBox1.CheckState & CheckBox2.CheckState & CheckBox3.CheckState & CheckBox4.CheckState & CheckBox5.CheckState & CheckBox6.CheckState & CheckBox7.CheckState & CheckBox8.CheckState & CheckBox9.CheckState & CheckBox10.CheckState
        If EditMode Then
            str = " Update User_Setting Set "
            str = str & " Code_User = " & Val(txtCode.Text)
            str = str & ",Name_User = '" & Replace(txtName.Text.Trim, "'", "''") & "'"
            ' Pass stores MeDate prepended to the untrimmed txtPass1 before encryption. ID_S
            ' stores the trimmed txtPass2 alone.
            str = str & ",Pass = '" & Mdl_EncryptStr(MeDate & txtPass1.Text, PasEncript) & "'"
            str = str & ",ID_S = '" & Mdl_EncryptStr(txtPass2.Text.Trim, PasEncript) & "'"
            str = str & ",EN_H = '" & EN_H & "'"
            str = str & ",IS_M = " & CHB_Code.CheckState
            str = str & ",IS_Noe = " & CHB_Noe.CheckState
            ' When the box is unchecked, the SQL literal Null is written instead of the selector
            ' ID.
            str &= ",Code_M_Mantaghe = " & IIf(CHB_Code.Checked, Z_Select3.z_ID, "Null")
            str &= ",Code_M_Noe = " & IIf(CHB_Noe.Checked, Z_Select1.z_ID, "Null")
            ' The Where clause uses the original TableCode, so the update can change Code_User
            ' itself.
            str = str & " Where Code_User =" & Val(TableCode)
        Else
            ' There is no column list, so the order must match the table: code, name, Pass, ID_S,
            ' EN_H three times, constant 1, IS_M, region, IS_Noe, type.
            str = "Insert into User_Setting values(" & Val(txtCode.Text)
            str = str & ",'" & Replace(txtName.Text.Trim, "'", "''") & "'"
            str = str & ",'" & Mdl_EncryptStr(MeDate & txtPass1.Text, PasEncript) & "'"
            str = str & ",'" & Mdl_EncryptStr(txtPass2.Text.Trim, PasEncript) & "'"
            str = str & ",'" & EN_H & "'"
            str = str & ",'" & EN_H & "'"
            str = str & ",'" & EN_H & "'"
            str = str & "," & 1
            str = str & "," & CHB_Code.CheckState
            str &= "," & IIf(CHB_Code.Checked, Z_Select3.z_ID, "Null")
            str = str & "," & CHB_Noe.CheckState
            str &= "," & IIf(CHB_Noe.Checked, Z_Select1.z_ID, "Null")
            str = str & ")"
        End If
        ' On failure the function returns False and DialogResult is left unchanged. On success,
        ' Return leaves before L0.
        If Not Mdl_DB_Sql_Command(Me, Con, str, True, "") Then Exit Function
        Me.DialogResult = Windows.Forms.DialogResult.Yes
        Return True
L0:     Call MDL_MSGX(Me, "S_Data_" & Me.Text, True, "")
    End Function
    ''' <summary>
    ''' Hides the error tooltip shown on txtCode and stops the timer until the next validation
    ''' error.
    ''' </summary>
    Private Sub timTool_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timTool.Tick
        ToltError.Hide(txtCode)
        timTool.Enabled = False
    End Sub
    Private Sub TextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCode.KeyPress, txtName.KeyPress, txtPass1.KeyPress, txtPass2.KeyPress, CHB_Code.KeyPress, CHB_Noe.KeyPress, Z_Select3.Z_KeyLost, CheckBox1.KeyPress, CheckBox2.KeyPress, CheckBox3.KeyPress, CheckBox4.KeyPress, CheckBox5.KeyPress, CheckBox6.KeyPress, CheckBox7.KeyPress, CheckBox8.KeyPress, CheckBox9.KeyPress, CheckBox10.KeyPress
        ' Name is read late-bound from the sender. Z_Select3 reaches this handler through its
        ' Z_KeyLost event.
        Dim name = sender.Name
        ' The numeric filter runs on every key for the code and confirmation boxes, before the
        ' Enter check.
        If name = txtCode.Name OrElse name = txtPass2.Name Then Call MDL_Num_Adad(e, "")
        If Not e.KeyChar = Chr(13) Then Exit Sub
        If name = txtCode.Name Then
            txtName.Focus()
        ElseIf name = txtName.Name Then
            txtPass1.Focus()
        ElseIf name = txtPass1.Name Then
            txtPass2.Focus()
        ElseIf name = txtPass2.Name Then
            CHB_Code.Focus()
        ElseIf name = CHB_Code.Name Then
            ' The region selector is skipped when its checkbox is clear. CHB_Noe does the same for
            ' the type selector.
            If CHB_Code.Checked Then
                Z_Select3.Focus()
            Else
                CHB_Noe.Focus()
            End If
        ElseIf name = CHB_Noe.Name Then
            If CHB_Noe.Checked Then
                Z_Select1.Focus()
            Else
                CheckBox1.Focus()
            End If
        ElseIf name = Z_Select3.Name Then
            CheckBox1.Focus()
        ElseIf name = CheckBox1.Name Then
            CheckBox2.Focus()
        ElseIf name = CheckBox2.Name Then
            CheckBox3.Focus()
        ElseIf name = CheckBox3.Name Then
            CheckBox4.Focus()
        ElseIf name = CheckBox4.Name Then
            CheckBox5.Focus()
        ElseIf name = CheckBox5.Name Then
            CheckBox6.Focus()
        ElseIf name = CheckBox6.Name Then
            CheckBox7.Focus()
        ElseIf name = CheckBox7.Name Then
            CheckBox8.Focus()
        ElseIf name = CheckBox8.Name Then
            CheckBox9.Focus()
        ElseIf name = CheckBox9.Name Then
            CheckBox10.Focus()
        ElseIf name = CheckBox10.Name Then
            CmdSave.Focus()
        End If
    End Sub
    Private Sub TextBox_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtName.GotFocus, txtCode.GotFocus, txtPass1.GotFocus, txtPass2.GotFocus
        ' The four text boxes take SelectColor on focus and go back to TextColor when focus
        ' leaves.
        Mdl_GotFocus(True, sender, SelectColor, True)
    End Sub
    Private Sub TextBox_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCode.LostFocus, txtName.LostFocus, txtPass1.LostFocus, txtPass2.LostFocus
        Mdl_LostFocus(True, sender, TextColor, True)
    End Sub

    ''' <summary>
    ''' This also fires when L_data sets CheckState, so a loaded row enables the matching selector.
    ''' </summary>
    Private Sub CHB_Code_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CHB_Code.CheckedChanged, CHB_Noe.CheckedChanged
        Dim name = sender.name
        If name = CHB_Code.Name Then
            Z_Select3.Enabled = sender.Checked
        ElseIf name = CHB_Noe.Name Then
            Z_Select1.Enabled = sender.Checked
        End If
    End Sub
End Class
