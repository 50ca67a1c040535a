''' <summary>
''' Edits one row of the ST_Taghvim calendar table, which holds an entry type, a month/day date, a
''' holiday kind and a text. On load, a positive TableCode makes L_data fill the controls from the
''' row with that ID and turn EditMode on, so S_Data later builds an UPDATE instead of an INSERT.
''' CmdSave_Click requires a text and rejects a date already used by another row of the same type,
''' then calls S_Data, which sets DialogResult to Yes once the command succeeds. Pressing Enter
''' moves focus from type to date to holiday kind to text.
''' </summary>
Public Class frm_ST_Taghvim
    Public TableCode As String
    Public TableName As String
    Public SetFoucos As Boolean = True
    Public TextColor As Color 'رنگ متن عادي
    Public SelectColor As Color = Color.LightCyan 'رنگ فوکوس
    Public LBLColor As Color 'رنگ عنوان
    '----------------------------------
    
    Dim EditMode As Boolean = False
    Private Sub frm_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.Control = True Or e.KeyCode = Keys.F12 Then MDL_Hot_key(Me, e)
    End Sub
    Private Sub frmClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Call Mdl_FrmClosing(Me, Nothing)
    End Sub
    Private Sub timTool_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles timTool.Tick
        ' Hides the empty-field tooltip on txtMatn and disables the timer, so it runs once per
        ' time the timer is enabled.
        ToltError.Hide(txtMatn)
        timTool.Enabled = False
    End Sub
    Private Sub Frm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Captures the combo's normal background before any focus highlighting, so
        ' TextBox_LostFocus can restore it.
        TextColor = Me.cmb_Noe.BackColor
        cmb_Noe.SelectedIndex = 0
        cmb_Tatil.SelectedIndex = 0
        If TableName = "" Then
            ' Mid from character 5 drops the first four characters of MeDate, and the fixed year
            ' 1999 replaces them. Only month and day are meaningful, matching the "1999/" prefix
            ' used in L_data.
            TableName = "1999" & Mid(MeDate, 5)
        End If

        Z_Date1.z_Text = TableName
        ' Val of an empty or non-numeric TableCode is 0, so no row is loaded and saving inserts.
        If Val(TableCode) > 0 Then L_data()
    End Sub

    Public Sub CmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdSave.Click
        '1- ابتدا فيلدهای دارای اطلاعات در صورت خالی بودن متذکر می شود.
        If txtMatn.Text = "" Then Call Mdl_EmptyError(ToltError, txtMatn, timTool, Label4.Text, "") : Exit Sub
        '2- یافتن رکوردهای تکراری در صورت وجود اطلاعات تکراری- اخطار داده می شود.
        Dim Found_Matn As String = MDL_DB_Find_Data(Me, MdlsDataBank.Con, "Select Matn From ST_Taghvim" & _
         " Where ID_STG <> " & Val(TableCode) & " AND Noe_STG =" & cmb_Noe.SelectedIndex & _
         " And Date_STG ='" & Replace(Mid(Z_Date1.z_Text, 6), "'", "''") & "'")
        ' The query skips the row being edited (ID_STG <> TableCode, which is 0 for new rows) and
        ' matches on type plus Mid(date, 6), e.g. "1999/05/10" gives "05/10". Any text found means
        ' a clash, so that text is shown and nothing is saved.
        If Found_Matn <> vbNullString Then MDL_MsgBox("اين تاريخ قبلا ذخيره شده است" & vbCrLf & Found_Matn, Noe_Msgbox.OkOnlyInfo, "") : Exit Sub

        '3- در نهایت به ذخیره اطلاعات در دیتابس اقدام می شود.  
        S_Data()
        ' Returns focus to the first field for the next entry.
        cmb_Noe.Focus()
    End Sub
    Public Sub L_data()
    On Error GoTo L0
        '--------------------
        Dim DS As New DataSet
        If MDL_DB_Open_Data(Me, DS, MdlsDataBank.Con, "Select * from ST_Taghvim " & _
        "Where ID_STG = " & Val(TableCode), Nothing, "DB") = False Then Exit Sub
        With DS.Tables("DB")
            ' With no matching row EditMode stays False, so a later save inserts a new row.
            If .Rows.Count = 0 Then Exit Sub
            EditMode = True
            cmb_Noe.SelectedIndex = .Rows(0)("Noe_STG")
            ' Stored dates carry no year; the prefix rebuilds the form that Mid(..., 6) strips on
            ' save.
            Z_Date1.z_Text = "1999/" & .Rows(0)("Date_STG").ToString
            cmb_Tatil.SelectedIndex = .Rows(0)("Noe_Tatil")
            txtMatn.Text = .Rows(0)("Matn").ToString
            .Dispose()
        End With
        Exit Sub
