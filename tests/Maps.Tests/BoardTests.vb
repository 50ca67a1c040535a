Imports System.Reflection

''' <summary>
''' The boards list, the board form (also from the map's "new board"), the lookups through
''' frm_Select and frm_New_Select, archive through frm_M_BGN, and the list's Excel export.
''' </summary>
Public Class BoardTests

    ''' <summary>
    ''' The refusal text that RowsInUseAreNeitherDeletedNorRenumbered expects once for each of its
    ''' three refused deletes; the refused renumbering there gives a different text.
    ''' </summary>
    Private Const InUse As String = "اين داده مورد استفاده قرار گرفته و قابل پاك كردن نمي باشد."
    ''' <summary>
    ''' Pending replies in the order they were added, each a window type and its action; ReplyTop
    ''' takes the first one whose type the top window is an instance of and removes it, so each
    ''' reply answers one window, and replies for the same type are used in turn.
    ''' </summary>
    Private ReadOnly Replies As New List(Of KeyValuePair(Of Type, Action(Of Form)))
    ''' <summary>
    ''' Windows whose reply is still running; ReplyTop skips them so that the inner timer of a reply
    ''' does not answer the same window again while that reply works on it.
    ''' </summary>
    Private ReadOnly Busy As New HashSet(Of Form)

    ''' <summary>
    ''' As TestEnv.Answer, but for the topmost modal window, so that a window opened over another
    ''' modal one (frm_New_Select over frm_Select) is answered too.
    ''' </summary>
    Private Sub Reply(Of T As Form)(ByVal act As Action(Of T))
        ' The action is wrapped to take any Form and cast it back to T; the cast holds because
        ' ReplyTop invokes it only for a window that GetType(T).IsInstanceOfType accepted.
        Replies.Add(New KeyValuePair(Of Type, Action(Of Form))(GetType(T), Sub(f) act(CType(f, T))))
    End Sub

    ''' <summary>Ui with the replies running; a message or error window over another modal one is recorded and closed as TestEnv does.</summary>
    Private Sub Work(ByVal act As Action)
        ' A 50 ms timer answers windows while act is blocked in ShowDialog; the Finally disposes
        ' it even when an assertion throws, so the timer does not outlive the action.
        Ui(Sub()
               Dim t As New Timer With {.Interval = 50}
               AddHandler t.Tick, AddressOf ReplyTop
               t.Start()
               Try
                   act()
               Finally
                   t.Dispose()
               End Try
           End Sub)
    End Sub

    Private Sub ReplyTop(ByVal sender As Object, ByVal e As EventArgs)
        ' Only visible modal windows that have no DialogResult yet count, so a window already
        ' answered is not answered again while it closes; the last one in Application.OpenForms is
        ' taken as the topmost, the one opened last.
        Dim open = Application.OpenForms.Cast(Of Form).Where(Function(o) o.Visible AndAlso o.Modal AndAlso o.DialogResult = DialogResult.None).ToList
        ' While the top window's reply is still running, this tick does nothing; the inner timer
        ' of that reply picks up any window the reply opens over it.
        If open.Count = 0 OrElse Busy.Contains(open.Last) Then Exit Sub
        Dim top = open.Last
        ' Message and error windows are recorded here only when they are over another modal
        ' window; a lone one goes to the last branch, where nothing is done unless a reply for its
        ' type was added.
        If open.Count > 1 AndAlso TypeOf top Is frm_ST_MsgBox Then
            Messages.Add(CType(top, frm_ST_MsgBox).Label1.Text)
            top.DialogResult = DialogResult.Yes
        ElseIf open.Count > 1 AndAlso TypeOf top Is frm_ST_Err Then
            ' Recorded as the error text and ErrObJ's description joined by " | ", which is why
            ' the tests split on "|" to compare only the message.
            Errors.Add(ErrTXT & " | " & ErrObJ.Description)
            top.DialogResult = DialogResult.OK
        Else
            ' A timer does not tick while its Tick runs, so the windows a reply opens get a new one.
            Dim inner As New Timer With {.Interval = 50}
            AddHandler inner.Tick, AddressOf ReplyTop
            inner.Start()
            ' Marking the window busy before its reply runs makes the inner timer's ticks skip it
            ' and answer only the windows the reply opens over it.
            Busy.Add(top)
            Try
                ' FirstOrDefault on KeyValuePair gives a pair with a Nothing value when no reply
                ' matches, hence the check on r.Value; the reply is removed before it runs, so a
                ' window of the same type that it reopens takes the next reply.
                Dim r = Replies.FirstOrDefault(Function(x) x.Key.IsInstanceOfType(top))
                If r.Value IsNot Nothing Then Replies.Remove(r) : r.Value.Invoke(top)
            Finally
                ' Done in Finally so that a reply that throws still leaves the window answerable
                ' and stops its inner timer.
                Busy.Remove(top)
                inner.Dispose()
            End Try
        End If
    End Sub

    ''' <summary>The boards list (or another) as the menu opens it, shown but not modal so its buttons can be pressed.</summary>
    Private Function BoardList(Optional ByVal kind As Zen_Noe_Form = Zen_Noe_Form.Tablo) As frm_MSH
        ' Shown with Show rather than ShowDialog, so this call returns and the test can press the
        ' list's buttons directly; ExportWritesTheEmptyCellsOfAList passes Moshtary to get the
        ' customers list instead.
        Dim list As New frm_MSH With {.Main_Noe = kind}
        list.Show()
        Return list
    End Function

    Private Function Codes(ByVal g As DataGridView, Optional ByVal column As Integer = 1) As String
        ' In the boards list, column 1 holds the code, column 6 the text and column 7 the state,
        ' so after a third board is added Codes gives "1,2,3".
        Return String.Join(",", g.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells(column).Value.ToString))
    End Function

    ''' <summary>A lookup row through frm_New_Select as frm_Select's New opens it (a type gets a colour).</summary>
    Private Sub AddLookup(ByVal table As String, ByVal name As String, Optional ByVal colour As Integer = -65536)
        ' The reply is registered before ShowDialog, which blocks until the reply's save has
        ' closed the window.
        Reply(Of frm_New_Select)(Sub(n)
            n.TextBox2.Text = name
            ' -65536 is 0xFFFF0000 as a signed ARGB value, opaque red, which
            ' NewBoardFromTheMapTakesThePointerPosition later expects as type 1's marker colour.
            n.Button1.BackColor = Color.FromArgb(colour)
            n.CmdSave_Click(Nothing, Nothing)
        End Sub)
        ' The Code_ and Name_ column names are built from the table name, e.g. M_Noe gives
        ' Code_M_Noe and Name_M_Noe, the same columns that Board reads from M_Tablo.
        Dim f As New frm_New_Select With {.Name_Fild = table, .Name_ID = "Code_" & table, .Name_Name = "Name_" & table}
        f.ShowDialog()
    End Sub

    ''' <summary>Types t1 (red) and t2 (blue), one owner, region and street.</summary>
    Private Sub AddLookups()
        ' On a new database each row takes the next code, so t1 is type 1, t2 type 2, and o1, r1
        ' and s1 are code 1 in their tables, the codes that Fill and the assertions use.
        AddLookup("M_Noe", "t1") : AddLookup("M_Noe", "t2", Color.Blue.ToArgb)
        AddLookup("M_Malek", "o1") : AddLookup("M_Mantaghe", "r1") : AddLookup("M_ADD", "s1")
    End Sub

    Private Sub Fill(ByVal t As frm_M_Tablo, ByVal type As Integer, ByVal text As String)
        ' Only the type varies; owner, region and street are set to code 1, the only row each
        ' table has, and 500 and 400 come back from Board as its seventh and eighth fields.
        t.Z_Select1.z_ID = type : t.Z_Select2.z_ID = 1 : t.Z_Select3.z_ID = 1 : t.Z_Select4.z_ID = 1
        t.txtMatn.Text = text : t.txt_Tol.Text = "500" : t.txt_Arz.Text = "400"
    End Sub

    ''' <summary>The board form (new, or board code), its fields set by change, then Save.</summary>
    Private Function BoardForm(ByVal change As Action(Of frm_M_Tablo), Optional ByVal code As Integer = 0) As DialogResult
        Reply(Of frm_M_Tablo)(Sub(t)
            change(t)
            t.CmdSave_Click(Nothing, Nothing)
            ' A refused save leaves the form open with DialogResult None; closing a modal WinForms
            ' form then gives Cancel, which is why BoardFormRefusesEachEmptyFieldAndADuplicateCode
            ' expects Cancel eight times.
            If t.DialogResult = DialogResult.None Then t.Close()
        End Sub)
        ' Code 0 opens a new board and any other code opens that board for editing; the result is
        ' what the tests compare, Yes after a save.
        Return MDL_Form_Load(Nothing, New frm_M_Tablo, code)
    End Function

    Private Sub AddBoard(ByVal type As Integer, ByVal text As String)
        BoardForm(Sub(t) Fill(t, type, text))
    End Sub

    Private Function Board(ByVal code As Integer) As String
        ' One query per column, joined by "|" in this order, e.g. "2|2|1|1|1|edited|500|400|2" for
        ' board 2 after it was edited and archived with state 2.
        Return String.Join("|", From c In {"Code_T", "Code_M_Noe", "Code_M_Malek", "Code_M_Mantaghe", "Code_M_ADD", "Matn", "Tol", "Arz", "BGN"}
                                Select Sql("Select " & c & " From M_Tablo Where Code_T = " & code))
    End Function

    ''' <summary>The main window as the program reaches it (its default instance), loaded for the check.</summary>
    Private Sub WithMain(ByVal check As Action(Of MdiMainForm))
        ' The default instance is the window the program's own code reaches, so the map menu and
        ' markers act on it; once it is closed, My.Forms creates a new instance on the next
        ' access.
        Dim m = Global.Maps.My.MyProject.Forms.MdiMainForm
        Try
            m.Show()
            check(m)
        Finally
            m.Close()
        End Try
    End Sub

    Private Function Markers(ByVal m As MdiMainForm) As String
        ' Only visible controls whose names start with TOCX_ count, so a board that is hidden from
        ' the map drops out of the list.
        Return String.Join(",", m.MAP.Controls.Cast(Of Control).Where(Function(c) c.Name.StartsWith("TOCX_") AndAlso c.Visible).Select(Function(c) c.Name))
    End Function

    <Fact>
    Public Sub BoardsListSearchesAddsEditsDeletesAndArchives()
        NewDatabase()
        Login()
        Dim shown As String = Nothing
        Work(Sub()
            AddLookups()
            AddBoard(1, "park") : AddBoard(2, "bridge")
            Dim list = BoardList()
            ' The first row reads code, type code, type, owner, region, street, text and state.
            Assert.Equal("1,1,t1,o1,r1,s1,park,فعال", String.Join(",", list.DGW.Rows(0).Cells.Cast(Of DataGridViewCell).Select(Function(c) c.Value)))
            ' Search by the type column, then all again.
            list.ComboBox1.SelectedIndex = 1
            list.TextBox1.Text = "t2"
            list.CmdFind_Click(Nothing, Nothing)
            Assert.Equal("2", Codes(list.DGW))
            list.TextBox1.Text = ""
            list.CmdFind_Click(Nothing, Nothing)
            ' New and Edit open the board form and reload the list.
            Reply(Of frm_M_Tablo)(Sub(t)
                Fill(t, 1, "new")
                t.CmdSave_Click(Nothing, Nothing)
            End Sub)
            list.CmdNew_Click(Nothing, Nothing)
            ' The list reloads after the form closes, so the new board appears as code 3.
            Assert.Equal("1,2,3", Codes(list.DGW))
            list.DGW.CurrentCell = list.DGW.Rows(1).Cells(1)
            Reply(Of frm_M_Tablo)(Sub(t)
                t.txtMatn.Text = "edited"
                t.CmdSave_Click(Nothing, Nothing)
            End Sub)
            list.CmdEdit_Click(Nothing, Nothing)
            ' The edit went to row 1, board 2, so only the middle text changes.
            Assert.Equal("park,edited,new", Codes(list.DGW, 6))
            ' Delete asks, then deletes.
            list.DGW.CurrentCell = list.DGW.Rows(2).Cells(1)
            list.cmdDelet_Click(Nothing, Nothing)
            Assert.Equal("آيا مايل به حذف كد 3 هستيد", Messages.Last)
            Assert.Equal("1,2", Codes(list.DGW))
            ' Archive: frm_M_BGN shows the board's state and sets the one picked from M_BGN.
            list.DGW.CurrentCell = list.DGW.Rows(1).Cells(1)
            ' The form shows the board's current state, 1, and the reply sets state 2, after which
            ' the list's state column for board 2 shows the second state's name.
            Reply(Of frm_M_BGN)(Sub(b)
                shown = b.Z_S_BGN.z_ID & " " & b.Z_S_BGN.z_Text
                b.Z_S_BGN.z_ID = 2
                b.CmdSave_Click(Nothing, Nothing)
            End Sub)
            list.cmdBGN.PerformClick()
            Assert.Equal("فعال,جمع آوري", Codes(list.DGW, 7))
            list.Close()
            ' An archived board leaves the map.
            WithMain(Sub(m) Assert.Equal("TOCX_1", Markers(m)))
        End Sub)
        Assert.Empty(Errors)
        Assert.Equal("1 فعال", shown)
        Assert.Equal("2|2|1|1|1|edited|500|400|2", Board(2))
    End Sub

    <Fact>
    Public Sub BoardFormProposesTheNextCodeSavesAndEditKeepsTheCode()
        NewDatabase()
        Login()
        Dim seen As New List(Of String)
        Work(Sub()
            AddLookups()
            AddBoard(2, "park")
            ' Board 1 already exists, so the new form proposes code 2 with Tol and Arz at 0, the
            ' "2 0 0" that seen records.
            Assert.Equal(DialogResult.Yes, BoardForm(Sub(t)
                seen.Add(t.txtCode.Text & " " & t.txt_Tol.Text & " " & t.txt_Arz.Text)
                Fill(t, 1, "it's new")
            End Sub))
            ' Edit loads the board; saving without a new code keeps it, a new code renumbers it.
            BoardForm(Sub(t)
                seen.Add(t.txtCode.Text & " " & t.Z_Select1.z_Text & " " & t.txtMatn.Text & " " & t.txt_Tol.Text)
                t.txt_Tol.Text = "650"
            End Sub, 1)
            ' Saving board 1 under code 7 moves it to 7 rather than copying it, so the count stays
            ' 2 and Board(7) carries the earlier 650.
            BoardForm(Sub(t) t.txtCode.Text = "7", 1)
        End Sub)
        Assert.Empty(Errors)
        Assert.Equal({"2 0 0", "1 t2 park 500"}, seen)
        Assert.Equal("2|1|1|1|1|it's new|500|400|1", Board(2))
        Assert.Equal("7|2|1|1|1|park|650|400|1", Board(7))
        Assert.Equal(2, CInt(Sql("Select count(*) From M_Tablo")))
    End Sub

    <Fact>
    Public Sub BoardFormRefusesEachEmptyFieldAndADuplicateCode()
        NewDatabase()
        Login()
        Dim results As New List(Of DialogResult)
        Work(Sub()
            AddLookups()
            ' Each of the seven actions empties or invalidates one field after Fill: Arz at "0" is
            ' refused like an empty field, and street code 9 has no M_ADD row; none of them may
            ' save.
            Dim empties As Action(Of frm_M_Tablo)() = {
                Sub(t) t.txtCode.Text = "", Sub(t) t.txt_Tol.Text = "", Sub(t) t.txt_Arz.Text = "0", Sub(t) t.Z_Select1.Clear(),
                Sub(t) t.Z_Select2.Clear(), Sub(t) t.Z_Select3.Clear(), Sub(t) t.Z_Select4.z_ID = 9}
            For Each empty In empties
                results.Add(BoardForm(Sub(t)
                    Fill(t, 1, "")
                    empty(t)
                End Sub))
            Next
            Assert.Equal(0, CInt(Sql("Select count(*) From M_Tablo")))
            AddBoard(1, "")
            results.Add(BoardForm(Sub(t)
                Fill(t, 1, "")
                t.txtCode.Text = "1"
            End Sub))
        End Sub)
        ' Eight results: the seven refused fields plus the duplicate code 1.
        Assert.Equal(Enumerable.Repeat(DialogResult.Cancel, 8), results)
        Assert.Equal(1, CInt(Sql("Select count(*) From M_Tablo")))
        ' The empty-field refusals record no error window, so the duplicate code is the only
        ' error.
        Assert.Equal("اين كد تكراري است لطفا كد ديگري انتخاب نمائيد. ", Errors.Single.Split("|"c)(0))
    End Sub

    <Fact>
    Public Sub RowsInUseAreNeitherDeletedNorRenumbered()
        NewDatabase()
        Login()
        Work(Sub()
            AddLookups()
            AddBoard(1, "")
            Sql("Insert into M_Moshtary(Code_MS,Name_MS) values(1,'c')")
            ' The order row uses type 2 and its detail row ties board 1 to order 1, so board 1 is
            ' in an order, type 1 is used by a board and type 2 by an order.
            Sql("Insert into M_Ejare(Code_E,Date_E,Code_MS,Date_Start,Date_End,Code_M_Noe) values(1,'1390/01/01',1,'1390/01/01','1390/02/01',2)")
            Sql("Insert into M_Ejare_D(Code_E,Code_T,Date_TJ) values(1,1,'1390/01/01')")
            ' The boards list refuses to delete a board in an order.
            Dim list = BoardList()
            ' The current row is the first one, board 1, the board that is in the order.
            list.cmdDelet_Click(Nothing, Nothing)
            Assert.Equal("1", Codes(list.DGW))
            list.Close()
            ' frm_Select refuses to delete a type used by a board, and one used by an order.
            Dim t As New frm_M_Tablo
            t.Show()
            Reply(Of frm_Select)(Sub(s)
                ' The first delete hits row 0, type 1, used by board 1; the second hits row 1,
                ' type 2, used only by the order.
                s.cmdDelet_Click(Nothing, Nothing)
                s.DGW.CurrentCell = s.DGW.Rows(1).Cells(1)
                s.cmdDelet_Click(Nothing, Nothing)
                s.Close()
            End Sub)
            t.Z_Select1.CmdSelect_Click(Nothing, Nothing)
            t.Close()
            ' Renumbering a board in an order is refused.
            BoardForm(Sub(b) b.txtCode.Text = "5", 1)
        End Sub)
        Assert.Equal({InUse, InUse, InUse, "اين داده مورد استفاده قرار گرفته و كد قابل اصلاح نمي باشد."},
                     Errors.Select(Function(e) e.Split("|"c)(0).Trim))
        Assert.Equal("1|1|1|1|1||500|400|1", Board(1))
        ' Both types remain after the two refused deletes.
        Assert.Equal(2, CInt(Sql("Select count(*) From M_Noe")))
    End Sub

    <Fact>
    Public Sub NewBoardFromTheMapTakesThePointerPosition()
        NewDatabase()
        Login()
        Dim xy As String = Nothing, expected As String = Nothing
        Work(Sub()
            AddLookups()
            WithMain(Sub(m)
                ' The pointer moves over the map (the status bar follows), then the map's menu item.
                GetType(Ocx_ImageControl).GetMethod("DrawingBoard1_MouseMove", BindingFlags.NonPublic Or BindingFlags.Instance).
                    Invoke(m.MAP, {m.MAP, New MouseEventArgs(MouseButtons.None, 0, 200, 150, 0)})
                ' Map position = origin + round(pixel / zoom); e.g. at zoom 2 with origin 0,0 this
                ' is 100|75, which the new board's Tol and Arz must hold.
                expected = (m.MAP.Origin.X + Math.Round(200 / m.MAP.ZoomFactor)) & "|" & (m.MAP.Origin.Y + Math.Round(150 / m.MAP.ZoomFactor))
                Reply(Of frm_M_Tablo)(Sub(t)
                    xy = t.txt_Tol.Text & "|" & t.txt_Arz.Text
                    ' Only the four codes are set, so the text stays empty and Tol and Arz keep
                    ' the proposed position, as Board(1) shows.
                    t.Z_Select1.z_ID = 1 : t.Z_Select2.z_ID = 1 : t.Z_Select3.z_ID = 1 : t.Z_Select4.z_ID = 1
                    t.CmdSave_Click(Nothing, Nothing)
                End Sub)
                m.MAP.تابلوجديدToolStripMenuItem.PerformClick()
                ' Refresh puts its marker on the map in its type's colour.
                m.MAP.SMA_Tablo("")
                Assert.Equal("TOCX_1", Markers(m))
                ' Type 1 took AddLookup's default colour, red.
                Assert.Equal(Color.Red.ToArgb, CType(m.MAP.Controls("TOCX_1"), Ocx_Tablo).Z_Color.ToArgb)
            End Sub)
        End Sub)
        Assert.Empty(Errors)
        Assert.Equal(expected, xy)
        Assert.Equal("1|1|1|1|1||" & expected & "|1", Board(1))
    End Sub

    <Fact>
    Public Sub LookupsArePickedAddedEditedAndDeletedThroughFrmSelect()
        NewDatabase()
        Login()
        Dim seen As New List(Of String)
        Work(Sub()
            Dim t As New frm_M_Tablo
            t.Show()
            Reply(Of frm_Select)(Sub(s)
                ' A type needs its colour.
                Reply(Of frm_New_Select)(Sub(n)
                    ' The new type form proposes code 1; the first save has no colour, so it is
                    ' refused with DialogResult None and the colour message, and the second save
                    ' with red succeeds.
                    seen.Add(n.TextBox1.Text)
                    n.TextBox2.Text = "Billboard"
                    n.CmdSave_Click(Nothing, Nothing)
                    seen.Add(n.DialogResult.ToString)
                    n.Button1.BackColor = Color.Red
                    n.CmdSave_Click(Nothing, Nothing)
                End Sub)
                s.CmdNew_Click(Nothing, Nothing)
                Reply(Of frm_New_Select)(Sub(n)
                    n.TextBox2.Text = "Panel"
                    n.Button1.BackColor = Color.Blue
                    n.CmdSave_Click(Nothing, Nothing)
                End Sub)
                s.CmdNew_Click(Nothing, Nothing)
                ' Search as you type, then pick.
                s.TextBox1.Text = "pan"
                seen.Add(Codes(s.DGW))
                s.CmdSelect_Click(Nothing, Nothing)
            End Sub)
            t.Z_Select1.CmdSelect_Click(Nothing, Nothing)
            seen.Add(t.Z_Select1.z_ID & " " & t.Z_Select1.z_Text)
            Reply(Of frm_Select)(Sub(s)
                Reply(Of frm_New_Select)(Sub(n)
                    ' Edit opens the current row, row 0, so the form shows Billboard, code 1, in
                    ' red.
                    seen.Add(n.TextBox1.Text & " " & n.TextBox2.Text & " " & n.Button1.BackColor.ToArgb)
                    n.TextBox2.Text = "Billboard L"
                    n.Button1.BackColor = Color.Green
                    n.CmdSave_Click(Nothing, Nothing)
                End Sub)
                s.CmdEdit_Click(Nothing, Nothing)
                ' Deleting row 1, Panel, leaves "Billboard L" as the only name in column 2.
                s.DGW.CurrentCell = s.DGW.Rows(1).Cells(1)
                s.cmdDelet_Click(Nothing, Nothing)
                seen.Add(Codes(s.DGW, 2))
                s.CmdExit_Click(Nothing, Nothing)
            End Sub)
            t.Z_Select1.CmdSelect_Click(Nothing, Nothing)
            ' The box keeps its earlier pick, "2 Panel", although that row was deleted, because
            ' Exit picks nothing.
            seen.Add(t.Z_Select1.z_ID & " " & t.Z_Select1.z_Text)
            ' A code typed in the box fills the name when the box is left.
            t.Z_Select1.TextBox1.Focus()
            t.Z_Select1.TextBox1.Text = "1"
            ' Moving the focus away makes the box leave, and code 1 then fills in the edited name
            ' "Billboard L".
            t.txtMatn.Focus()
            seen.Add(t.Z_Select1.z_Text)
            t.Close()
        End Sub)
        Assert.Empty(Errors)
        Assert.Equal({"1", "None", "2", "2 Panel", "1 Billboard " & Color.Red.ToArgb, "Billboard L", "2 Panel", "Billboard L"}, seen)
        Assert.Equal({"لطفا رنگ نوع تابلو را مشخص نماييد", "آيا مايل به حذف كد 2 هستيد"}, Messages.Skip(1))
        ' Only one M_Noe row remains, so the scalar query reads its colour, the green set on edit.
        Assert.Equal(Color.Green.ToArgb, CInt(Sql("Select BackColor From M_Noe")))
    End Sub

    <Fact>
    Public Sub EnterInTheLookupGridPicksTheHighlightedRow()
        NewDatabase()
        Login()
        Work(Sub()
            AddLookups()
            Dim t As New frm_M_Tablo
            t.Show()
            Reply(Of frm_Select)(Sub(s)
                ' The key as it reaches the grid: KeyDown (the grid moves its current row down), then KeyPress.
                Dim keyDown = GetType(Control).GetMethod("OnKeyDown", BindingFlags.NonPublic Or BindingFlags.Instance)
                Dim keyPress = GetType(Control).GetMethod("OnKeyPress", BindingFlags.NonPublic Or BindingFlags.Instance)
                keyDown.Invoke(s.DGW, {New KeyEventArgs(Keys.Enter)})
                ' t1 is expected, the row highlighted before KeyDown moved the current row down to
                ' t2.
                keyPress.Invoke(s.DGW, {New KeyPressEventArgs(Chr(13))})
            End Sub)
            t.Z_Select1.CmdSelect_Click(Nothing, Nothing)
            Assert.Equal("1 t1", t.Z_Select1.z_ID & " " & t.Z_Select1.z_Text)
            t.Close()
        End Sub)
        Assert.Empty(Errors)
    End Sub

    ''' <summary>The list's export icon; its file dialog answered with the file and Save (Nothing: Cancel), Mono's "create it?" with OK.</summary>
    Private Sub Export(ByVal list As frm_MSH, ByVal file As String)
        ' Single throws unless exactly one button has that text.
        Dim press = Sub(f As Form, text As String) f.Controls.OfType(Of Button).Single(Function(b) b.Text = text).PerformClick()
        ' Reply(Of Form) matches any window, so replies are taken in order: this one answers the
        ' first window to open, the file dialog, and the next one answers the confirmation.
        Reply(Of Form)(Sub(f)
            If file Is Nothing Then press(f, "Cancel") : Exit Sub
            ' The file name box is found as the combo box showing the default name "Export.xls".
            f.Controls.OfType(Of ComboBox).Single(Function(c) c.Text = "Export.xls").Text = file
            press(f, "Save")
        End Sub)
        ' The second reply is added only for a save; after Cancel no confirmation window is
        ' expected.
        If file IsNot Nothing Then Reply(Of Form)(Sub(q) press(q, "OK"))
        ' The export icon's Click handler is private, so it is invoked by reflection with the
        ' picture box as sender.
        GetType(frm_MSH).GetMethod("PictureBox1_Click", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(list, {list.PictureBox1, EventArgs.Empty})
        list.Close()
    End Sub

    <Fact>
    Public Sub ExportWritesTheGridToTheChosenFile()
        NewDatabase()
        Login()
        Dim file = IO.Path.Combine(NewFolder(), "boards.xls")
        Work(Sub()
            AddLookups()
            AddBoard(1, "a<b")
            Export(BoardList(), file)
        End Sub)
        Assert.Empty(Errors)
        Assert.Equal("ذخيره شد", Messages.Last)
        Dim ss As XNamespace = "urn:schemas-microsoft-com:office:spreadsheet"
        ' One Row only, the board itself, and "a<b" comes back unchanged after the XML escaping.
        Assert.Equal({"1|1|t1|o1|r1|s1|a<b|فعال"},
                     XDocument.Load(file).Descendants(ss + "Row").Select(Function(r) String.Join("|", r.Elements.Select(Function(c) c.Value))))
        ' Cancel writes nothing and says nothing.
        IO.File.Delete(file)
        ' Cleared so that Assert.Empty sees only what the cancelled export says.
        Messages.Clear()
        Work(Sub() Export(BoardList(), Nothing))
        Assert.Empty(Messages)
        Assert.False(IO.File.Exists(file))
    End Sub

    <Fact>
    Public Sub ExportWritesTheEmptyCellsOfAList()
        NewDatabase()
        Login()
        Dim file = IO.Path.Combine(NewFolder(), "customers.xls")
        Sql("Insert into M_Moshtary(Code_MS,Name_MS) values(1,'c')")
        Work(Sub() Export(BoardList(Zen_Noe_Form.Moshtary), file))
        Assert.Empty(Errors)
        ' The customer's empty second column is still written, as an empty String Data cell next
        ' to "c".
        Assert.Contains("<Data ss:Type=""String"">c</Data></Cell><Cell><Data ss:Type=""String""></Data></Cell>", IO.File.ReadAllText(file))
    End Sub

End Class
