' Edits one rental order: a header row in M_Ejare and its list of boards in M_Ejare_D, staged in a
' per-form SQL work table whose name is held in Name_TMP_Data. SMA creates that table on its first
' call, copies the order's detail rows into it, then rebinds the grid to it joined with the board
' lookup tables. The add dialog, the copy dialog and row deletion all write to the work table, and
' SMA redraws the grid afterwards. S_Data writes the header and replaces the detail rows from the
' work table. CmdExit drops the work table and returns Back_SMA to the caller.
Imports System.Data.SqlClient
Imports System.IO
Imports System.Drawing
Imports System.Data
Imports System.Windows.Forms
Public Class frm_M_Ejare

    Public TableName As String
    ''' <summary>
    ''' Code_E of the order being edited; 0 means a new order, so S_Data inserts instead of
    ''' updating.
    ''' </summary>
    Public TableCode As Long
    Private EditMode As Boolean = False
    ''' <summary>
    ''' Name of the work table; empty until the first SMA call creates it, and reused for the rest
    ''' of the form's life.
    ''' </summary>
    Private Name_TMP_Data As String
    ''' <summary>
    ''' Result handed back on exit: No until a save succeeds, then Yes.
    ''' </summary>
    Private Back_SMA As DialogResult

    Private Sub frm_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' Any Ctrl combination or F12 is passed to the shared hot-key handler.
        If e.Control Or e.KeyCode = Keys.F12 Then
            MDL_Hot_key(Me, e)
        End If
    End Sub

    Private Sub frmClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Mdl_FrmClosing(Me, Nothing)
    End Sub

    Private Sub timTool_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timTool.Tick
        ' One-shot timer that hides the empty-field tooltip shown by Mdl_EmptyError.
        ToltError.Hide(txtCode)
        timTool.Enabled = False
    End Sub

    Public Sub CmdExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdExit.Click
        ' Removes the work table through Del_Filde before closing, so leaving by any other path
        ' keeps it.
        Mdl_DB_Sql_Command(Me, Con, "Del_Filde '" & Name_TMP_Data & "'", True, "")
        Me.DialogResult = Back_SMA
    End Sub

    Private Sub Frm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Users without the rental permission level get the form closed.
        If Mdls_Maps.Mdl_User_Level(Noe_User_Level.F_Ejare) = False Then Me.Close()
        Back_SMA = DialogResult.No
        ' Remembers the normal back colour so LostFocus can restore it.
        TextColor = txtCode.BackColor

        ' Both branches flip MDL_Ob_ENTM once: directly for an existing order, or inside
        ' CmdNew_Click for a new one. SMA runs first so the work table exists before rows are
        ' added.
        If TableCode > 0 Then
            MDL_Ob_ENTM()
            SMA()
            L_Data()
        Else
            SMA()
            CmdNew_Click()
        End If

    End Sub

    Private Sub TextBox_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCode.GotFocus, txtSN.GotFocus, txtNUM.GotFocus
        Mdl_GotFocus(True, sender, SelectColor, True)
    End Sub

    Private Sub TextBox_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCode.LostFocus, txtSN.LostFocus, txtNUM.LostFocus
        Mdl_LostFocus(True, sender, TextColor, True)

    End Sub

    Private Sub TextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCode.KeyPress, txtSN.KeyPress, txtNUM.KeyPress, M_Moshtary.Z_KeyLost, txtSharh.KeyPress, Z_Date1.Z_KeyLost, Z_Date2.Z_KeyLost, Z_Date3.Z_KeyLost, Z_Select1.Z_KeyLost
        ' Code, serial and number boxes are filtered to numeric input.
        If sender.Name = txtCode.Name Or sender.Name = txtSN.Name Or sender.Name = txtNUM.Name Then MDL_Num_Adad(e, "")
        ' Enter moves focus along the entry order. From the customer box it goes to the add-board
        ' button, so txtSN is reached only directly.
        If e.KeyChar = Chr(13) Then
            Select Case sender.Name
                Case txtCode.Name
                    ' Focus leaves the code box only when it holds a positive number.
                    If Val(txtCode.Text) > 0 Then Z_Date1.Focus()
                Case Z_Date1.Name
                    M_Moshtary.Focus()
                Case M_Moshtary.Name
                    CmdSNew.Focus()
                Case txtSN.Name
                    txtNUM.Focus()
                Case txtNUM.Name
                    Z_Date2.Focus()
                Case Z_Date2.Name
                    Z_Date3.Focus()
                Case Z_Date3.Name
                    txtSharh.Focus()
                Case txtSharh.Name
                    Z_Select1.Focus()
                Case Z_Select1.Name
                    CmdSave.Focus()
            End Select
        End If

    End Sub

    ''' <summary>
    ''' Board codes a caller may preload into a new order; Nothing or empty means no preload.
    ''' </summary>
    Public Items() As Long
    ''' <summary>
    ''' Existing order whose install dates are reused for preloaded boards; when positive, the form
    ''' ends up editing that order.
    ''' </summary>
    Public Code_Item As Long
    Public Sub CmdNew_Click()
        MDL_Ob_ENTM()
        Call Empty()
        ' Empty has set TableCode to 0, so a save from here inserts; the code box is filled from
        ' M_Ejare.Code_E via Mdl_DB_Max_Data.
        txtCode.Text = Mdl_DB_Max_Data(Me, Con, "M_Ejare", "Code_E", 1)

        If Items Is Nothing Then Exit Sub
        If Items.Length > 0 Then
            Dim Str_Sql As String = ""
            For I As Integer = 0 To Items.Length - 1
                ' A board already in the order being edited keeps its install date; a new one gets today's, set by Empty.
                Str_Sql &= "INSERT INTO " & Name_TMP_Data & "(Code_T,Date_TJ) Select " & Items(I) & ",COALESCE((Select Date_TJ From M_Ejare_D Where Code_E = " & Code_Item & " And Code_T = " & Items(I) & "),'" & Z_Date2.z_Text & "')" & vbCrLf
            Next
            ' All inserts go as one batch; the grid is refreshed only if the batch succeeds.
            If Mdl_DB_Sql_Command(Me, Con, Str_Sql, True, "") = True Then
                Call SMA()
                ' Both statements belong to the single-line If, so with Code_Item 0 the form stays
                ' a new order.
                If Code_Item > 0 Then TableCode = Code_Item : L_Data()

            End If

        End If
    End Sub

    Private Sub Empty()
        ' Setting a Long to Nothing gives 0, the value S_Data treats as a new order.
        TableCode = Nothing
        TableName = Nothing

        txtCode.Clear()
        txtSharh.Clear()
        ' All three dates start at MeDate; Z_Date2 also becomes the install date for preloaded
        ' boards.
        Z_Date1.z_Text = MeDate
        Z_Date2.z_Text = MeDate
        Z_Date3.z_Text = MeDate
        M_Moshtary.Clear()
        Z_Select1.Clear()
        txtSN.Clear()
        txtNUM.Clear()
    End Sub

    Private Sub TMI_New_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TMI_New.Click, TMI_Edit.Click, TMI_Delet.Click
        ' TMI_Edit is wired here but matches no case, so it does nothing.
        Select Case sender.name
            Case TMI_New.Name
                CmdSNew_Click(CmdSNew, e)
            Case TMI_Delet.Name
                CmdSDelete_Click(CmdSDelete, e)
        End Select
    End Sub

    Public Sub CmdSDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdSDelete.Click
        If DGW.RowCount = 0 Then Exit Sub
        ' The row key is the last cell (the hidden ID_FF). The confirmation quotes the fourth
        ' column, and the grid reloads only when the delete goes through.
        If Mdl_MsgBox_Delete(Me, Name_TMP_Data, "ID_FF", DGW.CurrentRow.Cells(DGW.CurrentRow.Cells.Count - 1).Value, Con, "", " آيا مايل به حذف " & vbCrLf & "'" & DGW.CurrentRow.Cells(3).Value & "'" & vbCrLf & " هستيد؟") Then SMA()
    End Sub

    Public Sub CmdSNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmdSNew.Click
        Me.CmdSNew.Focus()
        ' Late-bound dialog that adds boards straight into the work table; Meform lets it call
        ' back into this form.
        Dim dlg As Object = New frm_M_Sabt
        dlg.TableCode = Nothing
        dlg.TableName = Name_TMP_Data
        dlg.Meform = Me
        dlg.ShowDialog(Me)
        dlg.Dispose()
    End Sub

    Public Sub CmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdSave.Click

        ' Checks run in order and stop at the first failure: code, customer, type, date range,
        ' then number.
        If txtCode.Text = Nothing Then Mdl_EmptyError(ToltError, txtCode, timTool, Label1.Text, "") : Exit Sub
        If M_Moshtary.z_Text = Nothing Then Mdl_EmptyError(ToltError, M_Moshtary, timTool, M_Moshtary.z_Caption, "") : Exit Sub
        If Z_Select1.z_Text = Nothing Then
            Mdl_EmptyError(ToltError, Z_Select1, timTool, Z_Select1.z_Caption, "") : Exit Sub
        End If

        ' The dates are compared as text; an end date before the start date is rejected.
        If Z_Date3.z_Text < Z_Date2.z_Text Then
            MDL_MsgBox("لطفا تاريخ صحيح را وارد نماييد", Noe_Msgbox.OkOnlyInfo, "")
            Me.Z_Date2.Focus()
            Exit Sub
        End If

        If txtNUM.Text = Nothing Then Mdl_EmptyError(ToltError, txtNUM, timTool, Label6.Text, "") : Exit Sub

        ' On success the controls are toggled back and cleared, then CmdExit drops the work table
        ' and returns Yes.
        If S_Data() Then
            Back_SMA = DialogResult.Yes
            MDL_Ob_ENTM()
            Call Empty()
            CmdExit_Click(CmdExit, e)
        End If

    End Sub

    Public Sub MDL_Ob_ENTM()
        ' Each call inverts every listed control's Enabled, so a second call undoes the first;
        ' calls must stay paired.
        CmdSave.Enabled = IIf(CmdSave.Enabled = True, False, True)
        CmdSNew.Enabled = IIf(CmdSNew.Enabled = True, False, True)
        CmdSDelete.Enabled = IIf(CmdSDelete.Enabled = True, False, True)
        cmdFile.Enabled = IIf(cmdFile.Enabled = True, False, True)
        txtCode.Enabled = IIf(txtCode.Enabled = True, False, True)
        txtNUM.Enabled = IIf(txtNUM.Enabled = True, False, True)
        txtSharh.Enabled = IIf(txtSharh.Enabled = True, False, True)


        Z_Date1.Enabled = IIf(Z_Date1.Enabled = True, False, True)
        Z_Date2.Enabled = IIf(Z_Date2.Enabled = True, False, True)
        Z_Date3.Enabled = IIf(Z_Date3.Enabled = True, False, True)
        DGW.Enabled = IIf(DGW.Enabled = True, False, True)
        txtSN.Enabled = IIf(txtSN.Enabled = True, False, True)
        M_Moshtary.Enabled = IIf(M_Moshtary.Enabled = True, False, True)
        Z_Select1.Enabled = IIf(Z_Select1.Enabled = True, False, True)

    End Sub

    Public Sub SMA()
        Dim Str_Sql As String = ""
        Dim Val_Code As Long = 0
        ' Only the first call creates and fills the work table. Later calls just rebind the grid,
        ' so staged edits survive a refresh.
        If Name_TMP_Data = Nothing Then
            Name_TMP_Data = Mdl_TMP_Name(Me.Name, True)
            Dim Str As String = "CREATE TABLE  " & Name_TMP_Data & " (ID_FF int IDENTITY(1,1) NOT NULL,Code_T int NOT NULL,Date_TJ varchar(10) Not Null) ON [PRIMARY]"
            If Mdl_DB_Sql_Command(Me, Con, Str, True, "") = False Then Exit Sub
            ' With TableCode 0 this copies rows whose Code_E is 0.
            If Mdl_DB_Sql_Command(Me, Con, "INSERT INTO " & Name_TMP_Data & "(Code_T,Date_TJ) Select Code_T,Date_TJ  From M_Ejare_D Where Code_E =" & Val(TableCode) & " Order By ID_FF", True, "") = False Then Exit Sub
        End If
        If DGW.RowCount > 0 Then Val_Code = DGW.CurrentRow.Index
        ' Inner joins hide work rows whose board or lookup rows are missing. Row numbers count
        ' down from the newest ID_FF, so radif 1 is the last board added.
        Str_Sql = "Select ROW_NUMBER() OVER(ORDER BY ID_FF Desc) as 'radif' ,FF.Code_T,Name_M_Noe,Date_TJ,Name_M_Mantaghe,Name_M_ADD,T.Matn,FF.ID_FF from " & Name_TMP_Data & " FF " & _
                  "Inner Join M_Tablo T On FF.Code_T = T.Code_T " & _
                  "Inner Join M_Mantaghe On T.Code_M_Mantaghe = M_Mantaghe.Code_M_Mantaghe " & _
                  "Inner Join M_Malek On T.Code_M_Malek = M_Malek.Code_M_Malek  " & _
                  "Inner Join M_Noe On T.Code_M_Noe = M_Noe.Code_M_Noe  " & _
                  "Inner Join M_ADD On T.Code_M_ADD = M_ADD.Code_M_ADD  " & _
                  "Order By FF.ID_FF desc"

        If Mdl_DB_SMA(Me, DGW, Con, Str_Sql) = False Then Exit Sub

        With DGW
            ' تبديل خواص درگريد
            .Columns(0).Width = .Width * (5 / 100)
            ' The visible widths total 5+6+15+10+15+15+30 = 96 percent of the grid width.
            .Columns(1).Width = .Width * (6 / 100)
            .Columns(2).Width = .Width * (15 / 100)
            .Columns(3).Width = .Width * (10 / 100)
            .Columns(4).Width = .Width * (15 / 100)
            .Columns(5).Width = .Width * (15 / 100)
            .Columns(6).Width = .Width * (30 / 100)
            ' ID_FF stays in the data so CmdSDelete can read it from the last cell.
            .Columns(7).Visible = False

            ' تبديل نام هدر ستون در درگريد
            .Columns(0).HeaderText = "رديف"
            .Columns(1).HeaderText = "كد تابلو"
            .Columns(2).HeaderText = "نوع تابلو"
            .Columns(3).HeaderText = "تاريخ نصب"
            .Columns(4).HeaderText = "منطقه"
            .Columns(5).HeaderText = "آدرس تابلو"
            .Columns(6).HeaderText = "توضيحات"
            .Columns(7).HeaderText = "ID_FF"

        End With
        DGW.Focus()
        If DGW.RowCount > 0 Then
            ' When no type is chosen yet, the type selector is filled with a board type looked up
            ' from the work table.
            If Val(Z_Select1.z_ID) = 0 Then Z_Select1.z_ID = MDL_DB_Find_Data(Me, Con, " Select Code_M_Noe From " & Name_TMP_Data & " FF Inner Join M_Tablo T On FF.Code_T = T.Code_T ")
            ' The last grid row is the oldest staged board, because rows are sorted by ID_FF
            ' descending.
            DGW.Rows(DGW.RowCount - 1).Selected = True
            If DGW.CanFocus = True Then DGW.Focus()
        End If
    End Sub

    Public Sub L_Data()
        ' Any failure while loading jumps to L0, which reports it with the form's title.
        On Error GoTo L0

        Dim MDT_DB As New DataSet
        If Mdl_DB_Open_Data(Me, MDT_DB, Con, "Select * from M_Ejare Where Code_E =" & TableCode, , "DB") = False Then Exit Sub
        Dim DT_DB As DataTable = MDT_DB.Tables("DB")
        ' An unknown code leaves the fields as they are.
        If DT_DB.Rows.Count = 0 Then Exit Sub

        txtCode.Text = DT_DB.Rows(0).Item("Code_E").ToString
        txtSN.Text = DT_DB.Rows(0).Item("Serial").ToString
        M_Moshtary.z_ID = DT_DB.Rows(0).Item("Code_MS")
        Z_Date1.z_Text = DT_DB.Rows(0).Item("Date_E").ToString
        Z_Date2.z_Text = DT_DB.Rows(0).Item("Date_Start").ToString
        Z_Date3.z_Text = DT_DB.Rows(0).Item("Date_End").ToString
        txtNUM.Text = DT_DB.Rows(0).Item("NUM_E").ToString
        txtSharh.Text = DT_DB.Rows(0).Item("MATN").ToString
        Z_Select1.z_ID = DT_DB.Rows(0).Item("Code_M_Noe").ToString
        ' Load_Image turns the stored PIC value into the picture box image.
        PicBox.Image = Load_Image(DT_DB.Rows(0).Item("PIC"))
        DT_DB = Nothing
        Exit Sub
