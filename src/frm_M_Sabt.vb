Public Class frm_M_Sabt

    Public TableCode As String
    Public TableName As String
    Public Meform As Object

    Private EditMode As Boolean = False

    ''' <summary>
    ''' کلید های میان بر کیبورد
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub frm_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' KeyPreview is on, so Ctrl shortcuts and F12 reach here before the focused control.
        If e.Control Or e.KeyCode = Keys.F12 Then Call MouseKeybord.MDL_Hot_key(Me, e)
    End Sub

    ''' <summary>
    ''' پاک کردن حافظه موقت فرم
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub frmClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Call Mdl_FrmClosing(Me, Nothing)
    End Sub

    Private Sub frm_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        Call MdlsGraphic.Mdl_Graphic(Me, Color.Black, 5)
    End Sub

    ''' <summary>
    ''' پیشفرضهای فرم
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Frm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Set the default date first; if an existing record loads, its stored date replaces it,
        ' and if no row is found the default stays.
        Z_Date1.z_Text = MeDate

        ' A positive TableCode opens the stored record for editing; otherwise saving adds a new
        ' row.
        If Val(TableCode) > 0 Then Call L_data()
    End Sub

    ''' <summary>
    ''' بسته شدن خطا
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub timTool_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timTool.Tick
        ToltError.Hide(Z_S_Kala)
        ' Disabling the timer makes it fire once for each error shown.
        timTool.Enabled = False
    End Sub

    ''' <summary>
    ''' تغییر در شی متنی با کلیک
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub TextBox_KeyPres(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles _
   Z_S_Kala.Z_KeyLost, Z_Date1.Z_KeyLost
        If e.KeyChar <> Chr(13) Then Exit Sub
        Select Case sender.Name
            Case Z_S_Kala.Name : Z_Date1.Focus()
            Case Z_Date1.Name : CmdSave.Focus()
        End Select
    End Sub

    Public Sub L_data()
        On Error GoTo Pro_Err

        Dim Ds As New DataSet
        If Not MdlsDataBank.Mdl_DB_Open_Data(Me, Ds, MdlsDataBank.Con, _
        "Select Code_T,Date_TJ from " & TableName & " Where ID_FF = " & TableCode, , "DB") Then Exit Sub

        With Ds.Tables("DB")
            ' With no matching row EditMode stays False, so a later save inserts instead of
            ' updating.
            If .Rows.Count = 0 Then Exit Sub

            EditMode = True
            Z_S_Kala.z_ID = .Rows(0).Item("Code_T")
            Z_Date1.z_Text = MDL_Null_Load(.Rows(0).Item("Date_TJ"))
        End With

        Exit Sub
Pro_Err:
        Call MdlsError.Mdl_MSGX(Me, "L_Data_" & Me.Text, True)
    End Sub

    Private Function S_Data() As Boolean
        On Error GoTo Pro_Err

        Dim SS As String = ""
        If EditMode Then
            SS = " Update " & TableName & " Set "
            ' Val turns a non-numeric ID into 0.
            SS &= "  Code_T = " & Val(Z_S_Kala.z_ID)
            SS &= ",  Date_TJ = '" & Replace(Z_Date1.z_Text, "'", "''") & "'"
            SS &= "  Where ID_FF =" & TableCode
        Else
            SS = "Insert into " & TableName & " (Code_T,Date_TJ) values(" & Val(Z_S_Kala.z_ID) & ",'" & Replace(Z_Date1.z_Text, "'", "''") & "')"
        End If
        ' If the command fails, the opening form is not refreshed and the fields are kept, so the
        ' user can try again.
        If Not Mdl_DB_Sql_Command(Me, Con, SS) Then Exit Function

        'اقدامات بعد از زدن
        Meform.Sma()

        ' Clearing TableCode and EditMode means the next save inserts a new row rather than
        ' updating this one again.
        Call Empty()
        Exit Function
Pro_Err:
        Call Mdl_MSGX(Me, "S_Data_" & Me.Text, True)
    End Function

    Private Sub Empty()
        Call Z_S_Kala.Clear()
        TableCode = Nothing
        EditMode = False
    End Sub

    Public Sub CmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdSave.Click
        ' This runs before the empty check and in both modes, so any other stored row with the
        ' same Code_T stops the save; the row being edited is left out.
        If MDL_DB_Find_Data(Me, Con, "Select Code_T From " & TableName & " Where Code_T =" & Val(Z_S_Kala.z_ID) & " And ID_FF <> " & Val(TableCode)) <> Nothing Then
            MDL_MsgBox("اين تابلو قبلا انتخاب شده است", MdlsMsgBox.Noe_Msgbox.OkOnlyInfo, "")
            Exit Sub

        ElseIf Z_S_Kala.z_Text = Nothing Then
            Call Mdl_EmptyError(ToltError, Z_S_Kala, timTool, Z_S_Kala.z_Caption, "")
            Exit Sub

        End If
        Call S_Data()
        Z_S_Kala.Focus()
    End Sub
End Class
