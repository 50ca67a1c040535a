''' <summary>
''' Lists the rows of one of five tables in the grid DGW and lets the user search, add, edit, delete
''' or pick a row. The table is chosen by Noe_form, which frm_Load copies from Main_Noe, so Main_Noe
''' and MainIsSelect must be set before the form loads. Every reload goes through SMA, which calls
''' one SMA_ method per table; each builds a query with a row number as column 0 and the record code
''' as column 1, fills the grid, and fills StrFind with the search expression for each column from 1
''' on. CmdFind_Click maps the combo selection back to a StrFind entry and passes an extra And
''' condition to SMA. The new, edit, delete and archive commands reload through SMA("") after they
''' succeed, and the commands that act on a row read its code from Cells(1).
''' </summary>
Public Class frm_MSH
    Public Main_Noe As String
    Public MainName As String
    ''' <summary>
    ''' Switches the form into picking mode: SMA shows cmdSelect from this flag, and cmdSelect_Click
    ''' refuses to pick without it.
    ''' </summary>
    Public MainIsSelect As Boolean
    ''' <summary>
    ''' The table and key column of the current list are set by each SMA_ method and used by the
    ''' generic delete in cmdDelet_Click.
    ''' </summary>
    Private MainTableName As String
    Private MainCodeName As String
    ''' <summary>
    ''' Holds one Where-clause expression per grid column from column 1 on; an empty string marks a
    ''' column that cannot be searched.
    ''' </summary>
    Private StrFind() As String
    Private MainFrmLoad As Form
    Private Noe_form As Zen_Noe_Form
    Private Sub frm_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Keys pressed with Ctrl, and F12 alone, go to the shared hot-key handler; other keys are
        ' left to the form's controls.
        If e.Control Or e.KeyCode = Keys.F12 Then MDL_Hot_key(Me, e)
    End Sub
    Private Sub frmClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Mdl_FrmClosing(Me, Nothing)
    End Sub
    Public Sub CmdExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdExit.Click
        Me.Close()
    End Sub

    Private Sub frm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Main_Noe is a String assigned to the enum field through implicit conversion, and this is
        ' the only place Noe_form is set, so it must hold the form type before Load; SMA("") then
        ' loads the unfiltered list.
        Noe_form = Main_Noe
        SMA("")
    End Sub
    Private Sub TextBox_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1.GotFocus
        Mdl_GotFocus(True, sender, SelectColor, True)
    End Sub
    Private Sub TextBox1_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox1.KeyUp
        ' Enter in the search box runs the same search as the Find button.
        If e.KeyCode = Keys.Enter Then CmdFind_Click(CmdFind, Nothing)
    End Sub

    Private Sub TextBox_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1.LostFocus
        Mdl_LostFocus(True, sender, TextColor, True)
    End Sub


    Public Sub CmdFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdFind.Click
        Dim Str_Temp As String

        ' An empty StrFind entry marks a column that cannot be filtered in Where, such as the
        ' order count. The search list leaves it out, so from there on item i is entry i + 1.
        Dim i As Integer = ComboBox1.SelectedIndex
        ' For the rental list, grid columns 1 to 9 map to StrFind(0) to StrFind(8) and StrFind(6)
        ' is empty, so the list has 8 items; picking item 6 gives skip = 6, i becomes 7, and the
        ' filter uses StrFind(7), Name_M_Noe. IndexOf finds only the first empty entry.
        Dim skip As Integer = Array.IndexOf(StrFind, "")
        If skip > -1 And i >= skip Then i += 1
        ' Single quotes in the typed text are doubled so the value stays inside the Like literal;
        ' an empty box gives Like '%%', which matches every non-null value.
        Str_Temp = " And " & StrFind(i) & " Like '%" & Replace(TextBox1.Text, "'", "''") & "%'"

        ' The filter is not stored, so any later SMA("") after an edit or delete shows the full
        ' list again.
        SMA(Str_Temp)
    End Sub


    Private Sub frm_MSH_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' Setting Width below the minimum raises Resize again, so the layout runs on that second
        ' pass; picking mode needs 650 pixels and the plain list 550.
        If cmdSelect.Visible And Me.Width < 650 Then
            Me.Width = 650
        ElseIf Not cmdSelect.Visible And Me.Width < 550 Then
            Me.Width = 550
        Else

            ' The form is centred horizontally on the main window, and the search row is laid out
            ' right to left from the right edge: Label1, TextBox1, ComboBox1, then CmdFind, 5
            ' pixels apart.
            Me.Left = (MdiMainForm.Width - Me.Width) / 2
            DGW.Width = Me.Width - 20
            DGW.Left = 10

            Label1.Left = Me.Width - Label1.Width - 5
            TextBox1.Left = Label1.Left - TextBox1.Width - 5
            ComboBox1.Left = TextBox1.Left - ComboBox1.Width - 5
            CmdFind.Left = ComboBox1.Left - CmdFind.Width - 5

        End If
    End Sub
    Public Sub cmdSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelect.Click
        ' These guards cover a hidden select button reached by Ctrl+Enter, a form not opened for
        ' picking, an empty grid and an empty code cell.
        If Not cmdSelect.Visible Then Exit Sub
        If Not MainIsSelect Then Exit Sub
        If DGW.Rows.Count < 1 Then Exit Sub
        If DGW.CurrentRow.Cells(1).Value = Nothing Then Exit Sub

        ' The picked code goes into MSH_Code for the caller; setting DialogResult closes a form
        ' opened with ShowDialog and returns OK.
        MSH_Code = CInt(DGW.CurrentRow.Cells(1).Value)
        Me.DialogResult = DialogResult.OK

    End Sub
    Private Sub DGW_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles DGW.DoubleClick
        CmdEdit_Click(CmdEdit, Nothing)
    End Sub
    Private Sub DGW_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DGW.KeyDown
        ' Ctrl+Enter tries to pick a row; plain Enter picks in picking mode and edits otherwise.
        ' cmdSelect_Click returns on its own when its button is hidden.
        If e.KeyCode = Keys.Enter Then
            If e.Control Then
                cmdSelect_Click(cmdSelect, Nothing)
            ElseIf cmdSelect.Visible Then
                cmdSelect_Click(cmdSelect, Nothing)
            Else
                CmdEdit_Click(CmdEdit, Nothing)
            End If
        End If
    End Sub
    Public Sub cmdDelet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelet.Click
        ' Deleting needs the IS_Delete permission and at least one row.
        If Not Mdl_User_Level(Noe_User_Level.IS_Delete) Then Exit Sub
        If DGW.RowCount > 0 Then
            Select Case Noe_form
                Case Zen_Noe_Form.Ejare


                    ' A rental request is removed in two steps: its detail rows in M_Ejare_D with
                    ' the same Code_E go first, and the header in M_Ejare is deleted only if that
                    ' command succeeded. The list reloads only when both succeed.
                    If MDL_MsgBox("آيا مايل به حذف درخواست شماره " & Val(DGW.CurrentRow.Cells(1).Value) & " هستيد؟", Noe_Msgbox.YesNoExcl, Text) = MsgBoxResult.Yes Then
                        If Mdl_DB_Sql_Command(Me, Con, "Delete From M_Ejare_D Where Code_E =" & Val(DGW.CurrentRow.Cells(1).Value), True, "") Then
                            If Mdl_DB_Sql_Command(Me, Con, "Delete From M_Ejare Where Code_E =" & Val(DGW.CurrentRow.Cells(1).Value), True, "") Then
                                SMA("")
                            End If
                        End If
                    End If

                Case Else
                    ' Other lists use the shared delete helper with the table and key names that
                    ' the SMA_ method last stored.
                    If Mdl_MsgBox_Delete(Me, MainTableName, MainCodeName, Val(DGW.CurrentRow.Cells(1).Value), Con, "", "") Then SMA("")
            End Select
        End If
    End Sub
    Public Sub CmdNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdNew.Click
        ' frm is Object, so ShowDialog is late bound. Unknown form types leave without opening
        ' anything.
        Dim frm As Object
        Select Case Noe_form
            Case Zen_Noe_Form.Tablo : frm = New frm_M_Tablo
            Case Zen_Noe_Form.Moshtary : frm = New frm_M_Moshtary
            Case Zen_Noe_Form.Taghvim : frm = New frm_ST_Taghvim
            Case Zen_Noe_Form.Ejare : frm = New frm_M_Ejare
            Case Zen_Noe_Form.UserHa : frm = New frm_M_User
            Case Else : Exit Sub
        End Select

        ' The list reloads only when the dialog returns Yes, not OK.
        If frm.ShowDialog(Me) = Windows.Forms.DialogResult.Yes Then SMA("")
    End Sub
    Public Sub CmdEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdEdit.Click
        ' Each case opens the matching dialog through MDL_Form_Load with the current row's code,
        ' where Val turns a non-numeric cell into 0, and reloads on Yes. Form types without a case
        ' do nothing.
        If Not Mdl_User_Level(Noe_User_Level.IS_Edit) Then Exit Sub

        If DGW.RowCount > 0 Then
            Select Case Noe_form
                Case Zen_Noe_Form.Taghvim
                    If MDL_Form_Load(Me, New frm_ST_Taghvim, CInt(Val(DGW.CurrentRow.Cells(1).Value)), Nothing, True) = DialogResult.Yes Then SMA("")
                Case Zen_Noe_Form.Moshtary
                    If MDL_Form_Load(Me, New frm_M_Moshtary, CInt(Val(DGW.CurrentRow.Cells(1).Value)), Nothing, True) = DialogResult.Yes Then SMA("")
                Case Zen_Noe_Form.Tablo
                    If MDL_Form_Load(Me, New frm_M_Tablo, CInt(Val(DGW.CurrentRow.Cells(1).Value)), Nothing, True) = DialogResult.Yes Then SMA("")
                Case Zen_Noe_Form.Ejare
                    If MDL_Form_Load(Me, New frm_M_Ejare, CInt(Val(DGW.CurrentRow.Cells(1).Value)), Nothing, True) = DialogResult.Yes Then SMA("")
                Case Zen_Noe_Form.UserHa
                    If MDL_Form_Load(Me, New frm_M_User, CInt(Val(DGW.CurrentRow.Cells(1).Value)), Nothing, True) = DialogResult.Yes Then SMA("")

            End Select
        End If

    End Sub
    Public Sub SMA(ByVal Sql_str As String)
        Dim R_Indx As Integer
        ' The current row index is saved before reloading so the same position can be selected
        ' again afterwards.
        If DGW.RowCount > 0 Then R_Indx = DGW.CurrentRow.Index
        Me.cmdSelect.Visible = Me.MainIsSelect
        ' A runtime error in the loaders or in the combo setup jumps to L2 and is reported under
        ' "SMA_" plus the form caption.
        On Error GoTo L2
        Select Case Noe_form
            Case Zen_Noe_Form.Taghvim : SMA_ST_Monasebat(Sql_str)
            Case Zen_Noe_Form.Moshtary : SMA_M_Moshtary(Sql_str)
            Case Zen_Noe_Form.Tablo : SMA_M_Tablo(Sql_str)
            Case Zen_Noe_Form.Ejare : SMA_M_Ejare(Sql_str)
            Case Zen_Noe_Form.UserHa : SMA_M_User(Sql_str)
        End Select

        ' The search list is built once, on the first load. Column 0, the row number, is skipped,
        ' column i maps to StrFind(i - 1), and hidden columns and empty entries are left out.
        ' Later reloads keep the list and its selection.
        If ComboBox1.Items.Count = 0 Then
            For i As Integer = 1 To DGW.ColumnCount - 1
                If DGW.Columns(i).Visible And StrFind(i - 1) <> "" Then ComboBox1.Items.Add(DGW.Columns(i).HeaderText.ToString)
            Next
        End If

        ' Selecting the first item by default lets Find work before the user picks a column.
        If DGW.ColumnCount > 0 And ComboBox1.SelectedIndex = -1 Then ComboBox1.SelectedIndex = 0
        ' The selection is restored only when the saved row was not the first. It is clamped when
        ' the list got shorter: saved row 7 in a list that now has 5 rows becomes row 4.
        If R_Indx > 0 Then
            DGW.Focus()
            If R_Indx >= DGW.RowCount Then R_Indx = DGW.RowCount - 1
            If R_Indx >= 0 Then DGW.Rows(R_Indx).Selected = True

        End If
        Exit Sub
