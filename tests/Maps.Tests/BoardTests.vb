Imports System.Reflection

''' <summary>
''' Issue 8: the boards list, the board form (also from the map's "new board"), the lookups through
''' frm_Select and frm_New_Select, archive through frm_M_BGN, and the list's Excel export.
''' </summary>
Public Class BoardTests

    Private Const InUse As String = "اين داده مورد استفاده قرار گرفته و قابل پاك كردن نمي باشد."
    Private Const Duplicate As String = "اين كد تكراري است لطفا كد ديگري انتخاب نمائيد."

    ''' <summary>
    ''' As TestEnv.Answer; TestEnv answers only the first modal window open, so a message or error
    ''' window opened over the answered one is recorded and closed here the same way.
    ''' </summary>
    Private Sub Reply(Of T As Form)(ByVal act As Action(Of T))
        Answer(Of T)(Sub(f)
                         Dim over As New Timer With {.Interval = 50}
                         AddHandler over.Tick, Sub()
                                                   Dim top = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(o) o.Visible AndAlso o.Modal AndAlso o IsNot f AndAlso o.DialogResult = DialogResult.None)
                                                   If TypeOf top Is frm_ST_MsgBox Then
                                                       Messages.Add(CType(top, frm_ST_MsgBox).Label1.Text)
                                                       CType(top, frm_ST_MsgBox).CmdOk_Click(Nothing, Nothing)
                                                   ElseIf TypeOf top Is frm_ST_Err Then
                                                       Errors.Add(ErrTXT & " | " & ErrObJ.Description)
                                                       top.DialogResult = DialogResult.OK
                                                   End If
                                               End Sub
                         over.Start()
                         Try
                             act(f)
                         Finally
                             over.Dispose()
                         End Try
                     End Sub)
    End Sub

    ''' <summary>The boards list as the menu opens it, shown but not modal so its buttons can be pressed.</summary>
    Private Function BoardList() As frm_MSH
        Dim list As New frm_MSH With {.Main_Noe = Zen_Noe_Form.Tablo}
        list.Show()
        Return list
    End Function

    Private Function Codes(ByVal g As DataGridView) As String()
        Return g.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells(1).Value.ToString).ToArray
    End Function

    ''' <summary>A lookup row through frm_New_Select as frm_Select's New opens it (a type gets a colour).</summary>
    Private Sub AddLookup(ByVal table As String, ByVal name As String, Optional ByVal colour As Integer = -65536)
        Reply(Of frm_New_Select)(Sub(n)
                                      n.TextBox2.Text = name
                                      If n.Button1.Visible Then n.Button1.BackColor = Color.FromArgb(colour)
                                      n.CmdSave_Click(Nothing, Nothing)
                                  End Sub)
        Dim f As New frm_New_Select With {.Name_Fild = table, .Name_ID = "Code_" & table, .Name_Name = "Name_" & table, .me_Caption = table}
        f.ShowDialog()
    End Sub

    ''' <summary>Types t1 (red) and t2 (blue), one owner, region and street.</summary>
    Private Sub AddLookups()
        AddLookup("M_Noe", "t1") : AddLookup("M_Noe", "t2", Color.Blue.ToArgb)
        AddLookup("M_Malek", "o1") : AddLookup("M_Mantaghe", "r1") : AddLookup("M_ADD", "s1")
    End Sub

    Private Sub Fill(ByVal t As frm_M_Tablo, ByVal type As Integer, ByVal text As String)
        t.Z_Select1.z_ID = type : t.Z_Select2.z_ID = 1 : t.Z_Select3.z_ID = 1 : t.Z_Select4.z_ID = 1
        t.txtMatn.Text = text : t.txt_Tol.Text = "500" : t.txt_Arz.Text = "400"
    End Sub

    ''' <summary>A board through frm_M_Tablo, its code the one proposed.</summary>
    Private Sub AddBoard(ByVal type As Integer, ByVal text As String)
        Reply(Of frm_M_Tablo)(Sub(t)
                                   Fill(t, type, text)
                                   t.CmdSave_Click(Nothing, Nothing)
                               End Sub)
        MDL_Form_Load(Nothing, New frm_M_Tablo)
    End Sub

    Private Function Board(ByVal code As Integer) As String
        Return String.Join("|", From c In {"Code_T", "Code_M_Noe", "Code_M_Malek", "Code_M_Mantaghe", "Code_M_ADD", "Matn", "Tol", "Arz", "BGN"}
                                Select Sql("Select " & c & " From M_Tablo Where Code_T = " & code))
    End Function

    ''' <summary>The main window as the program reaches it (its default instance), loaded for the check.</summary>
    Private Sub WithMain(ByVal check As Action(Of MdiMainForm))
        Dim m = Global.Maps.My.MyProject.Forms.MdiMainForm
        Try
            m.Show()
            check(m)
        Finally
            m.Close()
        End Try
    End Sub

    Private Function Markers(ByVal m As MdiMainForm) As String()
        Return m.MAP.Controls.Cast(Of Control).Where(Function(c) c.Name.StartsWith("TOCX_") AndAlso c.Visible).
            Select(Function(c) c.Name).OrderBy(Function(n) n).ToArray
    End Function

    <Fact>
    Public Sub BoardsListSearchesAddsEditsDeletesAndArchives()
        NewDatabase()
        Login()
        Dim shown As Object = Nothing
        Ui(Sub()
               AddLookups()
               AddBoard(1, "park") : AddBoard(2, "bridge")
               Dim list = BoardList()
               Assert.Equal({"1", "2"}, Codes(list.DGW))
               Assert.Equal({"1", "1", "t1", "o1", "r1", "s1", "park", "فعال"},
                            list.DGW.Rows(0).Cells.Cast(Of DataGridViewCell).Select(Function(c) c.Value.ToString))
               ' Search by the type column, then all again.
               list.ComboBox1.SelectedIndex = 1
               list.TextBox1.Text = "t2"
               list.CmdFind_Click(Nothing, Nothing)
               Assert.Equal({"2"}, Codes(list.DGW))
               list.TextBox1.Text = ""
               list.CmdFind_Click(Nothing, Nothing)
               ' New and Edit open the board form and reload the list.
               Reply(Of frm_M_Tablo)(Sub(t)
                                          Fill(t, 1, "new")
                                          t.CmdSave_Click(Nothing, Nothing)
                                      End Sub)
               list.CmdNew_Click(Nothing, Nothing)
               Assert.Equal({"1", "2", "3"}, Codes(list.DGW))
               list.DGW.CurrentCell = list.DGW.Rows(1).Cells(1)
               Reply(Of frm_M_Tablo)(Sub(t)
                                          t.txtMatn.Text = "edited"
                                          t.CmdSave_Click(Nothing, Nothing)
                                      End Sub)
               list.CmdEdit_Click(Nothing, Nothing)
               Assert.Equal("edited", list.DGW.Rows(1).Cells(6).Value)
               ' Delete asks, then deletes.
               list.DGW.CurrentCell = list.DGW.Rows(2).Cells(1)
               list.cmdDelet_Click(Nothing, Nothing)
               Assert.Equal("آيا مايل به حذف كد 3 هستيد", Messages.Last)
               Assert.Equal({"1", "2"}, Codes(list.DGW))
               ' Archive: frm_M_BGN shows the board's state and sets the one picked from M_BGN.
               list.DGW.CurrentCell = list.DGW.Rows(1).Cells(1)
               Reply(Of frm_M_BGN)(Sub(b)
                                        shown = b.Z_S_BGN.z_ID & " " & b.Z_S_BGN.z_Text
                                        b.Z_S_BGN.z_ID = 2
                                        b.CmdSave_Click(Nothing, Nothing)
                                    End Sub)
               list.cmdBGN.PerformClick()
               Assert.Equal("جمع آوري", list.DGW.Rows(1).Cells(7).Value)
               list.Close()
               ' An archived board leaves the map.
               WithMain(Sub(m) Assert.Equal({"TOCX_1"}, Markers(m)))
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
        Ui(Sub()
               AddLookups()
               AddBoard(2, "park")
               Reply(Of frm_M_Tablo)(Sub(t)
                                          seen.Add(t.txtCode.Text & " " & t.txt_Tol.Text & " " & t.txt_Arz.Text)
                                          Fill(t, 1, "it's new")
                                          t.CmdSave_Click(Nothing, Nothing)
                                      End Sub)
               Assert.Equal(DialogResult.Yes, MDL_Form_Load(Nothing, New frm_M_Tablo))
               ' Edit loads the board; saving without a new code keeps it.
               Reply(Of frm_M_Tablo)(Sub(t)
                                          seen.Add(t.txtCode.Text & " " & t.Z_Select1.z_Text & " " & t.txtMatn.Text & " " & t.txt_Tol.Text)
                                          t.txt_Tol.Text = "650"
                                          t.CmdSave_Click(Nothing, Nothing)
                                      End Sub)
               MDL_Form_Load(Nothing, New frm_M_Tablo, 1)
               ' A new code renumbers the same row.
               Reply(Of frm_M_Tablo)(Sub(t)
                                          t.txtCode.Text = "7"
                                          t.CmdSave_Click(Nothing, Nothing)
                                      End Sub)
               MDL_Form_Load(Nothing, New frm_M_Tablo, 1)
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
        Dim results As New List(Of String)
        Ui(Sub()
               AddLookups()
               Dim empties As Action(Of frm_M_Tablo)() = {
                   Sub(t) t.txtCode.Text = "", Sub(t) t.txt_Tol.Text = "", Sub(t) t.txt_Arz.Text = "0",
                   Sub(t) t.Z_Select1.Clear(), Sub(t) t.Z_Select2.Clear(), Sub(t) t.Z_Select3.Clear(),
                   Sub(t) t.Z_Select4.z_ID = 9}
               For Each empty In empties
                   Reply(Of frm_M_Tablo)(Sub(t)
                                              Fill(t, 1, "")
                                              empty(t)
                                              t.CmdSave_Click(Nothing, Nothing)
                                              results.Add(t.DialogResult.ToString)
                                              t.Close()
                                          End Sub)
                   MDL_Form_Load(Nothing, New frm_M_Tablo)
               Next
               Assert.Equal(0, CInt(Sql("Select count(*) From M_Tablo")))
               AddBoard(1, "")
               Reply(Of frm_M_Tablo)(Sub(t)
                                          Fill(t, 1, "")
                                          t.txtCode.Text = "1"
                                          t.CmdSave_Click(Nothing, Nothing)
                                          results.Add(t.DialogResult.ToString)
                                          t.Close()
                                      End Sub)
               MDL_Form_Load(Nothing, New frm_M_Tablo)
           End Sub)
        Assert.Equal(Enumerable.Repeat("None", 8), results)
        Assert.Equal(1, CInt(Sql("Select count(*) From M_Tablo")))
        Assert.Equal(Duplicate, Errors.Single.Split("|"c)(0).Trim)
    End Sub

    <Fact>
    Public Sub RowsInUseAreNeitherDeletedNorRenumbered()
        NewDatabase()
        Login()
        Ui(Sub()
               AddLookups()
               AddBoard(1, "")
               Sql("Insert into M_Moshtary(Code_MS,Name_MS) values(1,'c')")
               Sql("Insert into M_Ejare(Code_E,Date_E,Code_MS,Date_Start,Date_End,Code_M_Noe) values(1,'1390/01/01',1,'1390/01/01','1390/02/01',2)")
               Sql("Insert into M_Ejare_D(Code_E,Code_T,Date_TJ) values(1,1,'1390/01/01')")
               ' The boards list refuses to delete a board in an order.
               Dim list = BoardList()
               list.cmdDelet_Click(Nothing, Nothing)
               Assert.Equal({"1"}, Codes(list.DGW))
               list.Close()
               ' frm_Select refuses to delete a type used by a board, and one used by an order.
               Dim t As New frm_M_Tablo
               t.Show()
               Reply(Of frm_Select)(Sub(s)
                                         s.cmdDelet_Click(Nothing, Nothing)
                                         s.DGW.CurrentCell = s.DGW.Rows(1).Cells(1)
                                         s.cmdDelet_Click(Nothing, Nothing)
                                         s.Close()
                                     End Sub)
               t.Z_Select1.CmdSelect_Click(Nothing, Nothing)
               t.Close()
               ' Renumbering a board in an order is refused.
               Reply(Of frm_M_Tablo)(Sub(b)
                                          b.txtCode.Text = "5"
                                          b.CmdSave_Click(Nothing, Nothing)
                                          b.Close()
                                      End Sub)
               MDL_Form_Load(Nothing, New frm_M_Tablo, 1)
           End Sub)
        Assert.Equal({InUse, InUse, InUse, "اين داده مورد استفاده قرار گرفته و كد قابل اصلاح نمي باشد."},
                     Errors.Select(Function(e) e.Split("|"c)(0).Trim))
        Assert.Equal("1|1|1|1|1||500|400|1", Board(1))
        Assert.Equal(2, CInt(Sql("Select count(*) From M_Noe")))
    End Sub

    <Fact>
    Public Sub NewBoardFromTheMapTakesThePointerPosition()
        NewDatabase()
        Login()
        Dim xy As String = Nothing, expected As String = Nothing
        Ui(Sub()
               AddLookups()
               WithMain(Sub(m)
                            ' The pointer moves over the map (its status bar follows), then the map's menu item.
                            GetType(Ocx_ImageControl).GetMethod("DrawingBoard1_MouseMove", BindingFlags.NonPublic Or BindingFlags.Instance).
                                Invoke(m.MAP, {m.MAP, New MouseEventArgs(MouseButtons.None, 0, 200, 150, 0)})
                            expected = (m.MAP.Origin.X + Math.Round(200 / m.MAP.ZoomFactor)) & " " & (m.MAP.Origin.Y + Math.Round(150 / m.MAP.ZoomFactor))
                            Reply(Of frm_M_Tablo)(Sub(t)
                                                       xy = t.txt_Tol.Text & " " & t.txt_Arz.Text
                                                       t.Z_Select1.z_ID = 1 : t.Z_Select2.z_ID = 1 : t.Z_Select3.z_ID = 1 : t.Z_Select4.z_ID = 1
                                                       t.CmdSave_Click(Nothing, Nothing)
                                                   End Sub)
                            m.MAP.تابلوجديدToolStripMenuItem.PerformClick()
                            ' Refresh puts its marker on the map in its type's colour.
                            m.MAP.SMA_Tablo("")
                            Assert.Equal({"TOCX_1"}, Markers(m))
                            Assert.Equal(Color.Red.ToArgb, CType(m.MAP.Controls("TOCX_1"), Ocx_Tablo).Z_Color.ToArgb)
                        End Sub)
           End Sub)
        Assert.Empty(Errors)
        Assert.Equal(expected, xy)
        Assert.Equal("1|1|1|1|1||" & expected.Replace(" ", "|") & "|1", Board(1))
    End Sub

    <Fact>
    Public Sub LookupsArePickedAddedEditedAndDeletedThroughFrmSelect()
        NewDatabase()
        Login()
        Dim seen As New List(Of String)
        Ui(Sub()
               Dim t As New frm_M_Tablo
               t.Show()
               Reply(Of frm_Select)(Sub(s)
                                         ' A type needs its colour.
                                         Reply(Of frm_New_Select)(Sub(n)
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
                                         s.TextBox1.Text = "pan"
                                         seen.Add(String.Join(",", Codes(s.DGW)))
                                         s.CmdSelect_Click(Nothing, Nothing)
                                     End Sub)
               t.Z_Select1.CmdSelect_Click(Nothing, Nothing)
               seen.Add(t.Z_Select1.z_ID & " " & t.Z_Select1.z_Text)
               Reply(Of frm_Select)(Sub(s)
                                         Reply(Of frm_New_Select)(Sub(n)
                                                                       seen.Add(n.TextBox1.Text & " " & n.TextBox2.Text & " " & n.Button1.BackColor.ToArgb)
                                                                       n.TextBox2.Text = "Billboard L"
                                                                       n.Button1.BackColor = Color.Green
                                                                       n.CmdSave_Click(Nothing, Nothing)
                                                                   End Sub)
                                         s.CmdEdit_Click(Nothing, Nothing)
                                         s.DGW.CurrentCell = s.DGW.Rows(1).Cells(1)
                                         s.cmdDelet_Click(Nothing, Nothing)
                                         seen.Add(String.Join(",", s.DGW.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells(2).Value)))
                                         s.CmdExit_Click(Nothing, Nothing)
                                     End Sub)
               t.Z_Select1.CmdSelect_Click(Nothing, Nothing)
               seen.Add(t.Z_Select1.z_ID & " " & t.Z_Select1.z_Text)
               ' A code typed in the box fills the name when the box is left.
               t.Z_Select1.TextBox1.Focus()
               t.Z_Select1.TextBox1.Text = "1"
               t.txtMatn.Focus()
               seen.Add(t.Z_Select1.z_Text)
               t.Close()
           End Sub)
        Assert.Empty(Errors)
        Assert.Equal({"1", "None", "2", "2 Panel", "1 Billboard " & Color.Red.ToArgb, "Billboard L", "2 Panel", "Billboard L"}, seen)
        Assert.Equal({"لطفا رنگ نوع تابلو را مشخص نماييد", "آيا مايل به حذف كد 2 هستيد"}, Messages)
        Assert.Equal(Color.Green.ToArgb, CInt(Sql("Select BackColor From M_Noe Where Code_M_Noe = 1")))
        Assert.Equal(1, CInt(Sql("Select count(*) From M_Noe")))
    End Sub

    <Fact>
    Public Sub EnterInTheLookupGridPicksTheHighlightedRow()
        NewDatabase()
        Login()
        Dim picked As Long
        Ui(Sub()
               AddLookups()
               Dim t As New frm_M_Tablo
               t.Show()
               Reply(Of frm_Select)(Sub(s)
                                         s.DGW.Focus()
                                         Dim keyDown = GetType(Control).GetMethod("OnKeyDown", BindingFlags.NonPublic Or BindingFlags.Instance)
                                         Dim keyPress = GetType(Control).GetMethod("OnKeyPress", BindingFlags.NonPublic Or BindingFlags.Instance)
                                         keyDown.Invoke(s.DGW, {New KeyEventArgs(Keys.Enter)})
                                         keyPress.Invoke(s.DGW, {New KeyPressEventArgs(Chr(13))})
                                     End Sub)
               t.Z_Select1.CmdSelect_Click(Nothing, Nothing)
               picked = Code_Select
               t.Close()
           End Sub)
        Assert.Empty(Errors)
        Assert.Equal(1, picked)
    End Sub

    ''' <summary>Answers the file dialog with a name and Save, and Mono's "create it?" question with OK.</summary>
    Private Sub SaveAs(ByVal file As String)
        Answer(Of Form)(Sub(f)
                            Dim ok As New Timer With {.Interval = 50}
                            AddHandler ok.Tick, Sub()
                                                    For Each q In Application.OpenForms.Cast(Of Form).Where(Function(o) o IsNot f AndAlso o.Visible AndAlso o.Modal).ToList
                                                        q.Controls.OfType(Of Button).FirstOrDefault(Function(b) b.Text = "OK")?.PerformClick()
                                                    Next
                                                End Sub
                            ok.Start()
                            f.Controls.OfType(Of ComboBox).Single(Function(c) c.Text = "Export.xls").Text = file
                            f.Controls.OfType(Of Button).Single(Function(b) b.Text = "Save").PerformClick()
                            ok.Dispose()
                        End Sub)
    End Sub

    <Fact>
    Public Sub ExportWritesTheGridToTheChosenFile()
        NewDatabase()
        Login()
        Dim file = IO.Path.Combine(NewFolder(), "boards.xls")
        Dim export = GetType(frm_MSH).GetMethod("PictureBox1_Click", BindingFlags.NonPublic Or BindingFlags.Instance)
        Ui(Sub()
               AddLookups()
               AddBoard(1, "a<b")
               Dim list = BoardList()
               SaveAs(file)
               export.Invoke(list, {list.PictureBox1, EventArgs.Empty})
               list.Close()
           End Sub)
        Assert.Empty(Errors)
        Assert.Equal("ذخيره شد", Messages.Last)
        Dim xml = XDocument.Load(file)
        Dim ss As XNamespace = "urn:schemas-microsoft-com:office:spreadsheet"
        Assert.Equal({"1|1|t1|o1|r1|s1|a<b|فعال"},
                     xml.Descendants(ss + "Row").Select(Function(r) String.Join("|", r.Elements.Select(Function(c) c.Value))))
        ' Cancel writes nothing and says nothing.
        IO.File.Delete(file)
        Messages.Clear()
        Ui(Sub()
               Dim list = BoardList()
               Answer(Of Form)(Sub(f) f.Controls.OfType(Of Button).Single(Function(b) b.Text = "Cancel").PerformClick())
               export.Invoke(list, {list.PictureBox1, EventArgs.Empty})
               list.Close()
           End Sub)
        Assert.Empty(Messages)
        Assert.False(IO.File.Exists(file))
    End Sub

    <Fact>
    Public Sub ExportWritesEmptyCellsOfAList()
        NewDatabase()
        Login()
        Dim file = IO.Path.Combine(NewFolder(), "customers.xls")
        Sql("Insert into M_Moshtary(Code_MS,Name_MS) values(1,'c')")
        Ui(Sub()
               Dim list As New frm_MSH With {.Main_Noe = Zen_Noe_Form.Moshtary}
               list.Show()
               SaveAs(file)
               MDL_Excell_Fill_Data(list.DGW)
               list.Close()
           End Sub)
        Assert.Empty(Errors)
        Assert.Contains("<Row><Cell><Data ss:Type=""Number"">1</Data></Cell><Cell><Data ss:Type=""Number"">1</Data></Cell><Cell><Data ss:Type=""String"">c</Data></Cell><Cell><Data ss:Type=""String""></Data></Cell>", IO.File.ReadAllText(file))
    End Sub

End Class
