Public Class MdiMainForm
    ''' <summary>
    ''' Both fields are reset to False and 0 by CmdNew_Click and cmdCancel_Click, and CodeEjare is
    ''' passed to frm_M_Ejare as Code_Item when CmdSave_Click opens it.
    ''' </summary>
    Public IsEditEjare As Boolean
    Public CodeEjare As Long
    Private Sub cmd_Exit_Click(ByVal sender As System.Object, ByVal ez As System.EventArgs) Handles cmd_Exit.Click
        ' Answering yes runs the VB End statement, which stops the whole application at once
        ' rather than closing only this form.
        If MDL_MsgBox("آيا مايل به خروج از نرم افزار هستيد؟", Noe_Msgbox.YesNoInfo, "") = vbYes Then End
    End Sub

    Private Sub MdiMainForm_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        ' Focus goes back to MAP each time the form becomes active.
        MAP.Focus()
    End Sub

    Private Sub MdiMainForm_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' The Z, Space, X and numpad * keys reuse the toolbar handler by passing the matching
        ' toolbar button as sender, because tb_Zoom_In_Click chooses its action from sender.Name.
        ' Z leaves pan mode, Space enters it, and X and * fit the map to the screen, while numpad
        ' + and - zoom MAP directly.
        Select Case e.KeyCode
            Case Keys.Z
                tb_Zoom_In_Click(tb_Zoom_In, Nothing)
                Exit Sub
            Case Keys.Space
                tb_Zoom_In_Click(tb_Pan, Nothing)
                Exit Sub
            Case Keys.X
                tb_Zoom_In_Click(tb_ZoomAll, Nothing)
                Exit Sub
            Case Keys.Multiply
                tb_Zoom_In_Click(tb_ZoomAll, Nothing)
                Exit Sub
            Case Keys.Add
                MAP.ZoomIn()
                Exit Sub
            Case Keys.Subtract
                MAP.ZoomOut()
                Exit Sub
        End Select
    End Sub
    ''' <summary>
    ''' Stacks the five checked lists inside TabPage1 in the order Noe, Malek, Mantaghe, ADD, List,
    ''' with a 5 pixel gap between each. The height weights 1.5, 1.5, 3.5, 6.5 and 3 add up to the
    ''' 16 units of RATE.
    ''' </summary>
    Private Sub zResize()
        Dim RATE As Double
        MAP.fittoscreen()
        ' Example: a tab height of 360 gives RATE = 20, so the lists get heights 30, 30, 70, 130
        ' and 60. Only CH_L_Noe keeps its own Top, and each later list is placed below the one
        ' before it.
        RATE = (TabPage1.Height - 40) / 16
        CH_L_Noe.Height = RATE * 1.5
        CH_L_Malek.Top = CH_L_Noe.Height + CH_L_Noe.Top + 5
        CH_L_Malek.Height = RATE * 1.5
        CH_L_Mantaghe.Top = CH_L_Malek.Height + CH_L_Malek.Top + 5
        CH_L_Mantaghe.Height = RATE * 3.5
        CH_L_ADD.Top = CH_L_Mantaghe.Height + CH_L_Mantaghe.Top + 5
        CH_L_ADD.Height = RATE * 6.5
        CH_L_List.Top = CH_L_ADD.Height + CH_L_ADD.Top + 5
        CH_L_List.Height = RATE * 3
    End Sub
    Private Sub frm_Main_Load(ByVal sender As Object, ByVal ez As System.EventArgs) Handles MyBase.Load
        ' Loading runs in this order: splash messages, the status strip, the map image, the
        ' starting date, the boards on the map, the four filter lists, and finally the rental
        ' list.
        Dim ds1, DS2, DS3, DS4 As New DataSet
        Dim i As Integer
        Dim QRY As String
        Me.Cursor = Cursors.WaitCursor
        frm_Splash.lbl_Bar.Text = "در حال بارگذاري تصوير نقشه . . ."
        frm_Splash.BringToFront()
        frm_Splash.Refresh()
        TSS_User.Text = "كاربر:" & z_User.Name_User
        ' The latest Date_E in M_Ejare is shown as the last update time.
        TSS_Update.Text = "آخرين بروزرساني:" & MDL_DB_Find_Data(Me, Con, "Select Max(Date_E) From M_Ejare")
        ' The map background is loaded as a bitmap from a file named Map.dll, a path resolved
        ' against the current directory.
        Dim B_Back As New Bitmap("Map.dll")
        MAP.Image = B_Back
        WindowState = FormWindowState.Maximized
        ' Z_Date1 is the date used by both List_Ejare and cmdFilter_Click.
        Z_Date1.z_Text = MeDate
        ' If this changes the index, TL_Combo_SelectedIndexChanged runs and calls
        ' MAP.Show_Select(0).
        TL_Combo.SelectedIndex = 0
        frm_Splash.lbl_Bar.Text = "در حال بارگذاري تابلوها . . ."
        frm_Splash.BringToFront()
        frm_Splash.Refresh()
        ' An empty filter string is passed here, just as cmdRefresh_Click does.
        MAP.SMA_Tablo("")
        zResize()

        ' Each filter list gets a header item at index 0, added checked.
        ' CH_L_Noe_SelectedValueChanged copies its state to the other items, and every loop in
        ' cmdFilter_Click starts at 1 to skip it.
        CH_L_Noe.Items.Add("انتخاب همه", True)

        CH_L_Malek.Items.Add("انتخاب همه", True)
        CH_L_Mantaghe.Items.Add("انتخاب همه", True)
        CH_L_ADD.Items.Add("انتخاب همه", True)

        QRY = ""
        If z_User.Code_Noe > 0 Then QRY = " Where Code_M_Noe = " & z_User.Code_Noe
        ' A failed query exits the handler here, before the remaining lists and List_Ejare are
        ' filled.
        If Not Mdl_DB_Open_Data(Me, ds1, Con, "Select Name_M_Noe From M_Noe " & QRY, Nothing, "DB") Then Exit Sub
        For i = 0 To ds1.Tables("DB").Rows.Count - 1
            ' All items are added checked, so by default no name is excluded by cmdFilter_Click.
            CH_L_Noe.Items.Add(ds1.Tables("DB").Rows(i)(0), True)
        Next
        If Not Mdl_DB_Open_Data(Me, DS2, Con, "Select Name_M_Malek From M_Malek", Nothing, "DB") Then Exit Sub
        For i = 0 To DS2.Tables("DB").Rows.Count - 1
            CH_L_Malek.Items.Add(DS2.Tables("DB").Rows(i)(0), True)
        Next
        QRY = ""
        If z_User.Code_Mantaghe > 0 Then QRY = " Where Code_M_Mantaghe = " & z_User.Code_Mantaghe
        If Not Mdl_DB_Open_Data(Me, DS3, Con, "Select Name_M_Mantaghe From M_Mantaghe " & QRY, Nothing, "DB") Then Exit Sub
        For i = 0 To DS3.Tables("DB").Rows.Count - 1
            CH_L_Mantaghe.Items.Add(DS3.Tables("DB").Rows(i)(0), True)
        Next
        If Not Mdl_DB_Open_Data(Me, DS4, Con, "Select Name_M_ADD From M_ADD", Nothing, "DB") Then Exit Sub
        For i = 0 To DS4.Tables("DB").Rows.Count - 1
            CH_L_ADD.Items.Add(DS4.Tables("DB").Rows(i)(0), True)
        Next
        List_Ejare()
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Rebuilds CH_L_List from the rentals whose Date_Start..Date_End range contains the text in
    ''' Z_Date1. Each item starts with Code_E zero-padded to six digits, which cmdFilter_Click reads
    ''' back with Substring(0, 6). Example: code 42 with Code_MS 7 becomes "000042 (7)- " followed
    ''' by Matn.
    ''' </summary>
    Private Sub List_Ejare()
        Dim DS1 As New DataSet
        Dim j, z As Integer
        CH_L_List.Items.Clear()
        CH_L_List.Items.Add("انتخاب همه", True)
        ' The date is compared as a quoted string literal, with single quotes doubled so that the
        ' literal stays closed.
        If Not Mdl_DB_Open_Data(Me, DS1, Con, "Select Code_E, Matn,Code_MS From M_Ejare Where '" & Replace(Z_Date1.z_Text, "'", "''") & "' between Date_Start  and Date_End ", Nothing, "DB") Then Exit Sub
        For j = 0 To DS1.Tables("DB").Rows.Count - 1
            CH_L_List.Items.Add(Format(DS1.Tables("DB").Rows(j)(0), "00000#") & " (" & DS1.Tables("DB").Rows(j)(2) & ")- " & DS1.Tables("DB").Rows(j)(1), True)
            ' xCode_List holds the codes that were unchecked at the last filter. Matching rows are
            ' unchecked again so the user's exclusions survive the rebuild, and j + 1 skips the
            ' header item.
            If xCode_List IsNot Nothing Then
                For z = 0 To xCode_List.Length - 1
                    If xCode_List(z) = DS1.Tables("DB").Rows(j)(0) Then CH_L_List.SetItemChecked(j + 1, False)
                Next

            End If
        Next
        ' Emptied after use, so the exclusions from one cmdFilter_Click carry over into one
        ' rebuild only.
        ReDim xCode_List(-1)
    End Sub

    Private Sub tb_Zoom_In_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tb_Zoom_In.Click, tb_ZoomAll.Click, tb_Pan.Click
        ' Dispatches on the late-bound Name of the sender, which is why MdiMainForm_KeyDown passes
        ' the button objects themselves.
        Select Case sender.name
            Case tb_Zoom_In.Name
                MAP.PanMode = False
                MAP.Cursor = Cursors.Default
            Case tb_Pan.Name
                MAP.PanMode = True
                MAP.Cursor = Cursors.Hand
            Case tb_ZoomAll.Name
                MAP.fittoscreen()
        End Select
    End Sub

    Private Sub تعريفمشتريانToolStripMenuItem_Click(ByVal sender As System.Object, ByVal ez As System.EventArgs) Handles تعريفمشتريانToolStripMenuItem.Click
        If Not Mdl_User_Level(Noe_User_Level.F_Moshtary) Then Exit Sub
        MDL_Form_SMA(Me, Zen_Noe_Form.Moshtary, False, True)
    End Sub

    Private Sub حدفواصلاحتابلوهاToolStripMenuItem_Click(ByVal sender As System.Object, ByVal ez As System.EventArgs) Handles حدفواصلاحتابلوهاToolStripMenuItem.Click
        If Not Mdl_User_Level(Noe_User_Level.F_Tablo) Then Exit Sub
        MDL_Form_SMA(Me, Zen_Noe_Form.Tablo, False, True)
    End Sub

    Private Sub اجارهتابلوToolStripMenuItem_Click(ByVal sender As System.Object, ByVal ez As System.EventArgs) Handles اجارهتابلوToolStripMenuItem.Click
        If Not Mdl_User_Level(Noe_User_Level.F_Ejare) Then Exit Sub
        MDL_Form_SMA(Me, Zen_Noe_Form.Ejare, False, True)
    End Sub
    ''' <summary>
    ''' Adds board Code_T to LST_Select and marks its map control, found by the name "TOCX_" &amp;
    ''' code, as Entekhab. It returns Null_Noe when the user lacks the F_Tablo level, when no
    ''' selection is in progress (CmdSave hidden), or when the board is already listed. It returns
    ''' Entekhab even if no matching control exists.
    ''' </summary>
    Public Function ADD_To_Map(ByVal Code_T As Long) As Ocx_Tablo.Noe_Select
        Dim i As Integer
        Dim Code As Long
        Dim zTablo As Ocx_Tablo
        ADD_To_Map = Ocx_Tablo.Noe_Select.Null_Noe
        If Not Mdl_User_Level(Noe_User_Level.F_Tablo) Then Exit Function
        If Not CmdSave.Visible Then Exit Function
        Code = 0
        For i = 0 To LST_Select.Items.Count - 1
            ' LST_Select items are written below as a 13-character Persian prefix followed by the
            ' board code, so Mid from position 14 returns the code. DEL_To_Map and CmdSave_Click
            ' read it the same way, so changing the prefix text breaks all three.
            Code = Mid(LST_Select.Items(i), 14)
            If Code = Code_T Then
                MDL_MsgBox("اين تابلو قبلا انتخاب شده است", Noe_Msgbox.OkOnlyExcl, "")
                Exit Function
            End If
        Next
        LST_Select.Items.Add("تابلوي شماره " & Code_T)
        For i = 0 To MAP.Controls.Count - 1
            If MAP.Controls(i).Name = "TOCX_" & Code_T Then
                zTablo = MAP.Controls(i)
                zTablo.Z_ISSelect = Ocx_Tablo.Noe_Select.Entekhab
                Exit For
            End If
        Next
        ADD_To_Map = Ocx_Tablo.Noe_Select.Entekhab
    End Function
    ''' <summary>
    ''' Removes board Code_T from LST_Select and sets its map control to Khali. It returns Null_Noe
    ''' only on the level check or outside selection mode. In every other case it returns Khali,
    ''' even when the code was not listed or no control matched.
    ''' </summary>
    Public Function DEL_To_Map(ByVal Code_T As Long) As Ocx_Tablo.Noe_Select
        Dim i As Integer
        Dim Code As Long
        Dim zTablo As Ocx_Tablo
        DEL_To_Map = Ocx_Tablo.Noe_Select.Null_Noe
        If Not Mdl_User_Level(Noe_User_Level.F_Tablo) Then Exit Function
        If Not CmdSave.Visible Then Exit Function
        Code = 0
        For i = 0 To LST_Select.Items.Count - 1
            Code = Mid(LST_Select.Items(i), 14)
            If Code = Code_T Then
                ' Exit For follows the removal straight away, because RemoveAt shifts the later
                ' items while the loop bound was fixed at the start.
                LST_Select.Items.RemoveAt(i)
                Exit For
            End If
        Next
        For i = 0 To MAP.Controls.Count - 1
            If MAP.Controls(i).Name = "TOCX_" & Code_T Then
                zTablo = MAP.Controls(i)
                zTablo.Z_ISSelect = Ocx_Tablo.Noe_Select.Khali
                DEL_To_Map = Ocx_Tablo.Noe_Select.Khali
                Exit Function
            End If
        Next

        DEL_To_Map = Ocx_Tablo.Noe_Select.Khali
    End Function
    ''' <summary>
    ''' Enters selection mode with an empty list and CodeEjare 0. Making CmdSave visible is the flag
    ''' that ADD_To_Map and DEL_To_Map check before acting.
    ''' </summary>
    Public Sub CmdNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdNew.Click
        If Not Mdl_User_Level(Noe_User_Level.F_Ejare) Then Exit Sub
        CmdSave.Visible = True
        cmdCancel.Visible = True
        CmdNew.Visible = False
        LST_Select.Enabled = True
        LST_Select.Items.Clear()
        MAP.IS_Select(False)
        IsEditEjare = False
        CodeEjare = 0
    End Sub


    ''' <summary>
    ''' Reverses CmdNew_Click. With CmdSave hidden, double-clicking a board no longer changes the
    ''' selection.
    ''' </summary>
    Public Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        CmdSave.Visible = False
        cmdCancel.Visible = False
        CmdNew.Visible = True
        LST_Select.Enabled = False
        LST_Select.Items.Clear()
        MAP.IS_Select(False)
        IsEditEjare = False
        CodeEjare = 0
    End Sub


    ''' <summary>
    ''' Collects the listed board codes into an array and hands it, together with CodeEjare, to a
    ''' new frm_M_Ejare. Only a Yes result ends selection mode through cmdCancel_Click; any other
    ''' result keeps the selection for further changes.
    ''' </summary>
    Private Sub CmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdSave.Click
        Dim i As Integer
        Dim Code() As Long
        Dim FRM As New frm_M_Ejare
        If LST_Select.Items.Count = 0 Then Exit Sub
        ReDim Code(LST_Select.Items.Count - 1)
        For i = 0 To LST_Select.Items.Count - 1
            ' Val turns the text after the 13-character prefix into the code, for example the
            ' prefix followed by 57 gives 57.
            Code(i) = Val(Mid(LST_Select.Items(i), 14))
        Next

        FRM.Code_Item = CodeEjare
        FRM.Items = Code

        If FRM.ShowDialog = Windows.Forms.DialogResult.Yes Then cmdCancel_Click(cmdCancel, e)
    End Sub

    Private Sub MAP_MouseMove(ByVal sender As Object, ByVal ez As System.Windows.Forms.MouseEventArgs) Handles MAP.zMouseMove
        ' Converts the mouse pixel into map coordinates by dividing by the zoom and adding the
        ' origin. Example: Origin.X 100, ZoomFactor 2 and ez.X 300 give X:250.
        TSB_X.Text = "X:" & MAP.Origin.X + Math.Round(ez.X / MAP.ZoomFactor)
        TSB_Y.Text = "Y:" & MAP.Origin.Y + Math.Round(ez.Y / MAP.ZoomFactor)
        TSB_Z.Text = "Zoom:" & Math.Round(MAP.ZoomFactor, 4)
    End Sub

    ''' <summary>
    ''' Does nothing when a board is clicked once.
    ''' </summary>
    Public Sub T_Click(ByVal Sender As Ocx_Tablo)
    End Sub
    ''' <summary>
    ''' Shows MAP.TP_PIC's image in this form's TP_PIC, at the full height and half the width of the
    ''' map. TP_PIC_Click hides it again.
    ''' </summary>
    Public Sub T_Right_Click(ByVal Sender As Ocx_Tablo)
        TP_PIC.Image = MAP.TP_PIC.Image
        TP_PIC.Height = MAP.Height
        TP_PIC.Width = MAP.Width / 2
        TP_PIC.BringToFront()
        TP_PIC.Visible = True
    End Sub
    ''' <summary>
    ''' A double-click toggles the board: Entekhab is removed through DEL_To_Map and Khali is added
    ''' through ADD_To_Map. The state that results is returned to the caller.
    ''' </summary>
    Public Function T_DblClick(ByVal Sender As Ocx_Tablo) As Ocx_Tablo.Noe_Select
        Dim Noe As Ocx_Tablo.Noe_Select
        If Not Mdl_User_Level(Noe_User_Level.F_Tablo) Then Exit Function
        Select Case Sender.Z_ISSelect
            Case Ocx_Tablo.Noe_Select.Entekhab
                Noe = DEL_To_Map(Sender.Z_ID)
            Case Ocx_Tablo.Noe_Select.Khali
                Noe = ADD_To_Map(Sender.Z_ID)
            Case Ocx_Tablo.Noe_Select.Rezerv
                ' Outside selection mode a reserved board stays Rezerv. Inside it, the user must
                ' confirm before the board is added.
                If Not CmdSave.Visible Then
                    Noe = Ocx_Tablo.Noe_Select.Rezerv
                Else
                    If MDL_MsgBox("اين تابلو در اين تاريخ رزرو شده است، آيا مايل به ثبت آن براي اين قرارداد هستيد؟", Noe_Msgbox.YesNoExcl, "") = vbYes Then
                        Noe = ADD_To_Map(Sender.Z_ID)
                    Else
                        Noe = Ocx_Tablo.Noe_Select.Null_Noe
                    End If
                End If
        End Select

        T_DblClick = Noe
    End Function
    ''' <summary>
    ''' Codes that were unchecked in CH_L_List at the last filter. cmdFilter_Click writes them and
    ''' List_Ejare reads and clears them.
    ''' </summary>
    Dim xCode_List() As Long
    ''' <summary>
    ''' Builds SQL fragments of the form " AND column &lt;&gt; 'name'" for each unchecked type,
    ''' owner, ADD and region item. Example: unchecking owner X adds " AND Name_M_Malek &lt;&gt;
    ''' 'X'". The fragments, the date and the rental exclusions are then passed to MAP.SMA_Rezerv,
    ''' and the rental list is rebuilt.
    ''' </summary>
    Public Sub cmdFilter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFilter.Click
        Dim i, j, z, Count_List As Integer
        Dim Sql_NoeE As String = ""
        Dim SQL_List As String = ""
        cmdFilter.Enabled = False
        Me.Cursor = Cursors.WaitCursor
        ' A user bound to one type always gets an equality on the single loaded item, whatever its
        ' check state.
        If z_User.Code_Noe > 0 Then
            Sql_NoeE = Sql_NoeE & " AND Name_M_Noe = '" & CH_L_Noe.Items(1).ToString.Replace("'", "''") & "'"
        Else
            For i = 1 To CH_L_Noe.Items.Count - 1
                If CH_L_Noe.GetItemCheckState(i) = CheckState.Unchecked Then Sql_NoeE = Sql_NoeE & " AND Name_M_Noe <> '" & CH_L_Noe.Items(i).ToString.Replace("'", "''") & "'"
            Next

        End If

        For j = 1 To CH_L_Malek.Items.Count - 1
            If CH_L_Malek.GetItemCheckState(j) = CheckState.Unchecked Then Sql_NoeE = Sql_NoeE & " AND Name_M_Malek <> '" & CH_L_Malek.Items(j).ToString.Replace("'", "''") & "'"
        Next

        For z = 1 To CH_L_ADD.Items.Count - 1
            If CH_L_ADD.GetItemCheckState(z) = CheckState.Unchecked Then Sql_NoeE = Sql_NoeE & " AND Name_M_ADD <> '" & CH_L_ADD.Items(z).ToString.Replace("'", "''") & "'"
        Next

        If z_User.Code_Mantaghe > 0 Then
            Sql_NoeE = Sql_NoeE & " AND Name_M_Mantaghe = '" & CH_L_Mantaghe.Items(1).ToString.Replace("'", "''") & "'"
        Else
            For i = 1 To CH_L_Mantaghe.Items.Count - 1
                If CH_L_Mantaghe.GetItemCheckState(i) = CheckState.Unchecked Then Sql_NoeE = Sql_NoeE & " AND Name_M_Mantaghe <> '" & CH_L_Mantaghe.Items(i).ToString.Replace("'", "''") & "'"
            Next
        End If
        Count_List = 0
        ReDim xCode_List(-1)
        For i = 1 To CH_L_List.Items.Count - 1
            ' The first six characters are the zero-padded code written by List_Ejare, so
            ' Val("000042") gives 42.
            j = Val(CH_L_List.Items(i).ToString.Substring(0, 6))

            If CH_L_List.GetItemCheckState(i) = CheckState.Unchecked Then
                SQL_List = SQL_List & " AND M_Ejare_D.Code_E <> " & j
                ' ReDim Preserve grows the array by one slot for each unchecked rental.
                ReDim Preserve xCode_List(Count_List)
                xCode_List(Count_List) = j
                Count_List += 1
            End If
        Next

        MAP.SMA_Rezerv(Sql_NoeE, Z_Date1.z_Text, SQL_List)
        ' The list is rebuilt after xCode_List is filled, so List_Ejare can uncheck the same
        ' rentals again.
        List_Ejare()
        Me.Cursor = Cursors.Default
        cmdFilter.Enabled = True
    End Sub

    Private Sub گزارشToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles گزارشToolStripMenuItem1.Click
        If Not Mdl_User_Level(Noe_User_Level.F_Rpt_Tablo) Then Exit Sub
        MDL_Form_Load(Me, frm_M_Report, VariantType.Empty, Nothing, True)
    End Sub

    Private Sub گزارشاجارههاToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles گزارشاجارههاToolStripMenuItem.Click
        If Not Mdl_User_Level(Noe_User_Level.F_Rpt_Ejare) Then Exit Sub
        MDL_Form_Load(Me, frm_M_E_Report, VariantType.Empty, Nothing, True)
    End Sub

    Private Sub TL_Combo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TL_Combo.SelectedIndexChanged

        ' The combo index is passed straight to MAP.Show_Select.
        MAP.Show_Select(TL_Combo.SelectedIndex)
    End Sub

    Private Sub پشتيبانگيريازاطلاعاتToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles پشتيبانگيريازاطلاعاتToolStripMenuItem.Click
        If Not Mdl_User_Level(Noe_User_Level.F_Back) Then Exit Sub
        MDL_Back_Data(db_Name)
    End Sub

    Private Sub تعريفكاربرانToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles تعريفكاربرانToolStripMenuItem.Click
        If Not Mdl_User_Level(Noe_User_Level.F_User) Then Exit Sub
        MDL_Form_SMA(Me, Zen_Noe_Form.UserHa, False, True)
    End Sub

    ''' <summary>
    ''' One handler serves all five lists and acts only when the header item at index 0 is the one
    ''' selected. It then copies the header's Checked or Unchecked state to every other item, so
    ''' unchecking the header unchecks all of them. An Indeterminate header changes nothing.
    ''' </summary>
    Private Sub CH_L_Noe_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CH_L_Noe.SelectedValueChanged, CH_L_ADD.SelectedValueChanged, CH_L_Mantaghe.SelectedValueChanged, CH_L_Malek.SelectedValueChanged, CH_L_List.SelectedValueChanged
        If sender.SelectedIndex <> 0 Then Exit Sub
        Select Case sender.GetItemCheckState(0)
            Case CheckState.Checked
            Case CheckState.Unchecked
            Case Else
                Exit Sub
        End Select

        For I As Object = 1 To sender.Items.Count - 1
            sender.SetItemCheckState(I, sender.GetItemCheckState(0))
        Next

    End Sub

    Private Sub TP_PIC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TP_PIC.Click
        sender.Visible = False
    End Sub

    ''' <summary>
    ''' When the date control raises Z_KeyLost, focus moves to the filter button.
    ''' </summary>
    Private Sub Z_Date1_Z_KeyLost(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Z_Date1.Z_KeyLost
        cmdFilter.Focus()
    End Sub

    Private Sub cmdRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRefresh.Click
        cmdRefresh.Enabled = False
        Me.Cursor = Cursors.WaitCursor
        ' Reloads the boards with an empty filter, as the form load does. It does not rebuild
        ' CH_L_List or reapply the current filter.
        MAP.SMA_Tablo("")
        Me.Cursor = Cursors.Default
        cmdRefresh.Enabled = True
    End Sub
End Class
