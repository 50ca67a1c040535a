Imports System.IO
Imports System.Reflection

''' <summary>Customers, the orders list, the order form with its boards, picture and dates.</summary>
Public Class OrderTests

    ''' <summary>
    ''' The message text each refused duplicate board shows; the board-rows test expects it twice,
    ''' once from frm_M_Sabt and once from frm_M_Copy, in that order.
    ''' </summary>
    Private Const Taken As String = "اين تابلو قبلا انتخاب شده است"

    ''' <summary>A type, owner, region and street, three boards and the customers given.</summary>
    Private Shared Sub Boards(ByVal ParamArray customers() As String)
        ' The lookups go in before the boards because every M_Tablo row refers to lookup code 1.
        ' The board codes 1, 2 and 3 are the ones the tests pick, copy and sum, and the type's
        ' colour is stored as red's ARGB integer.
        Sql("Insert into M_Noe values(1,'Billboard'," & Color.Red.ToArgb & ");Insert into M_Malek values(1,'City');" &
            "Insert into M_Mantaghe values(1,'North');Insert into M_ADD values(1,'Main St');" &
            "Insert into M_Tablo values(1,1,1,1,1,'B1',400,300,1,1);Insert into M_Tablo values(2,1,1,1,1,'B2',900,700,1,1);" &
            "Insert into M_Tablo values(3,1,1,1,1,'B3',1200,400,1,1)")
        ' Customers get codes 1 to n in argument order, so Boards("Acme", "Beta") gives Acme code
        ' 1 and Beta code 2, which the order form test selects by row.
        For i = 0 To customers.Length - 1
            Sql("Insert into M_Moshtary values(" & i + 1 & ",'" & customers(i) & "','','','','',1)")
        Next
    End Sub

    ''' <summary>The list window as the menu opens it (MDL_Form_SMA), but not modal, so its buttons can be pressed.</summary>
    Private Shared Function List(ByVal kind As Zen_Noe_Form) As frm_MSH
        ' Main_Noe picks which list the window shows; these tests pass Moshtary for customers and
        ' Ejare for orders.
        Dim l As New frm_MSH With {.Main_Noe = kind}
        ' Show returns at once, unlike a modal window, so the test can call the list's button
        ' handlers directly on the returned instance.
        l.Show()
        Return l
    End Function

    ''' <summary>
    ''' Runs act on the next window of type T (and type name) that opens, also above another modal
    ''' window, which TestEnv's answers don't reach while one of them runs: a timer does not tick
    ''' during its own Tick.
    ''' </summary>
    Private Shared Sub Inner(Of T As Form)(ByVal act As Action(Of T), Optional ByVal typeName As String = Nothing)
        ' Polls every 50 ms until a matching visible window exists, so the caller may set this up
        ' before the click that opens the window.
        Dim tm As New Timer With {.Interval = 50}
        AddHandler tm.Tick, Sub()
                                ' LastOrDefault takes the most recently opened visible match, so
                                ' the new window is chosen over an older one of the same type.
                                ' typeName narrows the choice when T is as broad as Form.
                                Dim f = Application.OpenForms.OfType(Of T).LastOrDefault(Function(x) x.Visible AndAlso (typeName Is Nothing OrElse x.GetType.Name = typeName))
                                If f Is Nothing Then Exit Sub
                                ' The timer is disposed before act so act runs only once, even if
                                ' it opens another modal window and blocks inside this Tick.
                                tm.Dispose()
                                act(f)
                            End Sub
        tm.Start()
    End Sub

    ''' <summary>Answers Mono's next file dialog as a user types the path and presses Open.</summary>
    Private Shared Sub PickFile(ByVal file As String)
        Inner(Of Form)(Sub(f)
                           ' The dialog window keeps its FileDialog in the private field owner.
                           ' The dialog's private combo box and Open button are then reached
                           ' through FileDialog's fields. If a field name is absent, GetField
                           ' returns Nothing and the call fails with a NullReferenceException.
                           Dim d = f.GetType.GetField("owner", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)
                           Dim fd = GetType(FileDialog)
                           CType(fd.GetField("fileNameComboBox", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(d), ComboBox).Text = file
                           ' Clicking Open after setting the text makes the dialog take the typed
                           ' path, as when a user types it.
                           CType(fd.GetField("openSaveButton", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(d), Button).PerformClick()
                       End Sub, "DialogForm")
    End Sub

    ''' <summary>Confirms the next message box, also one above another modal window, and keeps its text.</summary>
    Private Shared Sub InnerMsg(ByVal texts As List(Of String))
        Inner(Of frm_ST_MsgBox)(Sub(m)
                                    ' The label's text is kept before CmdOk_Click closes the box,
                                    ' so texts lists the messages in the order they appeared.
                                    texts.Add(m.Label1.Text)
                                    m.CmdOk_Click(Nothing, Nothing)
                                End Sub)
    End Sub

    ''' <summary>
    ''' Reads the private field Name_TMP_Data, which names the working table holding the form's
    ''' board rows. Tests query that table directly and, after a save, check that it no longer
    ''' exists.
    ''' </summary>
    Private Shared Function TempTable(ByVal f As frm_M_Ejare) As String
        Return CStr(GetType(frm_M_Ejare).GetField("Name_TMP_Data", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f))
    End Function

    ''' <summary>The customers list: new with the next code, edit renumbering the row, search, delete.</summary>
    <Fact>
    Public Sub CustomersListNewEditSearchDelete()
        NewDatabase()
        Login()
        ' Holds the code each new-customer form proposes before anything is typed; the test
        ' expects 1 and then 2.
        Dim proposed As New List(Of String)
        Ui(Sub()
               Dim l = List(Zen_Noe_Form.Moshtary)
               For Each name In {"Acme", "Beta"}
                   ' The answer is queued before CmdNew_Click so that it is waiting when the form
                   ' opens.
                   Answer(Of frm_M_Moshtary)(Sub(f)
                                                 proposed.Add(f.txtCode.Text)
                                                 f.txtName.Text = name
                                                 f.txtTel.Text = "021"
                                                 f.CmdSave_Click(Nothing, Nothing)
                                             End Sub)
                   l.CmdNew_Click(Nothing, Nothing)
               Next
               Assert.Equal(2, l.DGW.RowCount)
               ' Row 0 is Acme here. Edit opens the selected row, and changing the code to 7
               ' renumbers Acme rather than adding a customer, so the count stays 2.
               l.DGW.CurrentCell = l.DGW.Rows(0).Cells(1)
               Answer(Of frm_M_Moshtary)(Sub(f)
                                             f.txtCode.Text = "7"
                                             f.CmdSave_Click(Nothing, Nothing)
                                         End Sub)
               l.CmdEdit_Click(Nothing, Nothing)
               Assert.Equal(2L, CLng(Sql("Select count(*) From M_Moshtary")))
               Assert.Equal("Acme", Sql("Select Name_MS From M_Moshtary Where Code_MS = 7"))
               ' Search column 1 with the text "cm" matches Acme only, so one row with code 7
               ' remains, and Delete removes it. Beta is the customer left.
               l.ComboBox1.SelectedIndex = 1
               l.TextBox1.Text = "cm"
               l.CmdFind_Click(Nothing, Nothing)
               Assert.Equal(1, l.DGW.RowCount)
               Assert.Equal("7", l.DGW.Rows(0).Cells(1).Value.ToString)
               l.cmdDelet_Click(Nothing, Nothing)
               Assert.Equal(1, l.DGW.RowCount)
               l.Close()
           End Sub)
        Assert.Equal({"1", "2"}, proposed)
        Assert.Equal("Beta", Sql("Select Name_MS From M_Moshtary"))
        Assert.Empty(Errors)
    End Sub

    ''' <summary>An empty code or name saves nothing; a customer with an order can't be deleted.</summary>
    <Fact>
    Public Sub CustomerChecksAndDeleteInUse()
        NewDatabase()
        Login()
        Boards("Acme")
        ' Order 1 refers to customer 1 (Acme), and that reference is what makes the later delete
        ' fail.
        Sql("Insert into M_Ejare (Code_E,Date_E,Serial,Code_MS,Date_Start,Date_End,Num_E,Matn,Code_User,Code_M_Noe,BGN) values(1,'1405/01/01','',1,'1405/01/01','1405/02/01',1,'',1,1,1)")
        Ui(Sub()
               Dim f As New frm_M_Moshtary
               f.Show()
               ' With one customer stored, the form proposes code 2.
               Assert.Equal("2", f.txtCode.Text)
               f.txtCode.Text = ""
               f.txtName.Text = "Beta"
               f.CmdSave_Click(Nothing, Nothing)
               ' The test takes an enabled timTool as the form's reaction to the empty code, with
               ' nothing saved.
               Assert.True(f.timTool.Enabled)
               f.txtCode.Text = "2"
               f.txtName.Text = ""
               f.CmdSave_Click(Nothing, Nothing)
               ' Neither attempt saved anything: the first had no code and the second had no name.
               Assert.Equal(1L, CLng(Sql("Select count(*) From M_Moshtary")))
               f.Close()
               Dim l = List(Zen_Noe_Form.Moshtary)
               ' Acme is the only row, so it is the one deleted, and the refusal is the single
               ' error checked below.
               l.cmdDelet_Click(Nothing, Nothing)
               l.Close()
           End Sub)
        Assert.Equal(1L, CLng(Sql("Select count(*) From M_Moshtary")))
        Assert.Single(Errors)
        Assert.StartsWith("اين داده مورد استفاده قرار گرفته و قابل پاك كردن نمي باشد.", Errors(0))
    End Sub

    ''' <summary>The orders list: newest first with the count of boards; new, edit, search by text, delete.</summary>
    <Fact>
    Public Sub OrdersListNewEditSearchDelete()
        NewDatabase()
        Login()
        Boards("Acme")
        Dim seen As New List(Of String)
        Ui(Sub()
               Dim l = List(Zen_Noe_Form.Ejare)
               ' Two orders with customer 1, type 1, request numbers 41 and 42 and texts "order 1"
               ' and "order 2".
               For Each n In {1, 2}
                   Answer(Of frm_M_Ejare)(Sub(f)
                                              seen.Add(f.txtCode.Text)
                                              f.M_Moshtary.z_ID = "1"
                                              f.Z_Select1.z_ID = "1"
                                              f.txtNUM.Text = CStr(40 + n)
                                              f.txtSharh.Text = "order " & n
                                              f.CmdSave_Click(Nothing, Nothing)
                                          End Sub)
                   l.CmdNew_Click(Nothing, Nothing)
               Next
               ' Boards 1 and 2 are added to order 1 directly in the table, and SMA("") reloads
               ' the list so the board count column shows them.
               Sql("Insert into M_Ejare_D (Code_E,Code_T,Date_TJ) values(1,1,'1405/01/01');Insert into M_Ejare_D (Code_E,Code_T,Date_TJ) values(1,2,'1405/01/01')")
               l.SMA("")
               ' Newest first: order 2 is on top and order 1 is below it.
               Assert.Equal({"2", "1"}, {l.DGW.Rows(0).Cells(1).Value.ToString, l.DGW.Rows(1).Cells(1).Value.ToString})
               ' Order 1's columns 2, 6, 7, 8 and 9 hold the customer, request number, board
               ' count, type and text.
               Assert.Equal({"Acme", "41", "2", "Billboard", "order 1"}, {2, 6, 7, 8, 9}.Select(Function(c) l.DGW.Rows(1).Cells(c).Value.ToString))
               l.DGW.CurrentCell = l.DGW.Rows(1).Cells(1)
               Answer(Of frm_M_Ejare)(Sub(f)
                                          ' Records "41/2": editing order 1 loads its number and
                                          ' its two board rows.
                                          seen.Add(f.txtNUM.Text & "/" & f.DGW.RowCount)
                                          f.txtSharh.Text = "changed"
                                          f.CmdSave_Click(Nothing, Nothing)
                                      End Sub)
               l.CmdEdit_Click(Nothing, Nothing)
               ' The last search column matches the text field, and "chang" finds only the edited
               ' order 1.
               l.ComboBox1.SelectedIndex = l.ComboBox1.Items.Count - 1
               l.TextBox1.Text = "chang"
               l.CmdFind_Click(Nothing, Nothing)
               Assert.Equal(1, l.DGW.RowCount)
               Assert.Equal("1", l.DGW.Rows(0).Cells(1).Value.ToString)
               ' Deleting order 1 also deletes its M_Ejare_D rows, so none remain and only order 2
               ' is left.
               l.cmdDelet_Click(Nothing, Nothing)
               Assert.Equal(1, l.DGW.RowCount)
               l.Close()
           End Sub)
        Assert.Equal({"1", "2", "41/2"}, seen)
        Assert.Equal(2L, CLng(Sql("Select Code_E From M_Ejare")))
        Assert.Equal(0L, CLng(Sql("Select count(*) From M_Ejare_D")))
        Assert.Empty(Errors)
    End Sub

    ''' <summary>
    ''' The order form: customer picked from the list, start date from the calendar, a board
    ''' through frm_M_Sabt and more from a text file, the picture from a file; save and exit.
    ''' </summary>
    <Fact>
    Public Sub OrderFormSavesOrderBoardsAndPicture()
        NewDatabase()
        Login()
        Boards("Acme", "Beta")
        Dim pic = Path.Combine(NewFolder(), "p.jpg")
        Using b As New Bitmap(30, 20)
            b.Save(pic, Imaging.ImageFormat.Jpeg)
        End Using
        Dim codes = Path.Combine(NewFolder(), "codes.txt")
        ' Boards 2 and 3 exist and 99 does not, so the copy adds two rows. Together with board 1
        ' from frm_M_Sabt that gives 3 rows and a code sum of 1+2+3 = 6.
        File.WriteAllText(codes, "2" & vbCrLf & "3" & vbCrLf & "99" & vbCrLf)
        Dim picked As String = Nothing, tmp As String = Nothing
        Ui(Sub()
               Dim f As New frm_M_Ejare
               f.Show()
               ' The database has no orders yet, so the form proposes code 1.
               Assert.Equal("1", f.txtCode.Text)
               Answer(Of frm_MSH)(Sub(l)
                                      ' Row 1 of the customer list is Beta, code 2, which the
                                      ' picker then shows as ID 2 with the text Beta.
                                      l.DGW.CurrentCell = l.DGW.Rows(1).Cells(1)
                                      l.cmdSelect_Click(Nothing, Nothing)
                                  End Sub)
               f.M_Moshtary.CmdSelect_Click(Nothing, Nothing)
               Assert.Equal({"2", "Beta"}, {f.M_Moshtary.z_ID, f.M_Moshtary.z_Text})
               f.Z_Select1.z_ID = "1"
               Answer(Of frm_Taghvim)(Sub(t)
                                          ' The calendar's month is not fixed, so the chosen day
                                          ' is kept and later compared with the form's start date
                                          ' and the saved row.
                                          Dim day = t.Controls.OfType(Of Z_Taghvim).First(Function(z) z.Visible AndAlso z.z_Date IsNot Nothing AndAlso z.z_Date.EndsWith("/10"))
                                          picked = day.z_Date
                                          Raise(day, "OnDoubleClick")
                                      End Sub)
               f.Calend_Click(f.Calend2, Nothing)
               Assert.Equal(picked, f.Z_Date2.z_Text)
               ' A far end date keeps the end after the start, which the form requires.
               f.Z_Date3.z_Text = "1499/12/29"
               f.txtNUM.Text = "42"
               Answer(Of frm_M_Sabt)(Sub(s)
                                         s.Z_S_Kala.z_ID = "1"
                                         s.CmdSave_Click(Nothing, Nothing)
                                         s.Close()
                                     End Sub)
               f.CmdSNew_Click(Nothing, Nothing)
               Answer(Of frm_M_Copy)(Sub(c)
                                         ' PickFile is queued before cmdFile opens the dialog,
                                         ' because that click does not return while the dialog is
                                         ' open.
                                         PickFile(codes)
                                         c.cmdFile.PerformClick()
                                         c.CmdSave_Click(Nothing, Nothing)
                                     End Sub)
               f.cmdFile.PerformClick()
               Assert.Equal(3, f.DGW.RowCount)
               PickFile(pic)
               Raise(f.PicBox, "OnDoubleClick")
               Dim until = Now.AddSeconds(10)
               ' The picture appears only after the file dialog is answered, so messages are
               ' pumped until an image is set or 10 seconds pass.
               Do While f.PicBox.Image Is Nothing AndAlso Now < until
                   Application.DoEvents()
               Loop
               ' The working table's name is read before saving, because after the save, querying
               ' it must throw.
               tmp = TempTable(f)
               f.CmdSave_Click(Nothing, Nothing)
               ' A successful save sets DialogResult to Yes.
               Assert.Equal(DialogResult.Yes, f.DialogResult)
               f.Close()
           End Sub)
        Assert.Equal({"2", picked, "1499/12/29", "42", "1"}, {"Code_MS", "Date_Start", "Date_End", "NUM_E", "Code_M_Noe"}.Select(Function(c) Sql("Select " & c & " From M_Ejare Where Code_E = 1").ToString))
        ' The date condition checks that every saved board carries a date; the sum of 6 means
        ' boards 1, 2 and 3.
        Assert.Equal(6L, CLng(Sql("Select Sum(Code_T) From M_Ejare_D Where Code_E = 1 And Date_TJ <> ''")))
        Assert.Equal(3L, CLng(Sql("Select count(*) From M_Ejare_D")))
        Assert.Equal(1L, CLng(Sql("Select count(*) From M_Ejare Where PIC Is Not Null")))
        Assert.ThrowsAny(Of Exception)(Sub() Sql("Select count(*) From " & tmp))
        Assert.Empty(Errors)
    End Sub

    ''' <summary>Editing loads fields, boards and picture; saving replaces the boards and a new code takes them along.</summary>
    <Fact>
    Public Sub EditOrderReplacesBoardsAndMovesThemWithTheCode()
        NewDatabase()
        Login()
        Boards("Acme")
        Dim loaded As String = Nothing
        Ui(Sub()
               ' Items starts the form with boards 1 and 2, which reload as two rows when the
               ' order is edited.
               Dim f As New frm_M_Ejare With {.Items = {1L, 2L}}
               f.Show()
               f.M_Moshtary.z_ID = "1"
               f.txtNUM.Text = "5"
               ' An image is assigned so the saved order has a non-null PIC, which the reload then
               ' shows.
               f.PicBox.Image = New Bitmap(10, 10)
               f.CmdSave_Click(Nothing, Nothing)
               f.Close()
               ' TableCode = 1 opens the saved order 1 for editing.
               Dim g As New frm_M_Ejare With {.TableCode = 1}
               g.Show()
               ' Joins the customer, type, number, board row count and whether a picture exists;
               ' the expected value is "Acme|Billboard|5|2|True".
               loaded = g.M_Moshtary.z_Text & "|" & g.Z_Select1.z_Text & "|" & g.txtNUM.Text & "|" & g.DGW.RowCount & "|" & (g.PicBox.Image IsNot Nothing)
               ' A code that another order has is refused, and the order keeps its boards.
               Sql("Insert into M_Ejare (Code_E,Date_E,Serial,Code_MS,Date_Start,Date_End,Num_E,Matn,Code_User,Code_M_Noe,BGN) values(8,'1405/01/01','',1,'1405/01/01','1405/02/01',1,'',1,1,1)")
               g.txtCode.Text = "8"
               ' Code 8 belongs to another order, so the save is refused with one error and both
               ' boards stay under code 1.
               g.CmdSave_Click(Nothing, Nothing)
               Assert.Equal(2L, CLng(Sql("Select count(*) From M_Ejare_D Where Code_E = 1")))
               Assert.Single(Errors)
               Errors.Clear()
               Sql("Delete From M_Ejare Where Code_E = 8")
               ' One board row is removed, and saving under code 9 moves the order and its one
               ' remaining board to 9.
               g.CmdSDelete_Click(Nothing, Nothing)
               g.txtCode.Text = "9"
               g.CmdSave_Click(Nothing, Nothing)
               g.Close()
           End Sub)
        Assert.Equal("Acme|Billboard|5|2|True", loaded)
        Assert.Equal(9L, CLng(Sql("Select Code_E From M_Ejare")))
        Assert.Equal(1L, CLng(Sql("Select count(*) From M_Ejare_D")))
        Assert.Equal(9L, CLng(Sql("Select Code_E From M_Ejare_D")))
        Assert.Equal(1L, CLng(Sql("Select count(*) From M_Ejare Where PIC Is Not Null")))
        Assert.Empty(Errors)
    End Sub

    ''' <summary>
    ''' The order's checks, each saving nothing: empty code, customer, type or request number, and
    ''' an end date before the start (its message); an equal end and start passes.
    ''' </summary>
    <Fact>
    Public Sub OrderChecksRefuseEmptyFieldsAndEndBeforeStart()
        NewDatabase()
        Login()
        Boards("Acme")
        Ui(Sub()
               Dim f As New frm_M_Ejare
               f.Show()
               ' Each refused call checks that the save attempt left M_Ejare empty.
               Dim refused = Sub()
                                 f.CmdSave_Click(Nothing, Nothing)
                                 Assert.Equal(0L, CLng(Sql("Select count(*) From M_Ejare")))
                             End Sub
               ' Each step fills one more field, so each refusal comes from the next missing one:
               ' code, customer, type, dates and request number.
               f.txtCode.Clear() : refused()
               f.txtCode.Text = "1" : refused()
               f.M_Moshtary.z_ID = "1" : refused()
               f.Z_Select1.z_ID = "1" : refused()
               ' An end one day before the start is refused with the date message, which must
               ' appear exactly once. Equal dates pass that check.
               f.Z_Date2.z_Text = "1405/10/10" : f.Z_Date3.z_Text = "1405/10/09" : refused()
               f.Z_Date3.z_Text = "1405/10/10" : refused()
               f.txtNUM.Text = "3"
               ' With every field filled, this save stores the single order.
               f.CmdSave_Click(Nothing, Nothing)
               f.Close()
           End Sub)
        Assert.Single(Messages, Function(m) m = "لطفا تاريخ صحيح را وارد نماييد")
        Assert.Equal(1L, CLng(Sql("Select count(*) From M_Ejare")))
        Assert.Empty(Errors)
    End Sub

    ''' <summary>
    ''' Board rows: frm_M_Sabt refuses a board listed already; frm_M_Copy (from the clipboard) skips
    ''' codes not in M_Tablo and refuses the save if one is listed; a row is deleted after asking.
    ''' </summary>
    <Fact>
    Public Sub BoardRowsRefuseBoardsListedAndSkipUnknownCodes()
        NewDatabase()
        Login()
        Boards("Acme")
        Dim texts As New List(Of String)
        Dim copied As Integer
        Ui(Sub()
               Dim f As New frm_M_Ejare
               f.Show()
               Answer(Of frm_M_Sabt)(Sub(s)
                                         s.Z_S_Kala.z_ID = "1"
                                         s.CmdSave_Click(Nothing, Nothing)
                                         ' The duplicate's message box opens above the modal
                                         ' frm_M_Sabt, so InnerMsg is queued before the second
                                         ' save of board 1.
                                         InnerMsg(texts)
                                         s.Z_S_Kala.z_ID = "1"
                                         s.CmdSave_Click(Nothing, Nothing)
                                         s.Close()
                                     End Sub)
               f.CmdSNew_Click(Nothing, Nothing)
               Assert.Equal(1, f.DGW.RowCount)
               ' Editing that row keeps its board and saves the new date.
               Answer(Of frm_M_Sabt)(Sub(s)
                                         s.Z_Date1.z_Text = "1405/02/02"
                                         s.CmdSave_Click(Nothing, Nothing)
                                         s.Close()
                                     End Sub)
               ' Opens frm_M_Sabt on the only working-table row through its ID_FF, and the answer
               ' queued above changes that row's date.
               Dim edit As New frm_M_Sabt With {.TableCode = CStr(Sql("Select ID_FF From " & TempTable(f))), .TableName = TempTable(f), .Meform = f}
               edit.ShowDialog(f)
               Assert.Equal("1405/02/02", Sql("Select Date_TJ From " & TempTable(f)))
               ' Code 99 is not in M_Tablo and is skipped, leaving 2 rows. Code 1 is already
               ' listed, so the save is refused with the duplicate message and the order keeps 1
               ' row.
               Clipboard.SetText("1" & vbCrLf & "3" & vbCrLf & "99")
               Answer(Of frm_M_Copy)(Sub(c)
                                         c.cmdMemory.PerformClick()
                                         copied = c.DGW.RowCount
                                         InnerMsg(texts)
                                         c.CmdSave_Click(Nothing, Nothing)
                                         c.Close()
                                     End Sub)
               f.cmdFile.PerformClick()
               Assert.Equal(1, f.DGW.RowCount)
               ' Deleting the one row leaves the grid empty, with no error recorded.
               f.CmdSDelete_Click(Nothing, Nothing)
               Assert.Equal(0, f.DGW.RowCount)
               f.Close()
           End Sub)
        Assert.Equal(2, copied)
        Assert.Equal({Taken, Taken}, texts)
        Assert.Empty(Errors)
    End Sub

End Class