L0:
        ' Any runtime error while loading ends here, leaving the controls partly filled.
        MDL_MSGX(Me, "L_Data_" & Me.Text, True, "")
    End Sub
    Private Function S_Data() As Boolean
        '------------------------------
        On Error GoTo L0
        '------------------------------

        Dim Strsql As String = ""
        ' EditMode is set only by a successful L_data, which selects UPDATE by ID_STG instead of
        ' INSERT.
        If EditMode = True Then
            '--------------------------------------------------------------------
            'Update Satr ------------------------------------------------------
            '--------------------------------------------------------------------
            Strsql = " Update ST_Taghvim Set "
            Strsql &= " Noe_STG = " & Val(cmb_Noe.SelectedIndex)
            Strsql &= ",Date_STG = '" & Replace(Mid(Z_Date1.z_Text, 6), "'", "''") & "'"
            Strsql &= ",Noe_Tatil = " & Val(cmb_Tatil.SelectedIndex)
            Strsql &= ",Matn = '" & Replace(txtMatn.Text.Trim, "'", "''") & "'"
            ' The combo captions are stored next to their indices, so both must be kept in step
            ' when the lists change.
            Strsql &= ",Name_Noe_STG = '" & Replace(cmb_Noe.Text, "'", "''") & "'"
            Strsql &= ",Name_Noe_Tatil = '" & Replace(cmb_Tatil.Text, "'", "''") & "'"
            Strsql &= " Where ID_STG =" & Val(TableCode)
        Else
            '-------------------------------------------------------------------
            'Insert Satr------------------------------------------------------
            '-------------------------------------------------------------------
            Strsql = "Insert into ST_Taghvim" & _
            "(Noe_STG,Date_STG,Noe_Tatil,Matn,Name_Noe_STG,Name_Noe_Tatil) " & _
            "values(" & Val(cmb_Noe.SelectedIndex)
            Strsql &= ",'" & Replace(Mid(Z_Date1.z_Text, 6), "'", "''") & "' "
            Strsql &= "," & Val(cmb_Tatil.SelectedIndex) & " "
            Strsql &= ",'" & Replace(txtMatn.Text.Trim, "'", "''") & "' "
            Strsql &= ",'" & Replace(cmb_Noe.Text, "'", "''") & "' "
            Strsql &= ",'" & Replace(cmb_Tatil.Text, "'", "''") & "' "
            Strsql &= ")"
        End If
        ' If the command fails, the function returns False and DialogResult stays unchanged.
        If MDL_DB_Sql_Command(Me, MdlsDataBank.Con, Strsql, True, "") = False Then Exit Function
        Me.DialogResult = Windows.Forms.DialogResult.Yes
        Return True
L0:
        ' Reached only through On Error, so the function returns False after reporting.
        Call MDL_MSGX(Me, "S_Data_" & Me.Text, True, "")
    End Function
    Private Sub TextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmb_Noe.KeyPress, Z_Date1.Z_KeyLost, cmb_Tatil.KeyPress, txtMatn.KeyPress
        '--------------------------------------
        '   ENTER KEY PRESS OR NOT 
        '--------------------------------------
        If e.KeyChar <> Chr(13) Then Exit Sub
        ' Late-bound access to Name works only while Option Strict is off.
        Dim StrTemp = sender.Name   'TextBox.Name

        If StrTemp = cmb_Noe.Name Then
            Z_Date1.Focus()
        ElseIf StrTemp = Z_Date1.Name Then
            Me.cmb_Tatil.Focus()
        ElseIf StrTemp = cmb_Tatil.Name Then
            ' Enter in txtMatn is ignored, so saving happens only through CmdSave.
            txtMatn.Focus()
        End If
        '----------------------------------
    End Sub
    Private Sub TextBox_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMatn.GotFocus
        Call Mdl_GotFocus(SetFoucos, sender, SelectColor, True)
    End Sub
    Private Sub TextBox_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMatn.LostFocus
        Call Mdl_LostFocus(SetFoucos, sender, TextColor, True)
    End Sub
End Class
