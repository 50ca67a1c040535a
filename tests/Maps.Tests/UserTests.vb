''' <summary>
''' The users list and form, the permission digits of EN_H, the limits by region and
''' type, and the login window.
''' </summary>
Public Class UserTests

    ''' <summary>
    ''' Text of the message the program shows when a permission digit is 0; the tests compare the
    ''' recorded Messages against it.
    ''' </summary>
    Private Const Refused As String = "شما اجازه دسترسي به اين قسمت را نداريد"
    ''' <summary>
    ''' Recorded once for each failed login in the splash test, whether the password is wrong or the
    ''' code is not a number.
    ''' </summary>
    Private Const WrongLogin As String = "اطلاعات كاربري شما اشتباه است"

    ''' <summary>The users list, shown as the menu shows it but not modal, so its buttons can be pressed.</summary>
    Private Function UserList() As frm_MSH
        ' Main_Noe picks what frm_MSH lists, and UserHa gives the users list. Because Show returns
        ' at once, the caller owns the window and must Close it, which each test does.
        Dim list As New frm_MSH With {.Main_Noe = Zen_Noe_Form.UserHa}
        list.Show()
        Return list
    End Function

    ''' <summary>The list's New: the form filled as a user fills it; digits are the ten permission boxes.</summary>
    Private Sub NewUser(ByVal list As frm_MSH, ByVal name As String, ByVal pass As String, ByVal digits As String,
                        Optional ByVal region As Object = Nothing, Optional ByVal type As Object = Nothing)
        ' Queue the answer before CmdNew_Click. Nothing else answers frm_M_User, so without a
        ' queued answer the modal form would block the Ui thread until the three-minute timeout.
        Answer(Of frm_M_User)(Sub(u)
                                  u.txtName.Text = name
                                  u.txtPass1.Text = pass
                                  u.txtPass2.Text = pass
                                  ' Digit i sets box i+1, so "1100000001" ticks boxes 1, 2 and 10.
                                  ' The digits string needs at least ten characters.
                                  Dim boxes = {u.CheckBox1, u.CheckBox2, u.CheckBox3, u.CheckBox4, u.CheckBox5,
                                               u.CheckBox6, u.CheckBox7, u.CheckBox8, u.CheckBox9, u.CheckBox10}
                                  For i = 0 To 9
                                      boxes(i).Checked = digits(i) = "1"c
                                  Next
                                  ' z_ID picks the lookup row by its code. When region or type is
                                  ' Nothing, its limit box is left untouched.
                                  If region IsNot Nothing Then u.CHB_Code.Checked = True : u.Z_Select3.z_ID = region
                                  If type IsNot Nothing Then u.CHB_Noe.Checked = True : u.Z_Select1.z_ID = type
                                  ' Saving from inside the answer lets the modal form close.
                                  ' CmdNew_Click then returns, and the list already shows the new
                                  ' row (see the row count asserted later).
                                  u.CmdSave_Click(Nothing, Nothing)
                              End Sub)
        list.CmdNew_Click(Nothing, Nothing)
    End Sub

    ''' <summary>A lookup row through frm_New_Select, as frm_Select's New opens it.</summary>
    Private Sub AddLookup(ByVal table As String, ByVal name As String)
        Answer(Of frm_New_Select)(Sub(n)
                                      n.TextBox2.Text = name
                                      If n.Button1.Visible Then n.Button1.BackColor = Color.Red
                                      n.CmdSave_Click(Nothing, Nothing)
                                  End Sub)
        ' The column names follow the table's own naming: M_Noe gives Code_M_Noe and Name_M_Noe.
        ' ShowDialog blocks until the queued answer saves.
        Dim f As New frm_New_Select With {.Name_Fild = table, .Name_ID = "Code_" & table, .Name_Name = "Name_" & table, .me_Caption = table}
        f.ShowDialog()
    End Sub

    ''' <summary>
    ''' Types t1, t2; regions r1, r2; one owner and street; boards through frm_M_Tablo as the map's
    ''' "new board" opens it: 1 (t1, r1), 2 (t1, r2), 3 (t2, r1).
    ''' </summary>
    Private Sub AddBoards()
        ' Rows get codes in the order they are added: t1 and r1 are code 1, t2 and r2 are code 2.
        ' The limits below (region:=1, type:=2) and the markers rely on this.
        AddLookup("M_Noe", "t1") : AddLookup("M_Noe", "t2")
        AddLookup("M_Mantaghe", "r1") : AddLookup("M_Mantaghe", "r2")
        AddLookup("M_Malek", "o1") : AddLookup("M_ADD", "s1")
        ' Each pair is (type, region); owner and street are always code 1. This gives board 1 =
        ' (t1, r1), board 2 = (t1, r2) and board 3 = (t2, r1).
        For Each b In {({1, 1}), ({1, 2}), ({2, 1})}
            ' Each board needs its own answer, because AnswerDialogs removes an answer once it has
            ' used it.
            Answer(Of frm_M_Tablo)(Sub(t)
                                       t.Z_Select1.z_ID = b(0)
                                       t.Z_Select2.z_ID = 1
                                       t.Z_Select3.z_ID = b(1)
                                       t.Z_Select4.z_ID = 1
                                       t.CmdSave_Click(Nothing, Nothing)
                                   End Sub)
            ' The last argument carries the position lines, so all three boards are placed at the
            ' same X and Y.
            MDL_Form_Load(Nothing, New frm_M_Tablo, Nothing, "X:100" & vbCrLf & "Y:200")
        Next
        ' Confirms all three saves reached the table, so the later marker checks start from
        ' exactly three boards.
        Assert.Equal(3, CInt(Sql("Select count(*) From M_Tablo")))
    End Sub

    ''' <summary>The program's own main window (its default instance, as the program reaches it).</summary>
    Private ReadOnly Property Main As MdiMainForm
        Get
            ' Through the default instance, the tests see the same window the program's own code
            ' reaches. After Close disposes it, the next access makes a fresh one.
            Return Global.Maps.My.MyProject.Forms.MdiMainForm
        End Get
    End Property

    ''' <summary>Runs the check on the loaded main window, then closes it.</summary>
    Private Sub WithMain(ByVal check As Action(Of MdiMainForm))
        ' Finally closes the window even when a check fails. Otherwise a later test that expects
        ' the main window unshown could find it still open.
        Try
            Main.Show()
            check(Main)
        Finally
            Main.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Map markers are the map's child controls whose names start with TOCX_. Only visible ones
    ''' count, and they are sorted by name so control order doesn't matter; boards 1 and 3 shown
    ''' give {"TOCX_1", "TOCX_3"}.
    ''' </summary>
    Private Function Markers(ByVal m As MdiMainForm) As String()
        Return m.MAP.Controls.Cast(Of Control).Where(Function(c) c.Name.StartsWith("TOCX_") AndAlso c.Visible).
            Select(Function(c) c.Name).OrderBy(Function(n) n).ToArray
    End Function

    ''' <summary>
    ''' Item texts in list order. The first is the select-all entry the assertions expect.
    ''' </summary>
    Private Function Items(ByVal l As CheckedListBox) As String()
        Return l.Items.Cast(Of Object).Select(Function(o) o.ToString).ToArray
    End Function

    <Fact>
    Public Sub UsersListNewSearchEditDelete()
        ' Each test starts from a fresh database and logs in as the script's user, whose all-ones
        ' level opens the users list.
        NewDatabase()
        Login()
        Ui(Sub()
               ' As the first region, "north" gets code 1, which region:=1 below refers to.
               AddLookup("M_Mantaghe", "north")
               Dim list = UserList()
               Dim proposed As String = Nothing
               ' This first New is only inspected: the proposed code is read and the form closed
               ' unsaved, so the table keeps its one user.
               Answer(Of frm_M_User)(Sub(u)
                                         proposed = u.txtCode.Text
                                         u.Close()
                                     End Sub)
               list.CmdNew_Click(Nothing, Nothing)
               ' The proposed code is the one after the script's user 1.
               Assert.Equal("2", proposed)
               NewUser(list, "ali", "5678", "1100000001", region:=1)
               Assert.Equal("1100000001", Sql("Select EN_H From User_Setting Where Code_User = 2"))
               Assert.Equal(1, CInt(Sql("Select Code_M_Mantaghe From User_Setting Where Code_User = 2")))
               Assert.Equal(2, list.DGW.RowCount)

               ' The search by this choice with "al" matches "ali" but not the script's user,
               ' leaving one row.
               list.ComboBox1.SelectedIndex = 1
               list.TextBox1.Text = "al"
               list.CmdFind_Click(Nothing, Nothing)
               Assert.Equal(1, list.DGW.RowCount)

               Dim shown As String = Nothing
               ' The edit form must show what was saved: password 5678, box 2 ticked, box 3 clear,
               ' and the region limit on with "north". The edit then ticks box 3 and drops the
               ' limit.
               Answer(Of frm_M_User)(Sub(u)
                                         shown = u.txtPass1.Text & "|" & u.CheckBox2.Checked & u.CheckBox3.Checked & "|" & u.CHB_Code.Checked & u.Z_Select3.z_Text
                                         u.txtName.Text = "reza"
                                         u.CheckBox3.Checked = True
                                         u.CHB_Code.Checked = False
                                         u.CmdSave_Click(Nothing, Nothing)
                                     End Sub)
               list.CmdEdit_Click(Nothing, Nothing)
               Assert.Equal("5678|TrueFalse|Truenorth", shown)
               Assert.Equal("reza", Sql("Select Name_User From User_Setting Where Code_User = 2"))
               ' Ticking box 3 changes the third digit, so 1100000001 becomes 1110000001.
               Assert.Equal("1110000001", Sql("Select EN_H From User_Setting Where Code_User = 2"))
               ' Dropping the region limit stores NULL, read back as DBNull rather than 0.
               Assert.IsType(Of DBNull)(Sql("Select Code_M_Mantaghe From User_Setting Where Code_User = 2"))

               ' Row 1 is the new user and row 0 the script's user. No answer is queued, so
               ' whatever the delete asks gets AnswerDialogs' default.
               list.DGW.CurrentCell = list.DGW.Rows(1).Cells(1)
               list.cmdDelet_Click(Nothing, Nothing)
               Assert.Equal(0, CInt(Sql("Select count(*) From User_Setting Where Code_User = 2")))
               Assert.Equal(1, list.DGW.RowCount)
               list.Close()
               Assert.Empty(Errors)
           End Sub)
    End Sub

    <Fact>
    Public Sub NewUserLogsInWithThePasswordGivenInTheForm()
        NewDatabase()
        Login()
        Ui(Sub()
               Dim list = UserList()
               NewUser(list, "ali", "5678", "1000000001")
               list.Close()
               ' The script's password is refused for user 2, so the password typed in the form is
               ' what was stored.
               Assert.False(Mdl_UserCheck(Nothing, 2, "1234"))
               Assert.True(Mdl_UserCheck(Nothing, 2, "5678"))
               ' A successful check sets z_User and User_Level for that user.
               Assert.Equal("ali", z_User.Name_User)
               Assert.Equal("1000000001", User_Level)
               ' Logging back in as user 1 restores the full level for the rest of the test.
               Login()
               Assert.Empty(Errors)
           End Sub)
    End Sub

    ''' <summary>
    ''' Two users between them hold and lack each of the first nine digits; every menu or button
    ''' either opens its window or shows the refusal. A user without the tenth is refused the
    ''' program (the login then ends it, which the real program shows; here only the check).
    ''' </summary>
    <Fact>
    Public Sub EachPermissionDigitOpensOrRefusesItsMenuOrButton()
        NewDatabase()
        Login()
        Ui(Sub()
               Dim list = UserList()
               ' In the first nine places, a's and b's digits are complements, so each digit is
               ' granted once and refused once; both hold the tenth. User c lacks only the tenth,
               ' which is used at the end.
               NewUser(list, "a", "11", "1010101101")
               NewUser(list, "b", "22", "0101010011")
               NewUser(list, "c", "33", "1111111110")
               ' Entries 8 and 9 (edit and delete) act on this current row, user a with code 2.
               list.DGW.CurrentCell = list.DGW.Rows(1).Cells(1)
               Dim m = Main
               ' Entry d covers digit d+1: the seven menu items first, then the list's edit and
               ' delete.
               Dim entries As Action() = {
                   Sub() m.حدفواصلاحتابلوهاToolStripMenuItem.PerformClick(),
                   Sub() m.تعريفمشتريانToolStripMenuItem.PerformClick(),
                   Sub() m.اجارهتابلوToolStripMenuItem.PerformClick(),
                   Sub() m.گزارشToolStripMenuItem1.PerformClick(),
                   Sub() m.گزارشاجارههاToolStripMenuItem.PerformClick(),
                   Sub() m.پشتيبانگيريازاطلاعاتToolStripMenuItem.PerformClick(),
                   Sub() m.تعريفكاربرانToolStripMenuItem.PerformClick(),
                   Sub() list.CmdEdit_Click(Nothing, Nothing),
                   Sub() list.cmdDelet_Click(Nothing, Nothing)}
               For Each u In {(2, "11", "1010101101"), (3, "22", "0101010011")}
                   Login(u.Item1, u.Item2)
                   For d = 0 To 8
                       Dim opened As Form = Nothing
                       Messages.Clear()
                       ' Answer(Of Form) takes the first modal window the entry opens, either the
                       ' refusal box or the granted window, and cancelling closes either.
                       ' AnswerDialogs records a message box before applying answers, so the
                       ' refusal still lands in Messages.
                       Answer(Of Form)(Sub(f)
                                           opened = f
                                           f.DialogResult = DialogResult.Cancel
                                       End Sub)
                       entries(d)()
                       Dim what = "user " & u.Item1 & " digit " & (d + 1)
                       Assert.True(opened IsNot Nothing, what)
                       ' Passes only when the refusal appears exactly for the digits that are 0.
                       Assert.True(Messages.Contains(Refused) = (u.Item3(d) = "0"c), what & ": " & opened.GetType.Name)
                   Next
               Next
               ' The refused delete asked nothing; the granted one asked and was cancelled.
               Assert.Equal(4, CInt(Sql("Select count(*) From User_Setting")))
               list.Close()
               m.Close()

               ' c's level, 1111111110, is set directly instead of by logging in. Mdl_User_Level
               ' then checks only the tenth digit.
               User_Level = Sql("Select EN_H From User_Setting Where Code_User = 4")
               Messages.Clear()
               Assert.False(Mdl_User_Level(Noe_User_Level.IS_BGN))
               ' Exactly one message is shown, the one refusing use of the program.
               Assert.Equal({"شما اجازه استفاده از اين نرم افزار را نداريد"}, Messages)
               Login()
               Assert.Empty(Errors)
           End Sub)
    End Sub

    <Fact>
    Public Sub RegionLimitedUserSeesOnlyThatRegionsBoards()
        NewDatabase()
        Login()
        Ui(Sub()
               AddBoards()
               Dim list = UserList()
               NewUser(list, "north", "11", "1111111111", region:=1)
               list.Close()
               Login(2, "11")
               WithMain(Sub(m)
                            ' Boards 1 and 3 are in r1; board 2, in r2, gets no visible marker.
                            Assert.Equal({"TOCX_1", "TOCX_3"}, Markers(m))
                            ' The region list offers only r1, while the type list keeps both types
                            ' because this user has no type limit.
                            Assert.Equal({"انتخاب همه", "r1"}, Items(m.CH_L_Mantaghe))
                            Assert.Equal({"انتخاب همه", "t1", "t2"}, Items(m.CH_L_Noe))
                            Dim boards As New frm_MSH With {.Main_Noe = Zen_Noe_Form.Tablo}
                            boards.Show()
                            ' Cells(1) holds the board code; the board list is limited by region
                            ' as the map is.
                            Assert.Equal({1, 3}, boards.DGW.Rows.Cast(Of DataGridViewRow).Select(Function(r) CInt(r.Cells(1).Value)))
                            boards.Close()
                        End Sub)
               Login()
               Assert.Empty(Errors)
           End Sub)
    End Sub

    ''' <summary>The type limit holds through the map filter, even with its one entry unchecked.</summary>
    <Fact>
    Public Sub TypeLimitHoldsThroughTheMapFilter()
        NewDatabase()
        Login()
        Ui(Sub()
               AddBoards()
               Dim list = UserList()
               ' type:=2 is t2, so only board 3 is allowed.
               NewUser(list, "signs", "11", "1111111111", type:=2)
               list.Close()
               Login(2, "11")
               WithMain(Sub(m)
                            Assert.Equal({"TOCX_3"}, Markers(m))
                            Assert.Equal({"انتخاب همه", "t2"}, Items(m.CH_L_Noe))
                            Assert.Equal({"انتخاب همه", "r1", "r2"}, Items(m.CH_L_Mantaghe))
                            ' Unticking t2, the only type offered, and filtering again must not
                            ' show the t1 boards.
                            m.CH_L_Noe.SetItemChecked(1, False)
                            m.cmdFilter_Click(m.cmdFilter, Nothing)
                            Assert.Equal({"TOCX_3"}, Markers(m))
                        End Sub)
               Login()
               Assert.Empty(Errors)
           End Sub)
    End Sub

    ''' <summary>An empty code or name, or a limit ticked without its region or type: tooltip, nothing saved.</summary>
    <Fact>
    Public Sub EmptyFieldOrLimitWithoutItsValueShowsTooltipAndSavesNothing()
        NewDatabase()
        Login()
        Ui(Sub()
               ' One entry per save attempt: True when the tooltip timer came on and the form did
               ' not close with Yes.
               Dim shown As New List(Of Boolean)
               Answer(Of frm_M_User)(Sub(u)
                                         Dim save = Sub(change As Action)
                                                        ' The timer is cleared before each attempt so a
                                                        ' tooltip left from the previous one isn't counted.
                                                        u.timTool.Enabled = False
                                                        change()
                                                        u.CmdSave_Click(Nothing, Nothing)
                                                        shown.Add(u.timTool.Enabled AndAlso u.DialogResult <> DialogResult.Yes)
                                                    End Sub
                                         u.txtName.Text = "x"
                                         ' Four attempts: empty code; empty name; region limit
                                         ' with no region chosen; type limit with code 9, which
                                         ' matches no type since none were added.
                                         save(Sub() u.txtCode.Text = "")
                                         save(Sub()
                                                  u.txtCode.Text = "2"
                                                  u.txtName.Text = ""
                                              End Sub)
                                         save(Sub()
                                                  u.txtName.Text = "x"
                                                  u.CHB_Code.Checked = True
                                              End Sub)
                                         save(Sub()
                                                  u.CHB_Code.Checked = False
                                                  u.CHB_Noe.Checked = True
                                                  u.Z_Select1.z_ID = 9
                                              End Sub)
                                         ' No attempt saved, so the form is closed by hand to
                                         ' release the answer.
                                         u.Close()
                                     End Sub)
               Dim list = UserList()
               list.CmdNew_Click(Nothing, Nothing)
               list.Close()
               Assert.Equal({True, True, True, True}, shown)
               ' Only the script's user remains, so no attempt wrote a row.
               Assert.Equal(1, CInt(Sql("Select count(*) From User_Setting")))
               Assert.Empty(Errors)
           End Sub)
    End Sub

    ''' <summary>
    ''' The login window: an empty box keeps the focus, two wrong logins are counted with their
    ''' message and the button stays usable (the third ends the program: seen running it), then
    ''' the right password opens the main window with the user's name.
    ''' </summary>
    <Fact>
    Public Sub LoginKeepsFocusOnEmptyBoxCountsWrongTriesThenEnters()
        NewDatabase()
        Ui(Sub()
               ' Closed without a login, it leaves the main window unshown.
               Dim closed As New frm_Splash
               ' Closing the splash without logging in must leave the main window unshown.
               closed.Show()
               closed.Close()
               Assert.False(Main.Visible)
               Dim s As New frm_Splash
               s.Show()
               Messages.Clear()
               ' An empty user box keeps the focus there, and no message is counted.
               s.cmdOK.PerformClick()
               Assert.True(s.TextBoxUsername.Focused)
               s.TextBoxUsername.Text = "1"
               s.cmdOK.PerformClick()
               ' With the code filled, an empty password moves the focus to the password box.
               Assert.True(s.TextBoxPassword.Focused)
               s.TextBoxPassword.Text = "bad"
               s.cmdOK.PerformClick()
               ' A user code that is not a number is a wrong login too.
               s.TextBoxUsername.Text = "abc"
               ' This is the second wrong try. A third would end the program, so the test stops at
               ' two.
               s.cmdOK.PerformClick()
               s.TextBoxUsername.Text = "1"
               Assert.Equal(2, s.ErrTry)
               Assert.Equal({WrongLogin, WrongLogin}, Messages)
               Assert.True(s.cmdOK.Enabled)
               s.TextBoxPassword.Text = "1234"
               Try
                   s.cmdOK.PerformClick()
                   Dim t = Date.Now
                   ' The main window appears through the message loop after the click, so the test
                   ' pumps events for up to 20 seconds.
                   Do Until Main.Visible OrElse (Date.Now - t).TotalSeconds > 20
                       Application.DoEvents()
                       Threading.Thread.Sleep(10)
                   Loop
                   ' The status label must show the script user's name after its prefix.
                   Assert.Equal("كاربر:مدير", Main.TSS_User.Text)
               Finally
                   ' Finally closes both windows even when a check fails, keeping the default main
                   ' instance fresh for later tests.
                   s.Close()
                   Main.Close()
               End Try
               Assert.Empty(Errors)
           End Sub)
    End Sub

End Class
