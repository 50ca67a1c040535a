' Edits one row of a table whose table name (Name_Fild), key column (Name_ID) and name column
' (Name_Name) the caller sets through public fields before showing the form. On load it reads the
' row keyed by Code_Data when that is positive, or otherwise asks MDL_DB_Max_Data for a starting
' key. Saving validates the input, then builds an INSERT or UPDATE, sets DialogResult to Yes and
' clears the form for another entry. For the "Code_M_Noe" key column only, Button1 becomes a color
' picker and its color is stored in a BackColor column as an ARGB integer.
Imports System.Data.SqlClient

Public Class frm_New_Select
    Public SetFoucos As Boolean = True
    Public TextColor As Color
    Public SelectColor As Color = Color.LightCyan
    Public LBLColor As Color
    Public Name_Fild As String
    Public Name_ID As String
    Public me_Caption As String
    Public Code_Data As Long
    Public Name_Name As String
    Public MeName As String

    Private Sub frm_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyDown
        If e.Control = True Or e.KeyCode = Keys.F12 Then MDL_Hot_key(Me, e)
    End Sub
    Public Sub CmdExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmdExit.Click
        Me.Close()
    End Sub
    Private Sub Frm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Keeps the text box's original back color so the LostFocus handler can restore it after
        ' the highlight.
        TextColor = TextBox1.BackColor
        Me.Text = me_Caption
        ' Button1 being visible is also what makes L_data read column 2 and S_Data write
        ' BackColor, so this line picks the statement shape for the whole session.
        If Name_ID = "Code_M_Noe" Then Button1.Visible = True
        ' A Code_Data of 0 or less means a new record.
        If Code_Data > 0 Then
            L_data()
        Else
            TextBox1.Text = MDL_DB_Max_Data(Me, Con, Name_Fild, Name_ID, 1)
        End If
    End Sub
    Public Sub Empty()
        Code_Data = 0
        TextBox1.Text = ""
        TextBox2.Text = ""
    End Sub

    Public Sub CmdSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmdSave.Click
        ' Val gives 0 for empty or non-numeric text, so the key must parse to at least 1.
        If Val(TextBox1.Text) < 1 Then
            Mdl_EmptyError(ToltError, TextBox1, timTool, Label1.Text, "")
        ElseIf TextBox2.Text = "" Then
            Mdl_EmptyError(ToltError, TextBox2, timTool, Label2.Text, "")
        ElseIf Button1.Visible And Button1.BackColor = Color.Transparent Then
            MDL_MsgBox("لطفا رنگ نوع تابلو را مشخص نماييد", Noe_Msgbox.OkOnlyExcl, "")
            Button1.Focus()
        Else
            S_Data()
            TextBox1.Focus()
        End If
    End Sub
    Public Sub L_data()
        On Error GoTo L0
        Dim Cmd As String 'Creat Cmd
        Dim S_Dt As New DataSet 'Creat DB_Data
        ' Code_Data is appended unquoted, so the key column is compared as a number.
        Cmd = "Select * From " & Name_Fild & " Where " & Name_ID & " = " & Code_Data
        MDL_DB_Open_Data(Me, S_Dt, Con, Cmd, Nothing, "DB")
        ' Columns are read by position: 0 is the key, 1 is the name, and 2 is the color as a
        ' signed ARGB integer, e.g. -16776961 is opaque blue.
        TextBox1.Text = S_Dt.Tables(0).Rows(0).Item(0).ToString
        TextBox2.Text = S_Dt.Tables(0).Rows(0).Item(1).ToString
        If Button1.Visible Then Button1.BackColor = Color.FromArgb(CInt(S_Dt.Tables(0).Rows(0).Item(2)))
        Exit Sub
L0:     MDL_MSGX(Me, "L_Data", True, "")
    End Sub
    Private Sub S_Data()
        On Error GoTo L0
        Dim s_cmd As String = Nothing
        ' The existence check uses Code_Data, not the typed key, so an existing row can have its
        ' key changed by the UPDATE; after Empty, Code_Data is 0 and the lookup targets key 0.
        If MDL_DB_Find_Data(Me, Con, "Select * From " & Name_Fild & " Where " & Name_ID & " = " & Code_Data) = Nothing Then
            If Button1.Visible Then
                ' Apostrophes are doubled so the name stays inside its quoted SQL literal.
                s_cmd = "Insert Into " & Name_Fild & "(" & Name_ID & "," & Name_Name & ",BackColor) " & _
                "VALUES (" & CStr(Val(TextBox1.Text)) & ",'" & TextBox2.Text.Trim.Replace("'", "''") & "'," & CStr(Button1.BackColor.ToArgb) & ")"
            Else
                s_cmd = "Insert Into " & Name_Fild & "(" & Name_ID & "," & Name_Name & ") " & _
                "VALUES (" & CStr(Val(TextBox1.Text)) & ",'" & TextBox2.Text.Trim.Replace("'", "''") & "')"
            End If
        Else
            If Button1.Visible Then
                s_cmd = "Update " & Name_Fild & " Set " & Name_ID & "= " & CStr(Val(TextBox1.Text)) & "," & _
                Name_Name & "= '" & TextBox2.Text.Trim.Replace("'", "''") & "',BackColor =" & Button1.BackColor.ToArgb & _
                " Where " & Name_ID & " = " & Code_Data
            Else
                s_cmd = "Update " & Name_Fild & " Set " & Name_ID & "= " & CStr(Val(TextBox1.Text)) & "," & _
                Name_Name & "= '" & TextBox2.Text.Trim.Replace("'", "''") & "' Where " & Name_ID & " = " & Code_Data
            End If
        End If
        ' On failure this returns early, leaving the fields filled and DialogResult unset.
        If MDL_DB_Sql_Command(Me, Con, s_cmd, True, "") = False Then Exit Sub
        Me.DialogResult = Windows.Forms.DialogResult.Yes
        ' Clearing Code_Data here makes the next save in this form go through the lookup for key 0
        ' again.
        Empty()
        Exit Sub
L0:     MDL_MSGX(Me, "S_Data", True, "")
    End Sub

    Private Sub timTool_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timTool.Tick
        ' Hides the error tooltip once the timer started by Mdl_EmptyError fires.
        ToltError.Hide(TextBox1)
        timTool.Enabled = False
    End Sub

    Private Sub TextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox1.KeyPress, TextBox2.KeyPress
        ' Only TextBox1 keystrokes pass through MDL_Num_Adad; Enter then moves focus from TextBox1
        ' to TextBox2 to CmdSave.
        If sender.name = TextBox1.Name Then MDL_Num_Adad(e, "")
        If e.KeyChar <> Microsoft.VisualBasic.ChrW(Keys.Enter) Then Exit Sub
        Select Case sender.Name
            Case TextBox1.Name
                TextBox2.Focus()
            Case TextBox2.Name
                CmdSave.Focus()
        End Select
    End Sub
    Private Sub TextBox_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox1.GotFocus, TextBox2.GotFocus
        Mdl_GotFocus(SetFoucos, sender, SelectColor, True)
    End Sub
    Private Sub TextBox_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox1.LostFocus, TextBox2.LostFocus
        Mdl_LostFocus(SetFoucos, sender, TextColor, True)
    End Sub
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' The color changes only when the dialog is confirmed with OK.
        If ColorDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Button1.BackColor = ColorDialog1.Color
        End If
    End Sub
End Class
