' Collects board codes from a text file or the clipboard into a per-form temporary table, shows
' them in DGW, and copies them into TableName on save. Load calls SMA, which creates the temporary
' table on first use, so Name_TMP_Data exists before List inserts into it. List keeps only codes
' found in M_Tablo and stamps each with the date in Z_Date1 at that moment. CmdSave_Click rejects
' the whole batch if any code is already in TableName; otherwise S_Data copies the rows and asks
' Meform to refresh itself through its own SMA.
Imports System.Windows.Forms
Imports system.Data.SqlClient
Imports System.IO
Public Class frm_M_Copy
    ''' <summary>
    ''' The target table that the save copies rows into and checks for duplicates; the caller must
    ''' set it before Show.
    ''' </summary>
    Public TableName As String
    ''' <summary>
    ''' Copied into Z_Date1 only in Load, so setting it after the form has loaded has no effect.
    ''' </summary>
    Public Date_Tablo As String
    ''' <summary>
    ''' Late-bound caller form; S_Data calls its SMA, so any object assigned here must expose a
    ''' public SMA.
    ''' </summary>
    Public Meform

    ''' <summary>
    ''' Temporary table name; it stays Nothing until the first SMA call creates the table.
    ''' </summary>
    Private Name_TMP_Data
    '=================================================================================================
    Private Sub frm_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Ctrl combinations and F12 go to the shared hot-key handler; other keys are ignored here.
        If e.Control Or e.KeyCode = Keys.F12 Then
            MDL_Hot_key(Me, e)
        End If
    End Sub
    '=================================================================================================
    Private Sub frmClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Mdl_FrmClosing(Me, Nothing)
    End Sub
    '=================================================================================================
    Private Sub frm_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        Mdl_Graphic(Me, Color.Black, 5)
    End Sub
    '=================================================================================================
    Private Sub Frm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        Z_Date1.z_Text = Date_Tablo

        SMA()

    End Sub
    '=================================================================================================
    Private Sub timTool_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timTool.Tick
        ' One-shot timer: it hides the error tooltip on CmdSave and then disables itself.
        ToltError.Hide(CmdSave)
        timTool.Enabled = False
    End Sub
    '=================================================================================================
    Private Sub TextBox_KeyPres(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Z_Date1.Z_KeyLost

        ' Only Enter moves on; any other key leaves focus where it is.
        If e.KeyChar <> Chr(13) Then
            Exit Sub
        End If

        'ـــــــــــــــــــــــــــــــــــــــــــــــــــــــــــــــــــــــــــــــــــــــــــــــــــــــــــــــــــــــــــــــــــــــــ‌‌‌‌‌
        If sender.Name = Z_Date1.Name Then

            With CmdSave
                .Focus()
            End With

        End If
        'ـــــــــــــــــــــــــــــــــــــــــــــــــــــــــــــــــــــــــــــــــــــــــــــــــــــــــــــــــــــــــــــــــــــــــ‌‌‌‌‌

    End Sub
    '=================================================================================================
    Private Function S_Data() As Boolean
        ' Any runtime error jumps to the handler, and the function then returns its default False.
        On Error GoTo Err_Renam

        Dim sqlstr As String = ""

        sqlstr = "Insert into " & TableName & " (Code_T,Date_TJ) Select Code_T,Date_TJ From " & Name_TMP_Data

        ' If the copy fails, the function returns False before refreshing the caller.
        If Mdl_DB_Sql_Command(Me, Con, sqlstr, True, "") = False Then
            Exit Function
        End If

        ' Refreshes the calling form's grid so the copied rows appear there.
        Meform.SMA()

        Return True

        Exit Function
Err_Renam:
        Mdl_MSGX(Me, "S_Data_" & Me.Text, True, "")
    End Function
    '=================================================================================================
    Public Sub CmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdSave.Click

        ' With an empty grid there is nothing to save, so the dialog stays open.
        If DGW.Rows.Count = 0 Then
            Exit Sub
        End If

        Dim ziRow As Integer

        Dim tmp_str As String = ""

        For ziRow = 0 To DGW.Rows.Count - 1
            ' Column 1 holds Code_T, because column 0 is the row number; for codes 5 and 8 this
            ' builds ",5,8".
            tmp_str += "," & Val(DGW.Rows(ziRow).Cells(1).Value)
        Next

        ' Mid drops the leading comma, so the query tests "in (5,8)"; a single match aborts the
        ' whole save and inserts nothing.
        If MDL_DB_Find_Data(Me, Con, "Select Code_T From " & TableName & " Where Code_T in (" & Mid(tmp_str, 2) & ")") <> Nothing Then
            MDL_MsgBox("اين تابلو قبلا انتخاب شده است", MdlsMsgBox.Noe_Msgbox.OkOnlyInfo, "")
            Exit Sub
        End If

        If S_Data() = False Then
            Exit Sub
        End If

        ' Setting DialogResult closes a modal form and reports success to the caller.
        Me.DialogResult = Windows.Forms.DialogResult.Yes

    End Sub
    '=================================================================================================
    Private Sub cmdFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFile.Click
        On Error GoTo Er_Wh

        Dim dlgOpen As New OpenFileDialog()
        Dim Data_Tmp As String = ""
        Dim Data_list As String = ""

        dlgOpen.CheckFileExists = True
        dlgOpen.CheckPathExists = True
        dlgOpen.DefaultExt = ".txt"
        dlgOpen.Filter = "Text File | *.txt"
        dlgOpen.Title = "دریافت از روی فایل"

        If dlgOpen.ShowDialog = DialogResult.OK Then

            ' Input reads comma- or line-separated fields, and Val turns each one into a number, 0
            ' for text.
            FileOpen(1, dlgOpen.FileName, OpenMode.Input)
            While Not EOF(1)
                Input(1, Data_Tmp)
                Data_list += Val(Data_Tmp) & vbCrLf
            End While
            FileClose(1)

            ' The trailing vbCrLf leaves an empty last element, which List drops through its Val
            ' check.
            Dim ArData() As String = Split(Data_list, vbCrLf)

            List(ArData)
        End If
' Reached after a successful read too; closing file 1 again is harmless, and Err.Number is 0, so
' no message appears.
Er_Wh:
        FileClose(1)
        If Err.Number <> 0 Then Mdl_MSGX(Me, "cmdFile_" & Me.Text, True, "")
        Mdl_Mouse_Pointer(0)

    End Sub
    '=================================================================================================
    Private Sub List(ByVal zAray() As String)

        Dim Data_list As String = ""
        Dim StrX As String = ""

        Dim ix As Integer

        If zAray.Length > 0 Then
            For ix = 0 To zAray.Length - 1
                ' Each code is checked against M_Tablo one query at a time; codes that are not
                ' found are skipped without notice.
                If MDL_DB_Find_Data(Me, Con, "Select Code_T from M_Tablo Where Code_T = " & Val(zAray(ix))) <> Nothing Then
                    ' Builds a values list such as "12,'date'" with quotes doubled. Codes are not
                    ' checked against rows already in the temporary table, so pasting a code twice
                    ' inserts it twice.
                    Data_list += Val(zAray(ix)) & ",'" & Replace(Z_Date1.z_Text, "'", "''") & "'" & vbCrLf
                End If
            Next
        End If

        Dim ArData() As String = Split(Data_list, vbCrLf)

        Dim iy As Integer

        For iy = 0 To ArData.Length - 1
            ' Val stops at the comma, so "12,'date'" gives 12; empty lines and codes of 0 or less
            ' are skipped.
            If Val(ArData(iy)) > 0 Then
                StrX &= " Insert into " & Name_TMP_Data & " (Code_T,Date_TJ) values(" & ArData(iy) & ")" & vbCrLf
            End If
        Next

        If StrX.Trim <> "" Then
            ' All inserts go to the server as one batch; on failure the grid is not refreshed.
            If Mdl_DB_Sql_Command(Me, Con, StrX, True, "") = False Then
                Exit Sub
            End If

            SMA()
        End If

    End Sub
    '=================================================================================================
    Public Sub SMA()
        Dim str_SMA As String = ""
        Dim l_ID As Long = 0

        ' The table is created once per form instance; later calls only re-query.
        If Name_TMP_Data = Nothing Then

            Name_TMP_Data = Mdls_Maps.Mdl_TMP_Name(Me.Name, True)
            'ـــــــــــــــــــــــــــــــــــــــــــــــــــــــــــــــــــــــــــــــــــــــــــــــــــــــــــــــــــــــــــــــــــــــــ‌‌‌‌‌
            Dim str_Creat_Table As String = ""

            ' ID_FF is an identity column, so only Code_T and Date_TJ are ever inserted.
            str_Creat_Table = "CREATE TABLE  " & Name_TMP_Data & " (ID_FF int IDENTITY(1,1) NOT NULL,Code_T int NOT NULL,Date_TJ varchar(10) Not Null) ON [PRIMARY]"

            If Mdl_DB_Sql_Command(Me, Con, str_Creat_Table, True, "") = False Then
                Exit Sub
            End If
            'ـــــــــــــــــــــــــــــــــــــــــــــــــــــــــــــــــــــــــــــــــــــــــــــــــــــــــــــــــــــــــــــــــــــــــ‌‌‌‌‌

        End If

        If DGW.RowCount > 0 Then
            l_ID = DGW.CurrentRow.Index
        End If

        ' The inner joins drop any code that has no M_Tablo row or no matching M_ADD address.
        ' Radif follows the Code_T order, not the order of insertion.
        str_SMA = "Select ROW_NUMBER() OVER(ORDER BY FF.Code_T) as 'radif',FF.Code_T,Date_TJ,Name_M_ADD,T.Matn from " & Name_TMP_Data & " FF Inner Join M_Tablo T On FF.Code_T = T.Code_T Inner Join M_ADD On T.Code_M_ADD = M_ADD.Code_M_ADD  Order By FF.Code_T"

        If Mdl_DB_SMA(Me, DGW, Con, str_SMA) = False Then
            Exit Sub
        End If

        With DGW

            'ـــــــــــــــــــــــــــــــــــــــــــــــــــــــــــــــــــــــــــــــ‌‌‌‌‌‌‌‌‌‌‌‌‌‌‌‌‌‌‌‌‌‌‌‌‌‌‌‌‌‌‌‌‌‌‌‌‌‌‌‌‌‌‌‌‌‌‌‌‌‌‌‌‌‌
            .Columns(0).Width = .Width * 0.05
            ' The five widths add up to 95% of the grid width, leaving room for the row header and
            ' scrollbar.
            .Columns(1).Width = .Width * 0.1
            .Columns(2).Width = .Width * 0.2
            .Columns(3).Width = .Width * 0.2
            .Columns(4).Width = .Width * 0.4

            .Columns(0).HeaderText = "رديف"
            .Columns(1).HeaderText = "كد تابلو"
            .Columns(2).HeaderText = "تاريخ نصب"
            .Columns(3).HeaderText = "آدرس تابلو"
            .Columns(4).HeaderText = "توضيحات"

        End With

        DGW.Focus()

        ' Selects the last row so the newest codes are visible after a refresh.
        If DGW.RowCount > 1 Then
            DGW.Rows(DGW.RowCount - 1).Selected = True
            If DGW.CanFocus Then
                DGW.Focus()
            End If
        End If
    End Sub
    '=================================================================================================
    Private Sub cmdMemory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMemory.Click
        On Error GoTo Er_Wh

        ' Clipboard lines must be separated by CR+LF; text joined with bare LF arrives as one
        ' element, and Val then reads only its first number.
        Dim Data_list As String = Clipboard.GetText

        If Data_list.Trim.Length > 0 Then
            Dim ArData() As String = Split(Data_list, vbCrLf)

            List(ArData)
        End If
Er_Wh:
        ' Reached on success as well as on error, and resets the mouse pointer in both cases.
        Mdl_Mouse_Pointer(0)

    End Sub
    '=================================================================================================


End Class