L0:
        MDL_MSGX(Me, "L_Data_" & Me.Text)
    End Sub

    Public Function S_Data() As Boolean
        Dim UpQuery As String = ""
        Dim Str_INQuery As String = ""
        Dim Str_DelQuery As String = ""
        ' TableCode is 0 for a new order, so the header is inserted; otherwise the row keyed by
        ' the old code is updated, and its code may change to txtCode.
        If TableCode = Nothing Then
            UpQuery = "INSERT INTO M_Ejare (Code_E,Date_E,Serial,Code_MS,Date_Start,Date_End,Num_E,Matn,Code_User,Code_M_Noe,BGN) "
            UpQuery &= " VALUES( "
            UpQuery &= "  " & Val(txtCode.Text) & " "
            UpQuery &= ",'" & Replace(Z_Date1.z_Text, "'", "''") & "' "
            UpQuery &= ",'" & Replace(txtSN.Text, "'", "''") & "' "
            UpQuery &= ", " & M_Moshtary.z_ID & " "
            UpQuery &= ",'" & Replace(Z_Date2.z_Text, "'", "''") & "' "
            UpQuery &= ",'" & Replace(Z_Date3.z_Text, "'", "''") & "' "
            UpQuery &= ",  " & Val(txtNUM.Text) & " "
            UpQuery &= ",'" & Replace(txtSharh.Text, "'", "''") & "' "
            UpQuery &= ", " & z_User.Code_User & " "
            UpQuery &= ", " & Z_Select1.z_ID & " "
            ' BGN is written as 1 in both the insert and the update.
            UpQuery &= ", " & 1 & " "

            UpQuery = UpQuery & ")"
        Else
            UpQuery = "Update M_Ejare Set "
            UpQuery &= " Code_E  = " & Val(txtCode.Text) & " "
            UpQuery &= ", Date_E  ='" & Replace(Z_Date1.z_Text, "'", "''") & "' "
            UpQuery &= ", Serial  ='" & Replace(txtSN.Text, "'", "''") & "' "
            UpQuery &= ", Code_MS = " & M_Moshtary.z_ID & " "
            UpQuery &= ", Date_Start  ='" & Replace(Z_Date2.z_Text, "'", "''") & "' "
            UpQuery &= ", Date_End  ='" & Replace(Z_Date3.z_Text, "'", "''") & "' "
            UpQuery &= ", NUM_E  = " & Val(txtNUM.Text) & " "

            UpQuery &= ", MATN   ='" & Replace(txtSharh.Text, "'", "''") & "' "
            UpQuery &= ", Code_User= " & z_User.Code_User & " "
            UpQuery &= ", Code_M_Noe = " & Z_Select1.z_ID & " "
            UpQuery &= ", BGN= " & 1 & " "

            UpQuery &= " Where Code_E = " & Me.TableCode & ""
        End If
        '''''''''''''''''''''''''''''''''''''''''
        Str_DelQuery = "Delete From M_Ejare_D Where Code_E=" & Me.TableCode & " ; "
        ' Detail rows take the code from txtCode, not TableCode, so they follow a changed or new
        ' order code. Work rows whose board is gone from M_Tablo are dropped.
        Str_INQuery = "INSERT INTO M_Ejare_D (Code_E, Code_T,Date_Tj) Select " & Val(txtCode.Text) & ", FF.Code_T,FF.Date_Tj From " & Name_TMP_Data & " FF Inner Join M_Tablo On FF.Code_T = M_Tablo.Code_T "
        ' The delete is sent as its own command before the header and detail batch. Both run in one
        ' transaction, so if the next command fails the delete is rolled back with it.
        If Mdl_DB_Sql_Command(Me, Con, "SET XACT_ABORT ON BEGIN TRAN " & Str_DelQuery, True, "") = False Then Exit Function
        If Mdl_DB_Sql_Command(Me, Con, UpQuery & vbCrLf & Str_INQuery & vbCrLf & "COMMIT TRAN SET XACT_ABORT OFF", True, "") = False Then Exit Function
        ' The picture is written after the transaction commits; a failure there does not undo the
        ' saved order.
        If PicBox.Image IsNot Nothing Then
            SaveImage(Val(txtCode.Text), PicBox.Image)
        End If
        S_Data = True
    End Function

    Private Function SaveImage(ByVal keyfield As Integer, ByVal imagefield As Image) As Boolean
        Dim ImageCmd As SqlCommand
        Dim CountResult As Integer
        Dim SelectString As String = "SELECT COUNT(*) FROM [M_Ejare] WHERE (Code_E = @keyfield);"
        Dim UpdateString As String = "UPDATE [M_Ejare] SET [PIC] = @imagefield WHERE (Code_E = @keyfield);"
        On Error GoTo L0
        ' The select text is replaced before execution; only the UPDATE below runs.
        ImageCmd = New SqlCommand(SelectString, Con)

        With ImageCmd
            .Parameters.AddWithValue("@keyfield", keyfield)
            .Parameters.Clear()
            ' Parameter 0 is the image, parameter 1 the order key.
            .Parameters.AddRange(New SqlParameter() {New SqlParameter("@imagefield", SqlDbType.VarBinary, 0, ParameterDirection.Input, True, CType(0, Byte), CType(0, Byte), Nothing, DataRowVersion.Current, Nothing), New SqlParameter("@keyfield", SqlDbType.Int, 0, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Nothing, DataRowVersion.Current, keyfield)})
            If imagefield Is Nothing Then
                .Parameters(0).Value = System.DBNull.Value
            Else
                Using MS As New MemoryStream
                    ' The image is re-encoded as JPEG bytes whatever format it was loaded from.
                    imagefield.Save(MS, Drawing.Imaging.ImageFormat.Jpeg)
                    .Parameters(0).Value = MS.ToArray
                End Using
            End If

            .CommandText = UpdateString
            ' Returns True when the order row exists, since one row is then updated. On error L0
            ' shows a message and the function returns False.
            CountResult = .ExecuteNonQuery
        End With
        Return (CountResult > 0)
L0:
        MDL_MSGX(Me, "SaveImage")
    End Function

    Private Sub PicBox_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles PicBox.DoubleClick
        Dim myImage As New OpenFileDialog
        myImage.Filter = "Image Files(*.BMP;*.JPG;*.GIF)|*.BMP;*.JPG;*.GIF"
        myImage.FilterIndex = 1
        myImage.RestoreDirectory = True
        If myImage.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' Setting ImageLocation makes the picture box load the file, so S_Data sees a
            ' non-Nothing image and saves it.
            PicBox.ImageLocation = myImage.FileName
        End If
    End Sub

    Private Sub cmdFile_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdFile.Click
        ' The copy form uses its default instance and writes into the same work table. It uses the
        ' start date as install date.
        frm_M_Copy.TableName = Me.Name_TMP_Data
        frm_M_Copy.Meform = Me
        frm_M_Copy.Date_Tablo = Z_Date2.z_Text
        ' The dialog result is not acted on, and the grid is not refreshed here.
        If frm_M_Copy.ShowDialog(Me) = DialogResult.Yes Then
        End If
        frm_M_Copy.Dispose()
    End Sub

    Public Sub Calend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Calend2.Click, Calend3.Click, Calend1.Click
        Dim Z_DateX As Z_Date = Nothing
        Select Case sender.name
            Case Calend1.Name
                Z_DateX = Z_Date1
            Case Calend2.Name
                Z_DateX = Z_Date2
            Case Calend3.Name
                Z_DateX = Z_Date3
        End Select

        ' MDL_Taghvim returns the picked date or Nothing when cancelled; on cancel the field is
        ' left unchanged.
        Dim DateTMP As String = MDL_Taghvim(Me, Z_DateX.z_Text)
        If DateTMP = Nothing Then Exit Sub
        Z_DateX.z_Text = DateTMP
    End Sub
End Class
