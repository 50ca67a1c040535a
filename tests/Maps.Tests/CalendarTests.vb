Imports System.Reflection

''' <summary>The backup, the calendar and its occasions, the exit and the shortcut keys.</summary>
Public Class CalendarTests

    ''' <summary>
    ''' Raises OnKeyDown with the given key combination, so the shortcut is handled through the
    ''' form's own key event rather than by clicking a button.
    ''' </summary>
    Private Shared Sub Press(ByVal f As Form, ByVal k As Keys)
        Raise(f, "OnKeyDown", New KeyEventArgs(k))
    End Sub

    ''' <summary>
    ''' Looks up day cell number n by its control name "Z" &amp; n among the form's direct controls.
    ''' CType of a name that isn't found gives Nothing.
    ''' </summary>
    Private Shared Function Tile(ByVal f As frm_Taghvim, ByVal n As Integer) As Z_Taghvim
        Return CType(f.Controls("Z" & n), Z_Taghvim)
    End Function

    <Fact>
    Public Sub CalendarShowsTheMonthAndReturnsThePickedDay()
        NewDatabase()
        Login()
        ' A row with Noe_STG 0 is matched by month and day '05/15'. The later assertions expect it
        ' on the 15th of the shown month, with a Crimson background and its text as the tooltip.
        Sql("Insert into ST_Taghvim(Noe_STG,Date_STG,Noe_Tatil,Matn) values(0,'05/15',0,N'روز الف')")
        Sql("Insert into ST_Taghvim(Noe_STG,Date_STG,Noe_Tatil,Matn) values(1,'09/01',1,N'آغاز رمضان')")
        Dim seen As New List(Of String)
        Dim picked As String = Nothing
        Answer(Of frm_Taghvim)(
            Sub(f)
                ' 1390/05/01 is a Saturday: the month fills cells 1 to 31.
                seen.Add(f.Text & "|" & Tile(f, 1).z_Date & "|" & Tile(f, 1).Lbl_En.Text & "|" & Tile(f, 31).z_Date & "|" & Tile(f, 32).Visible)
                ' Cell 7 holds the 7th, six days after the Saturday in cell 1, and is expected
                ' Maroon. Cell 15 is the passed day, so it carries the occasion colour and text
                ' and is the selected cell.
                seen.Add(Tile(f, 7).BackColor.Name & "|" & Tile(f, 15).zBackColor.Name & "|" & Tile(f, 15).zTooltTip & "|" & Tile(f, 15).z_IS_Select)
                Dim ramadan = f.Controls.OfType(Of Z_Taghvim).Single(Function(z) z.Visible AndAlso z.lbl_ARMah.Text = "رمضان" AndAlso z.lbl_Ar.Text = "01")
                seen.Add(ramadan.BackColor.Name & "|" & ramadan.zTooltTip)
                ' One Next followed by two Previous clicks leaves the form one month before the
                ' start, on month 4 of 1390. Cell 14 is then double-clicked in that month.
                f.cmdNext.PerformClick()
                seen.Add(f.Text)
                f.cmdPer.PerformClick()
                f.cmdPer.PerformClick()
                seen.Add(f.Text)
                ' 1390/04/01 is a Wednesday, in cell 5; cell 14 is the 10th.
                Raise(Tile(f, 14), "OnDoubleClick", EventArgs.Empty)
            End Sub)
        ' The returned string is the date of the double-clicked cell. With the 1st of month 4 in
        ' cell 5, cell 14 holds 14 - 5 + 1 = 10, giving 1390/04/10.
        Ui(Sub() picked = MDL_Taghvim(Nothing, "1390/05/15"))
        Assert.Empty(Errors)
        ' Cell 32 is hidden because this month has 31 days. Lbl_En on cell 1 is expected to read
        ' 23.
        Assert.Equal("تقويم بانكي - مرداد 1390|1390/05/01|23|1390/05/31|False", seen(0))
        Assert.Equal("Maroon|Crimson|روز الف|True", seen(1))
        Assert.Equal("CadetBlue|آغاز رمضان", seen(2))
        Assert.Equal("تقويم بانكي - شهريور 1390", seen(3))
        Assert.Equal("تقويم بانكي - تير 1390", seen(4))
        Assert.Equal("1390/04/10", picked)
    End Sub

    <Fact>
    Public Sub CalendarWithoutADateOnlyBrowses()
        NewDatabase()
        Dim title As String = Nothing
        Answer(Of frm_Taghvim)(Sub(f)
                                   title = f.Text
                                   Raise(Tile(f, 14), "OnDoubleClick", EventArgs.Empty)
                                   f.CmdExit.PerformClick()
                               End Sub)
        Dim picked = "x"
        ' With an empty date the form opens on the current month, and a double-click returns no
        ' day. picked starts as "x", so the Null assertion proves MDL_Taghvim really assigned
        ' Nothing.
        Ui(Sub() picked = MDL_Taghvim(Nothing, ""))
        Assert.Null(picked)
        ' The expected title ending is built with the same Mdl_Date_Mah and Pdate calls the test
        ' relies on for the current month name and year.
        Assert.EndsWith(Mdl_Date_Mah(Pdate.GetMonth(Now), False) & " " & Pdate.GetYear(Now), title)
    End Sub

    <Fact>
    Public Sub NextAndPreviousMonthSkipNoMonth()
        NewDatabase()
        Dim titles As New List(Of String)
        Answer(Of frm_Taghvim)(Sub(f)
                                   ' From the 30th of Mehr a Gregorian month lands in Azar.
                                   f.cmdNext.PerformClick()
                                   titles.Add(f.Text)
                                   ' L_Data reloads the form on 1389/12/01. Previous from the 1st
                                   ' of month 12 must then land on month 11 of the same year.
                                   f.L_Data("1389/12/01")
                                   f.cmdPer.PerformClick()
                                   titles.Add(f.Text)
                                   f.CmdExit.PerformClick()
                               End Sub)
        Ui(Sub() MDL_Taghvim(Nothing, "1390/07/30"))
        Assert.Equal({"تقويم بانكي - آبان 1390", "تقويم بانكي - بهمن 1389"}, titles)
    End Sub

    <Fact>
    Public Sub OccasionTooltipLeavesWithItsMonth()
        NewDatabase()
        Sql("Insert into ST_Taghvim(Noe_STG,Date_STG,Noe_Tatil,Matn) values(0,'05/15',0,N'روز الف')")
        Dim tips As New List(Of String)
        Answer(Of frm_Taghvim)(Sub(f)
                                   ' z is taken once and reused after Next, so the same cell
                                   ' object is read again after it has been refilled with another
                                   ' month.
                                   Dim z = Tile(f, 15)
                                   ' Entering the label fills the tooltip from the cell's
                                   ' occasion. After Next the same cell has no occasion, so its
                                   ' tooltip must be empty rather than keep the old text.
                                   Raise(z.lbl_Fa, "OnMouseEnter", EventArgs.Empty)
                                   tips.Add(z.ToltHelp.GetToolTip(z.lbl_Fa))
                                   f.cmdNext.PerformClick()
                                   Raise(z.lbl_Fa, "OnMouseEnter", EventArgs.Empty)
                                   tips.Add(z.ToltHelp.GetToolTip(z.lbl_Fa))
                                   f.CmdExit.PerformClick()
                               End Sub)
        Ui(Sub() MDL_Taghvim(Nothing, "1390/05/15"))
        Assert.Contains("روز الف", tips(0))
        Assert.Equal("", tips(1))
    End Sub

    <Fact>
    Public Sub DateInWordsKeepsDayAndMonthApart()
        ' The 1390/05/15 date is built through Pdate, then turned into words. The expected text
        ' has the day word before the month name with a space between them, and a leading space.
        Assert.Equal(" پانزده مرداد ماه سال يك هزار و سيصد و نود", Mdl_Date_sale(Pdate.ToDateTime(1390, 5, 15, 0, 0, 0, 0)))
    End Sub

    <Fact>
    Public Sub OccasionsListAddsEditsSearchesAndDeletes()
        NewDatabase()
        Login()
        Dim opened As String = Nothing
        Dim loaded As String = Nothing
        Answer(Of frm_MSH)(Sub(l)
                               opened = l.Text
                               l.CmdExit_Click(Nothing, Nothing)
                           End Sub)
        Answer(Of frm_ST_Taghvim)(Sub(f)
                                      f.cmb_Noe.SelectedIndex = 1
                                      f.Z_Date1.z_Text = "1999/09/21"
                                      f.txtMatn.Text = "شهادت"
                                      f.CmdSave_Click(Nothing, Nothing)
                                  End Sub)
        Answer(Of frm_ST_Taghvim)(Sub(f)
                                      loaded = f.cmb_Noe.SelectedIndex & "|" & f.Z_Date1.z_Text & "|" & f.txtMatn.Text
                                      f.cmb_Tatil.SelectedIndex = 1
                                      f.txtMatn.Text = "شهادت امام"
                                      f.CmdSave_Click(Nothing, Nothing)
                                  End Sub)
        Dim found = -1
        Ui(Sub()
               Dim t As New frm_Taghvim
               t.Show()
               t.cmdMonasebat.PerformClick()
               t.Close()
               Dim l As New frm_MSH With {.Main_Noe = Zen_Noe_Form.Taghvim}
               l.Show()
               l.CmdNew_Click(Nothing, Nothing)
               ' Besides the codes, the saved row carries the name column for its calendar kind,
               ' so the check asserts on Name_Noe_STG as well.
               Assert.Equal(1, CInt(Sql("Select count(*) From ST_Taghvim Where Noe_STG=1 And Date_STG='09/21' And Noe_Tatil=0 And Matn=N'شهادت' And Name_Noe_STG=N'قمري'")))
               l.CmdEdit_Click(Nothing, Nothing)
               Assert.Equal(1, CInt(Sql("Select count(*) From ST_Taghvim Where Noe_Tatil=1 And Matn=N'شهادت امام' And Name_Noe_Tatil=N'مناسبت عادي'")))
               ' The search column is chosen by its item text, not by index. The text searched for
               ' matches only the edited row, so one row is found.
               l.ComboBox1.SelectedIndex = l.ComboBox1.Items.IndexOf("توضيحات")
               l.TextBox1.Text = "امام"
               l.CmdFind_Click(Nothing, Nothing)
               found = l.DGW.RowCount
               l.cmdDelet_Click(Nothing, Nothing)
               l.Close()
           End Sub)
        Assert.Empty(Errors)
        Assert.Equal("تعريف مناسبتها", opened)
        Assert.Equal("1|1999/09/21|شهادت", loaded)
        Assert.Equal(1, found)
        Assert.Equal(0, CInt(Sql("Select count(*) From ST_Taghvim")))
    End Sub

    <Fact>
    Public Sub OccasionRefusesEmptyTextAndTheSameDayTwice()
        NewDatabase()
        Login()
        Sql("Insert into ST_Taghvim(Noe_STG,Date_STG,Noe_Tatil,Matn) values(0,'01/01',0,N'نوروز')")
        Dim results As New List(Of String)
        Ui(Sub()
               ' An empty TableCode makes the form add a new row.
               Dim f As New frm_ST_Taghvim With {.TableCode = ""}
               f.Show()
               f.Z_Date1.z_Text = "1999/01/01"
               ' Saving with no text starts timTool and leaves DialogResult at None, so the form
               ' stays open.
               f.CmdSave_Click(Nothing, Nothing)
               results.Add(f.timTool.Enabled & "|" & f.DialogResult.ToString)
               f.txtMatn.Text = "دوباره"
               ' With text, the same month/day and calendar kind as the seeded row are refused.
               ' The refusal message names the existing row's text and is the one after the first
               ' in Messages.
               f.CmdSave_Click(Nothing, Nothing)
               results.Add(f.DialogResult.ToString)
               ' The same month/day in the Hijri calendar is another day.
               f.cmb_Noe.SelectedIndex = 1
               ' After switching to the other calendar kind, the same date is accepted and
               ' DialogResult becomes Yes.
               f.CmdSave_Click(Nothing, Nothing)
               results.Add(f.DialogResult.ToString)
               f.Close()
               ' Editing a row keeps its own day.
               Dim g As New frm_ST_Taghvim With {.TableCode = CStr(Sql("Select ID_STG From ST_Taghvim Where Matn=N'نوروز'"))}
               g.Show()
               g.CmdSave_Click(Nothing, Nothing)
               results.Add(g.DialogResult.ToString)
               g.Close()
           End Sub)
        Assert.Empty(Errors)
        Assert.Equal({"True|None", "None", "Yes", "Yes"}, results)
        Assert.Equal({"اين تاريخ قبلا ذخيره شده است" & vbCrLf & "نوروز"}, Messages.Skip(1))
        ' Two rows remain: the seeded one and the one saved under the other calendar kind.
        Assert.Equal(2, CInt(Sql("Select count(*) From ST_Taghvim")))
    End Sub

    ''' <summary>The backup menu's save dialog answered with this file.</summary>
    Private Shared Sub BackUpTo(ByVal file As String)
        Answer(Of Form)(Sub(f)
                            ' The name box is recognised by the proposed file name, which starts
                            ' with EHS_MAP. Its text is replaced with the wanted path before Save
                            ' is clicked.
                            f.Controls.OfType(Of ComboBox).Single(Function(c) c.Text.StartsWith("EHS_MAP")).Text = file
                            f.Controls.OfType(Of Button).Single(Function(b) b.Text = "Save").PerformClick()
                        End Sub)
        Ui(Sub() MDL_Back_Data(db_Name))
    End Sub

    <Fact>
    Public Sub BackupWritesTheDatabaseToTheChosenFile()
        NewDatabase()
        Login()
        Sql("Insert into M_Noe values(1,N'بيلبورد'," & Color.Red.ToArgb & ")")
        Dim target = IO.Path.Combine(NewFolder(), "ehs.EBak")
        Dim proposed As String = Nothing
        Dim before = "EHS_MAP_" & Replace(MeDate, "/", "_") & "__" & Now.Hour & "-" & Now.Minute
        Answer(Of Form)(Sub(f)
                            Dim nameBox = f.Controls.OfType(Of ComboBox).Single(Function(c) c.Text.StartsWith("EHS_MAP"))
                            proposed = nameBox.Text
                            nameBox.Text = target
                            f.Controls.OfType(Of Button).Single(Function(b) b.Text = "Save").PerformClick()
                        End Sub)
        ' The backup is started from the menu item on the main form's default instance, as a user
        ' would start it.
        Ui(Sub() Maps.My.MyProject.Forms.MdiMainForm.پشتيبانگيريازاطلاعاتToolStripMenuItem.PerformClick())
        Dim after = "EHS_MAP_" & Replace(MeDate, "/", "_") & "__" & Now.Hour & "-" & Now.Minute
        Assert.Empty(Errors)
        Assert.Contains(proposed, {before, after})
        ' On success the last message is the success text followed by a line break and the file
        ' path.
        Assert.Equal("پشتيبانگيري با موفقيت به اتمام رسيد" & vbCrLf & target, Messages.Last)
        ' The stand-in's backup is its SQLite file, holding the row entered.
        Dim copy = IO.File.ReadAllBytes(target)
        Assert.Equal("SQLite format 3", Text.Encoding.ASCII.GetString(copy, 0, 15))
        Assert.Contains("بيلبورد", Text.Encoding.UTF8.GetString(copy))
        ' Cancel writes nothing and says nothing.
        IO.File.Delete(target)
        Messages.Clear()
        ' Only Cancel is clicked, so the backup must neither write the file nor add a message.
        Answer(Of Form)(Sub(f) f.Controls.OfType(Of Button).Single(Function(b) b.Text = "Cancel").PerformClick())
        Ui(Sub() MDL_Back_Data(db_Name))
        Assert.Empty(Messages)
        Assert.False(IO.File.Exists(target))
        ' Zipped: an AES-256 archive beside it, and the backup itself deleted.
        zIs_ZipBack = True
        Try
            BackUpTo(target)
            Assert.False(IO.File.Exists(target))
            ' The archive is written at the backup path with ".EBF" appended, and its first entry
            ' must use WinZip AES-256.
            Using z = Ionic.Zip.ZipFile.Read(target & ".EBF")
                Assert.Equal(Ionic.Zip.EncryptionAlgorithm.WinZipAes256, z.Entries(0).Encryption)
            End Using
            ' An archive that can't be written keeps the backup, and says why before the end.
            IO.File.Delete(target & ".EBF")
            ' A folder with the archive's name makes writing the archive fail. The backup file
            ' then stays, and two messages are shown.
            IO.Directory.CreateDirectory(target & ".EBF")
            Messages.Clear()
            BackUpTo(target)
            Assert.True(IO.File.Exists(target))
            Assert.Equal(2, Messages.Count)
        Finally
            zIs_ZipBack = False
        End Try
    End Sub

    <Fact>
    Public Sub ExitAsksAndNoKeepsTheProgram()
        NewDatabase()
        Login()
        Dim asked As String = Nothing
        Answer(Of frm_ST_MsgBox)(Sub(m)
                                     asked = m.Label1.Text
                                     m.cmdNo_Click(Nothing, Nothing)
                                 End Sub)
        Ui(Sub()
               Dim main = Maps.My.MyProject.Forms.MdiMainForm
               ' cmd_Exit_Click is not public, so it is invoked through reflection, with the exit
               ' button as sender. Answering No must leave the main form undisposed.
               GetType(MdiMainForm).GetMethod("cmd_Exit_Click", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(main, {main.cmd_Exit, EventArgs.Empty})
               Assert.False(main.IsDisposed)
           End Sub)
        Assert.Equal("آيا مايل به خروج از نرم افزار هستيد؟", asked)
    End Sub

    <Fact>
    Public Sub ShortcutKeysDriveTheListButtons()
        NewDatabase()
        Login()
        Answer(Of frm_ST_Taghvim)(Sub(f)
                                      f.txtMatn.Text = "جديد"
                                      Press(f, Keys.Control Or Keys.S)
                                  End Sub)
        Answer(Of frm_ST_Taghvim)(Sub(f)
                                      f.txtMatn.Text = "ويرايش"
                                      f.CmdSave_Click(Nothing, Nothing)
                                  End Sub)
        Dim seen As New List(Of String)
        Dim l As frm_MSH = Nothing
        Ui(Sub()
               l = New frm_MSH With {.Main_Noe = Zen_Noe_Form.Taghvim}
               l.Show()
               Press(l, Keys.Control Or Keys.N)
               seen.Add(CStr(Sql("Select Matn From ST_Taghvim")))
               Press(l, Keys.Control Or Keys.E)
               seen.Add(CStr(Sql("Select Matn From ST_Taghvim")))
               Press(l, Keys.Control Or Keys.D)
               seen.Add(CStr(Sql("Select count(*) From ST_Taghvim")))
               Press(l, Keys.F12)
           End Sub)
        ' Ctrl+Backspace on the calendar shows the previous month.
        Answer(Of frm_Taghvim)(Sub(f)
                                   ' Ctrl+Backspace moves from month 5 to month 4, giving the
                                   ' title checked last.
                                   Press(f, Keys.Control Or Keys.Back)
                                   seen.Add(f.Text)
                                   f.CmdExit.PerformClick()
                               End Sub)
        Ui(Sub() MDL_Taghvim(Nothing, "1390/05/15"))
        Assert.Empty(Errors)
        Assert.Equal({"جديد", "ويرايش", "0", "تقويم بانكي - تير 1390"}, seen)
        Assert.True(l.IsDisposed)
    End Sub

    <Fact>
    Public Sub CtrlSSavesAndF12ClosesThroughTheExitButton()
        NewDatabase()
        Login()
        Answer(Of frm_M_Moshtary)(Sub(f)
                                      f.txtName.Text = "موسسه الف"
                                      Press(f, Keys.Control Or Keys.S)
                                  End Sub)
        ' This exit button has no handler: it closes the form through its DialogResult.
        Answer(Of frm_M_Moshtary)(Sub(f) F12(f))
        Dim results As New List(Of DialogResult)
        Ui(Sub()
               ' MDL_Form_Load returns the dialog result of the form it shows. The first form is
               ' expected to end with Yes after saving, and the second with Cancel after F12.
               results.Add(MDL_Form_Load(Nothing, New frm_M_Moshtary, 0, Nothing))
               results.Add(MDL_Form_Load(Nothing, New frm_M_Moshtary, 0, Nothing))
           End Sub)
        Assert.Empty(Errors)
        Assert.Equal("موسسه الف", Sql("Select Name_MS From M_Moshtary Where Code_MS = 1"))
        Assert.Equal(New DialogResult() {DialogResult.Yes, DialogResult.Cancel}, results.ToArray())
    End Sub

    ''' <summary>Presses F12 on a modal form; if that leaves it open, closes it with Abort.</summary>
    Private Shared Sub F12(ByVal f As Form)
        ' Abort is set only if the key left the form open. A test expecting another result, such
        ' as Cancel, then fails instead of hanging on the modal form.
        Press(f, Keys.F12)
        If f.DialogResult = DialogResult.None Then f.DialogResult = DialogResult.Abort
    End Sub

    <Fact>
    Public Sub CtrlEnterSelectsInSelectMode()
        NewDatabase()
        Login()
        ' The single customer row has code 7, so selecting with Ctrl+Enter must publish 7 through
        ' MSH_Code.
        Sql("Insert into M_Moshtary values(7,N'موسسه الف',Null,Null,Null,Null,1)")
        Dim picked As Object = Nothing
        Ui(Sub()
               Dim l As New frm_MSH With {.Main_Noe = Zen_Noe_Form.Moshtary, .MainIsSelect = True}
               l.Show()
               Press(l, Keys.Control Or Keys.Enter)
               ' DialogResult must be OK. MSH_Code is read as soon as the key has been handled.
               picked = l.DialogResult & "|" & MSH_Code
               l.Close()
           End Sub)
        Assert.Empty(Errors)
        Assert.Equal(DialogResult.OK & "|7", picked)
    End Sub

    <Fact>
    Public Sub CtrlNOnTheOrderFormAddsABoardRow()
        NewDatabase()
        Login()
        For Each s In {"Insert into M_Noe values(1,N'بيلبورد'," & Color.Red.ToArgb & ")", "Insert into M_Malek values(1,N'شهرداري')",
                       "Insert into M_Mantaghe values(1,N'منطقه يك')", "Insert into M_ADD values(1,N'آزادي')",
                       "Insert into M_Tablo values(5,1,1,1,1,N'اول',10,10,1,1)"}
            Sql(s)
        Next
        Answer(Of frm_M_Sabt)(Sub(s)
                                  s.Z_S_Kala.z_ID = 5
                                  Press(s, Keys.Control Or Keys.S)
                                  F12(s)
                              End Sub)
        Dim rows = 0
        Ui(Sub()
               Dim f As New frm_M_Ejare
               f.Show()
               Press(f, Keys.Control Or Keys.N)
               ' Exactly one grid row must exist after the sub-form saved its board.
               rows = f.DGW.RowCount
               Press(f, Keys.F12)
               f.Close()
           End Sub)
        Assert.Empty(Errors)
        Assert.Equal(1, rows)
    End Sub

End Class