L2:     Mdl_MSGX(Me, "SMA_" & Me.Text, True, "")
    End Sub

    Public Sub SMA_ST_Monasebat(ByVal Sql_str As String)

        Dim Str_Sql As String
        ' The column order fixes the grid layout: 0 is the row number, 1 is the code used by every
        ' row command, and columns from 2 on match StrFind(1) onward. The filter follows ID_STG >
        ' 0, so it can start with And.
        Str_Sql = "Select ROW_NUMBER() OVER(ORDER BY ID_STG) as 'radif',ID_STG,right(Date_STG,5),Name_Noe_STG,Name_Noe_Tatil,Matn From ST_Taghvim Where ID_STG > 0 " & Sql_str


        MainTableName = "ST_Taghvim"
        MainCodeName = "ID_STG"
        MainName = "SMA_ST_Monasebat"
        Text = "تعريف مناسبتها"
        Me.Width = 600

        ' StrFind and the headers are set only after the grid has loaded; on failure the method
        ' returns and leaves them as they were.
        If Not Mdl_DB_SMA(Me, DGW, Con, Str_Sql) Then Exit Sub
        ReDim StrFind(4)
        StrFind(0) = "ID_STG"
        ' The grid shows only the last five characters of Date_STG, but the search runs on the
        ' full column.
        StrFind(1) = "Date_STG"
        StrFind(2) = "Name_Noe_STG"
        StrFind(3) = "Name_Noe_Tatil"
        StrFind(4) = "Matn"

        With DGW
            .Columns(0).HeaderText = "رديف"
            .Columns(1).HeaderText = "كد"
            .Columns(2).HeaderText = "تاريخ"
            .Columns(3).HeaderText = "نوع"
            .Columns(4).HeaderText = "تعطيلي"
            .Columns(5).HeaderText = "توضيحات"

            .Columns(0).Width = 40
            .Columns(1).Width = 40
            .Columns(2).Width = 60
            .Columns(3).Width = 80
            .Columns(4).Width = 100
            .Columns(5).Width = 210
        End With
    End Sub
    Public Sub SMA_M_Moshtary(ByVal Sql_str As String)
        ' The permission is checked on every reload, and the form closes without it.
        If Not Mdl_User_Level(Noe_User_Level.F_Moshtary) Then Me.Close() : Exit Sub


        Dim Str_Sql As String
        Str_Sql = "Select ROW_NUMBER() OVER(ORDER BY Code_MS) as 'radif',Code_MS,Name_MS,Fame_MS,Tel_MS,Mobile,MATN From M_Moshtary Where Code_MS > 0 " & Sql_str

        MainTableName = "M_Moshtary"
        MainCodeName = "Code_MS"
        MainName = "SMA_M_Moshtary"
        Text = "تعريف متقاضيان"
        Me.Width = 1050

        If Not Mdl_DB_SMA(Me, DGW, Con, Str_Sql) Then Exit Sub
        ReDim StrFind(5)
        StrFind(0) = "Code_MS"
        StrFind(1) = "Name_MS"
        StrFind(2) = "Fame_MS"
        StrFind(3) = "Tel_MS"
        StrFind(4) = "Mobile"
        StrFind(5) = "MATN"

        With DGW
            .Columns(0).HeaderText = "رديف"
            .Columns(1).HeaderText = "كد"
            .Columns(2).HeaderText = "نام سازمان"
            .Columns(3).HeaderText = "نام رابط"
            .Columns(4).HeaderText = "تلفن"
            .Columns(5).HeaderText = "همراه"
            .Columns(6).HeaderText = "توضيحات"

            .Columns(0).Width = 40
            .Columns(1).Width = 50
            .Columns(2).Width = 200
            .Columns(3).Width = 200
            .Columns(4).Width = 100
            .Columns(5).Width = 100
            .Columns(6).Width = 290
        End With
    End Sub
    Public Sub SMA_M_Tablo(ByVal Sql_str As String)
        If Not Mdl_User_Level(Noe_User_Level.F_Tablo) Then Me.Close() : Exit Sub
        ' The archive button appears only for this list.
        cmdBGN.Visible = True

        Dim Str_Sql As String
        Str_Sql = "Select ROW_NUMBER() OVER(ORDER BY Code_T) as 'radif',Code_T,Name_M_Noe,Name_M_Malek ,Name_M_Mantaghe ,Name_M_ADD,Matn,Name_BGN "


        Str_Sql = Str_Sql & " From M_Tablo "
        ' With inner joins, a board whose code has no match in any one of the joined tables does
        ' not appear.
        Str_Sql = Str_Sql & " Inner Join M_Noe On M_Tablo.Code_M_Noe = M_Noe.Code_M_Noe "
        Str_Sql = Str_Sql & " Inner Join M_Malek On M_Tablo.Code_M_Malek = M_Malek.Code_M_Malek "
        Str_Sql = Str_Sql & " Inner Join M_Mantaghe On M_Tablo.Code_M_Mantaghe = M_Mantaghe.Code_M_Mantaghe "
        Str_Sql = Str_Sql & " Inner Join M_ADD On M_Tablo.Code_M_ADD = M_ADD.Code_M_ADD "
        Str_Sql = Str_Sql & " Inner Join M_BGN On M_Tablo.BGN = M_BGN.BGN "

        ' The fixed condition on BGN lets the search filter and the user limits below be appended
        ' with And.
        Str_Sql = Str_Sql & " Where M_Tablo.BGN > -1 " & Sql_str


        ' A zero Code_Mantaghe or Code_Noe on the current user leaves the list unrestricted; a
        ' positive value limits it to that code, on top of any search filter.
        If z_User.Code_Mantaghe > 0 Then Str_Sql = Str_Sql & " AND M_Tablo.Code_M_Mantaghe = " & z_User.Code_Mantaghe
        If z_User.Code_Noe > 0 Then Str_Sql = Str_Sql & " AND M_Tablo.Code_M_Noe = " & z_User.Code_Noe

        MainTableName = "M_Tablo"
        MainCodeName = "Code_T"
        MainName = "SMA_M_Tablo"
        Text = "حذف و اصلاح تابلوها"

        ' No width is set for this list, so the form keeps its current width.
        If Not Mdl_DB_SMA(Me, DGW, Con, Str_Sql) Then Exit Sub
        ReDim StrFind(6)
        StrFind(0) = "Code_T"
        StrFind(1) = "Name_M_Noe"
        StrFind(2) = "Name_M_Malek"
        StrFind(3) = "Name_M_Mantaghe"
        StrFind(4) = "Name_M_ADD"
        StrFind(5) = "Matn"
        StrFind(6) = "Name_BGN"

        With DGW
            .Columns(0).HeaderText = "رديف"
            .Columns(1).HeaderText = "كد"
            .Columns(2).HeaderText = "نوع"
            .Columns(3).HeaderText = "ماكليت"
            .Columns(4).HeaderText = "منطقه"
            .Columns(5).HeaderText = "خيابان"
            .Columns(6).HeaderText = "توضيحات"
            .Columns(7).HeaderText = "بايگاني"

            .Columns(0).Width = 40
            .Columns(1).Width = 80
            .Columns(2).Width = 100
            .Columns(3).Width = 150
            .Columns(4).Width = 100
            .Columns(5).Width = 180
            .Columns(6).Width = 300
            .Columns(7).Width = 70
        End With
    End Sub
    Public Sub SMA_M_Ejare(ByVal Sql_str As String)
        If Not Mdl_User_Level(Noe_User_Level.F_Ejare) Then Me.Close() : Exit Sub
        cmdEMap.Visible = True
        Dim Str_Sql As String
        ' Column headers come from the aliases in the query, so only column 0 gets a caption in
        ' code. The left join lets a request with no detail rows still appear, with a count of 0.
        Str_Sql = "Select ROW_NUMBER() OVER(ORDER BY M_Ejare.Code_E) as 'radif',M_Ejare.Code_E as [كد] ,Name_MS as [نام موسسه] , Date_Start as [تاريخ شروع] ,Date_End as [تاريخ اتمام] ,Serial as [قرارداد] ,NUM_E as [درخواست] ,Count(M_Ejare_D.Code_E)  as [تخصيصي],Name_M_Noe as [نوع],M_Ejare.Matn  as [توضيحات] From M_Ejare"
        Str_Sql = Str_Sql & " Inner Join M_Moshtary On M_Ejare.Code_MS = M_Moshtary.Code_MS "
        Str_Sql = Str_Sql & " Inner Join M_Noe On M_Ejare.Code_M_Noe = M_Noe.Code_M_Noe "
        Str_Sql = Str_Sql & " Left Join M_Ejare_D On M_Ejare.Code_E = M_Ejare_D.Code_E "
        Str_Sql = Str_Sql & " Where M_Ejare.Code_E > 0 " & Sql_str

        ' Grouping by every non-aggregate column turns the detail join back into one row per
        ' request, listed newest code first.
        Str_Sql = Str_Sql & " Group By M_Ejare.Code_E,Name_MS,Date_Start,Date_End,Serial,NUM_E,M_Ejare.Matn,Name_M_Noe Order by M_Ejare.Code_E Desc"

        MainTableName = "M_Ejare"
        MainCodeName = "Code_E"
        MainName = "SMA_M_Ejare"
        Text = "ثبت سفارش"
        Me.Width = 1050

        If Not Mdl_DB_SMA(Me, DGW, Con, Str_Sql) Then Exit Sub
        ReDim StrFind(8)
        StrFind(0) = "M_Ejare.Code_E"
        StrFind(1) = "Name_MS"
        StrFind(2) = "Date_Start"
        StrFind(3) = "Date_End"
        StrFind(4) = "Serial"
        StrFind(5) = "NUM_E"
        StrFind(6) = ""
        StrFind(7) = "Name_M_Noe"
        StrFind(8) = "M_Ejare.Matn"


        With DGW
            .Columns(0).HeaderText = "رديف"
            .Columns(0).Width = 55
            .Columns(1).Width = 55
            .Columns(2).Width = 190
            .Columns(3).Width = 100
            .Columns(4).Width = 100
            .Columns(5).Width = 70
            .Columns(6).Width = 70
            .Columns(7).Width = 70
            .Columns(8).Width = 70
            .Columns(9).Width = 200
        End With
    End Sub
    Private Sub cmdEMap_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEMap.Click
        Dim R_Data As New DataSet
        If DGW.RowCount = 0 Then Exit Sub

        ' The main form switches to its second tab and runs its own new command before the
        ' request's board codes are added in ID_FF order. CodeEjare and IsEditEjare are set only
        ' after every code is added, and then this list closes. If the detail query fails, the
        ' method returns with the main form already switched and this form still open.
        MdiMainForm.TabControl1.SelectTab(1)
        MdiMainForm.CmdNew_Click(MdiMainForm.CmdNew, e)

        If Not Mdl_DB_Open_Data(Me, R_Data, Con, "Select Code_T From M_Ejare_D Where Code_E =" & Val(DGW.CurrentRow.Cells(1).Value) & " Order By ID_FF", Nothing, "DB") Then Exit Sub
        For i As Integer = 0 To R_Data.Tables("DB").Rows.Count - 1
            MdiMainForm.ADD_To_Map(R_Data.Tables("DB").Rows(i).Item(0))
        Next
        MdiMainForm.CodeEjare = Val(DGW.CurrentRow.Cells(1).Value)
        MdiMainForm.IsEditEjare = True

        Me.Close()
    End Sub
    Public Sub SMA_M_User(ByVal Sql_str As String)
        ' Print is hidden before the permission check, so it is hidden even when the form closes.
        cmdPrint.Visible = False
        If Not Mdl_User_Level(Noe_User_Level.F_User) Then Me.Close() : Exit Sub
        Dim Str_Sql As String
        Str_Sql = "Select ROW_NUMBER() OVER(ORDER BY Code_User) as 'radif',Code_User,Name_User From User_Setting Where Code_User > 0 " & Sql_str

        MainTableName = "User_Setting"
        MainCodeName = "Code_User"
        MainName = "SMA_M_User"
        Text = "تعريف كاربران"
        Me.Width = 700

        If Not Mdl_DB_SMA(Me, DGW, Con, Str_Sql) Then Exit Sub
        ReDim StrFind(1)
        StrFind(0) = "Code_User"
        StrFind(1) = "Name_User"

        With DGW
            .Columns(0).HeaderText = "رديف"
            .Columns(1).HeaderText = "كد كاربر"
            .Columns(2).HeaderText = "نام كاربر"

            .Columns(0).Width = 80
            .Columns(1).Width = 180
            .Columns(2).Width = 350

        End With
    End Sub
    Private Sub cmdBGN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBGN.Click
        Dim Ch As Integer
        Select Case sender.text
            Case "بايگاني" : Ch = 2
            Case "فعال سازي" : Ch = 1
        End Select
        ' frm_M_BGN is used through its default instance and is given the current board as a Where
        ' fragment plus the table name; the list reloads when it returns Yes.
        frm_M_BGN.TableCode = " Code_T = " & Val(DGW.CurrentRow.Cells(1).Value)
        frm_M_BGN.TableName = "M_Tablo"

        If frm_M_BGN.ShowDialog(Me) = Windows.Forms.DialogResult.Yes Then SMA("")

    End Sub

    Private Sub PictureBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.Click
        Call MDL_Excell_Fill_Data(DGW)
    End Sub
End Class
