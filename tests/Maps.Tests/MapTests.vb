''' <summary>The map's markers, zoom and pan, filter and reservations, board panel and orders chosen on it.</summary>
Public Class MapTests

    ''' <summary>Two types (red, blue), an owner, two regions, a street, a customer and three boards.</summary>
    Private Shared Sub Boards()
        Sql("Insert into M_Noe values(1,'Billboard'," & Color.Red.ToArgb & ");Insert into M_Noe values(2,'Banner'," & Color.Blue.ToArgb & ");" &
            "Insert into M_Malek values(1,'City');Insert into M_Mantaghe values(1,'North');Insert into M_Mantaghe values(2,'South');" &
            "Insert into M_ADD values(1,'Main St');Insert into M_Moshtary values(1,'Acme','Ali','','','',1);" &
            "Insert into M_Tablo values(1,1,1,1,1,'Board one',400,300,1,1);Insert into M_Tablo values(2,2,1,2,1,'Board two',900,700,1,1);" &
            "Insert into M_Tablo values(3,1,1,1,1,'Board three',1200,400,1,1)")
    End Sub

    ''' <summary>The main window as the program shows it: its default instance, with Map.dll in the current folder.</summary>
    Private Shared Function Main() As MdiMainForm
        ' Sets the current folder to BinDir so the main form can find Map.dll there.
        Environment.CurrentDirectory = BinDir
        ' Disposing a default instance whose handle exists makes the next access to
        ' My.Forms.MdiMainForm create a fresh form, so each test starts from a new main window.
        If Maps.My.MyProject.Forms.MdiMainForm.IsHandleCreated Then Maps.My.MyProject.Forms.MdiMainForm.Dispose()
        Dim f = Maps.My.MyProject.Forms.MdiMainForm
        f.Show()
        Return f
    End Function

    Private Shared Function Marker(ByVal f As MdiMainForm, ByVal code As Long) As Ocx_Tablo
        Return CType(f.MAP.Controls("TOCX_" & code), Ocx_Tablo)
    End Function

    Private Shared Sub DoubleClick(ByVal f As MdiMainForm, ByVal ParamArray codes() As Long)
        For Each c In codes
            ' The double-click is raised on the marker's ShapeContainer1, the surface that takes
            ' the marker's mouse events.
            Raise(Marker(f, c).ShapeContainer1, "OnDoubleClick")
        Next
    End Sub

    ''' <summary>Save on the "register request" tab; the order form opened with the chosen boards is filled and saved.</summary>
    Private Shared Sub SaveOrder(ByVal f As MdiMainForm, Optional ByVal pic As Image = Nothing)
        Answer(Of frm_M_Ejare)(Sub(o)
                                   o.M_Moshtary.z_ID = "1"
                                   o.Z_Select1.z_ID = 1
                                   o.txtNUM.Text = "5"
                                   o.txtSharh.Text = "Order one"
                                   o.Z_Date3.z_Text = "1499/12/29"
                                   o.PicBox.Image = pic
                                   o.CmdSave_Click(Nothing, Nothing)
                               End Sub)
        f.CmdSave.PerformClick()
    End Sub

    ''' <summary>An order for these boards, chosen on the map as a user does.</summary>
    Private Shared Sub OrderOnMap(ByVal f As MdiMainForm, ByVal pic As Image, ByVal ParamArray codes() As Long)
        ' Tab 1 is the request tab: CmdNew starts a selection and double-clicks add boards to it.
        ' Tab 0 is selected again afterwards for the filter checks.
        f.TabControl1.SelectTab(1)
        f.CmdNew.PerformClick()
        DoubleClick(f, codes)
        SaveOrder(f, pic)
        f.TabControl1.SelectTab(0)
    End Sub

    Private Shared Function Rows(ByVal query As String) As String
        Dim r As New List(Of String)
        Ui(Sub()
               ' Runs the query on the UI thread over the shared Con connection and keeps only the
               ' first column. No rows gives an empty string.
               Using cmd As New SqlClient.SqlCommand(query, Con), rd = cmd.ExecuteReader()
                   While rd.Read()
                       r.Add(rd(0).ToString)
                   End While
               End Using
           End Sub)
        Return String.Join(",", r)
    End Function

    <Fact>
    Public Sub MarkersShowActiveBoardsInTheirTypeColourAndRefreshReloadsThem()
        NewDatabase()
        Login()
        Boards()
        Ui(Sub()
               Dim f = Main()
               ' z is the zoom the map opens with. A marker's pixel position is its map coordinate
               ' times z while the origin is at zero.
               Dim z = f.MAP.ZoomFactor
               Assert.Equal(CInt(400 * z), Marker(f, 1).Left)
               Assert.Equal(CInt(700 * z), Marker(f, 2).Top)
               Assert.Equal(Color.Red.ToArgb, Marker(f, 1).Z_Color.ToArgb)
               Assert.Equal(Color.Blue.ToArgb, Marker(f, 2).Z_Color.ToArgb)
               Assert.Equal(Ocx_Tablo.Noe_Select.Khali, Marker(f, 3).Z_ISSelect)
               ' An archived board leaves the map and a new one comes on it at the next refresh.
               Sql("Update M_Tablo Set BGN = 2 Where Code_T = 3;Insert into M_Tablo values(4,2,1,2,1,'Board four',100,1100,1,1)")
               Dim old = Marker(f, 1)
               f.cmdRefresh.PerformClick()
               Assert.True(old.IsDisposed)
               Assert.Null(Marker(f, 3))
               Assert.Equal(CInt(1100 * z), Marker(f, 4).Top)
               Assert.Empty(Errors)
               f.Dispose()
           End Sub)
    End Sub

    <Fact>
    Public Sub ZoomAndPanMoveTheMarkersAndTheStatusBarFollowsTheMouse()
        NewDatabase()
        Login()
        Boards()
        Ui(Sub()
               Dim f = Main()
               Dim fit = f.MAP.ZoomFactor
               ' Each Add multiplies the zoom by 1.25, so three presses give fit × 1.953125. One
               ' Subtract divides by 1.25 again.
               For i = 1 To 3
                   Raise(f, "OnKeyDown", New KeyEventArgs(Keys.Add))
               Next
               Assert.Equal(fit * 1.25 ^ 3, f.MAP.ZoomFactor, 6)
               Raise(f, "OnKeyDown", New KeyEventArgs(Keys.Subtract))
               Assert.Equal(fit * 1.25 ^ 2, f.MAP.ZoomFactor, 6)
               Raise(f, "OnKeyDown", New KeyEventArgs(Keys.Z))
               Assert.False(f.MAP.PanMode)
               ' Z leaves pan mode off, and Space turns it on.
               Raise(f, "OnKeyDown", New KeyEventArgs(Keys.Space))
               Assert.True(f.MAP.PanMode)
               ' Dragging the picture 60 pixels left and 40 up pans it; the markers go with it.
               Dim board = f.MAP.DrawingBoard1, o = f.MAP.Origin, z = f.MAP.ZoomFactor
               ' Dragging from (200,200) to (140,160) moves the picture 60 pixels left and 40 up.
               ' The origin moves by those amounts divided by the zoom and rounded; for example,
               ' at zoom 0.5 Origin.X grows by 120.
               Raise(board, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 200, 200, 0))
               Raise(board, "OnMouseMove", New MouseEventArgs(MouseButtons.Left, 0, 140, 160, 0))
               Raise(board, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, 140, 160, 0))
               Assert.Equal(o.X + CInt(Math.Round(60 / z)), f.MAP.Origin.X)
               Assert.Equal(o.Y + CInt(Math.Round(40 / z)), f.MAP.Origin.Y)
               ' Markers are repositioned as (map coordinate − origin) × zoom.
               Assert.Equal(CInt((400 - f.MAP.Origin.X) * z), Marker(f, 1).Left)
               Assert.Equal(CInt((700 - f.MAP.Origin.Y) * z), Marker(f, 2).Top)
               ' A move with no button pressed only updates the status bar. The map coordinate
               ' shown is origin + Round(pixel / zoom), and the zoom is shown to four places.
               Raise(board, "OnMouseMove", New MouseEventArgs(MouseButtons.None, 0, 250, 100, 0))
               Assert.Equal("X:" & (f.MAP.Origin.X + Math.Round(250 / z)), f.TSB_X.Text)
               Assert.Equal("Y:" & (f.MAP.Origin.Y + Math.Round(100 / z)), f.TSB_Y.Text)
               Assert.Equal("Zoom:" & Math.Round(z, 4), f.TSB_Z.Text)
               ' X restores the fitted zoom and a zero origin, so markers return to their first
               ' positions.
               Raise(f, "OnKeyDown", New KeyEventArgs(Keys.X))
               Assert.Equal(fit, f.MAP.ZoomFactor, 6)
               Assert.Equal(Point.Empty, f.MAP.Origin)
               Assert.Equal(CInt(400 * fit), Marker(f, 1).Left)
               f.Dispose()
           End Sub)
    End Sub

    <Fact>
    Public Sub FilterHidesBoardsLeftOutAndMarksReservedOnesBlack()
        NewDatabase()
        Login()
        Boards()
        Ui(Sub()
               Dim f = Main()
               ' Board 1 is put in an order on today's date, which the filter then shows as
               ' reserved.
               OrderOnMap(f, Nothing, 1)
               ' Unticking "select all" unticks every region; then North alone is ticked.
               f.CH_L_Mantaghe.SetItemChecked(0, False)
               f.CH_L_Mantaghe.SelectedIndex = 0
               Assert.Equal(0, f.CH_L_Mantaghe.CheckedItems.Count)
               f.CH_L_Mantaghe.SetItemChecked(1, True)
               ' Board 2 is in South and is hidden. Board 1 is reserved and filled black, and
               ' board 3 stays free.
               f.cmdFilter.PerformClick()
               Assert.False(Marker(f, 2).Visible)
               Assert.True(Marker(f, 1).Visible And Marker(f, 3).Visible)
               Assert.Equal(Ocx_Tablo.Noe_Select.Rezerv, Marker(f, 1).Z_ISSelect)
               Assert.Equal(Ocx_Tablo.Noe_Select.Khali, Marker(f, 3).Z_ISSelect)
               Assert.Equal(Color.Black, Marker(f, 1).OvalShape1.FillColor)
               Assert.Empty(Errors)
               f.Dispose()
           End Sub)
    End Sub

    <Fact>
    Public Sub ClickingAMarkerShowsItsPanelAndItsMenuShowsThePictureLarge()
        NewDatabase()
        Login()
        Boards()
        Ui(Sub()
               Dim f = Main()
               OrderOnMap(f, New Bitmap(40, 30), 1, 3)
               Dim m = Marker(f, 1)
               ' Clicking a marker fills the panel with the board's fields and those of its order
               ' on the shown date, with the start date MeDate and the end date from SaveOrder.
               Raise(m.ShapeContainer1, "OnClick")
               Assert.True(f.MAP.TPanel.Visible)
               Assert.Equal({"1", "North", "Main St", "Board one", "Acme", "Order one", MeDate, "1499/12/29"},
                            {f.MAP.TP_Code.Text, f.MAP.TP_Mantaghe.Text, f.MAP.TP_KH.Text, f.MAP.TP_Matn.Text,
                             f.MAP.TP_Name.Text, f.MAP.TP_Ekran.Text, f.MAP.TP_Date1.Text, f.MAP.TP_Date2.Text})
               Assert.Equal(40, f.MAP.TP_PIC.Image.Width)
               ' The marker's menu item shows the main form's TP_PIC holding the same Image
               ' instance. A click on the picture hides it, and leaving the marker hides the
               ' panel.
               m.نمايشتصويربزرگToolStripMenuItem.PerformClick()
               Assert.True(f.TP_PIC.Visible)
               Assert.Same(f.MAP.TP_PIC.Image, f.TP_PIC.Image)
               Raise(f.TP_PIC, "OnClick")
               Assert.False(f.TP_PIC.Visible)
               Raise(m.ShapeContainer1, "OnMouseLeave")
               Assert.False(f.MAP.TPanel.Visible)
               ' A board without an order on that date shows only its own fields.
               Raise(Marker(f, 2).ShapeContainer1, "OnClick")
               Assert.Equal({"2", "South", ""}, {f.MAP.TP_Code.Text, f.MAP.TP_Mantaghe.Text, f.MAP.TP_Name.Text})
               Assert.Null(f.MAP.TP_PIC.Image)
               Assert.Empty(Errors)
               f.Dispose()
           End Sub)
    End Sub

    <Fact>
    Public Sub OrderChosenOnTheMapIsSavedWithItsBoards()
        NewDatabase()
        Login()
        Boards()
        Ui(Sub()
               Dim f = Main()
               f.TabControl1.SelectTab(1)
               f.CmdNew.PerformClick()
               ' Each double-click adds a list entry with the board number and marks the marker as
               ' chosen.
               DoubleClick(f, 1, 3)
               Assert.Equal({"تابلوي شماره 1", "تابلوي شماره 3"}, f.LST_Select.Items.Cast(Of String))
               Assert.Equal(Ocx_Tablo.Noe_Select.Entekhab, Marker(f, 3).Z_ISSelect)
               Dim shown = 0, items = ""
               ' The order form opens with one grid row per chosen board, and its Items hold the
               ' codes 1 and 3.
               Answer(Of frm_M_Ejare)(Sub(o)
                                          shown = o.DGW.RowCount
                                          items = String.Join(",", o.Items)
                                          o.M_Moshtary.z_ID = "1"
                                          o.txtNUM.Text = "5"
                                          o.CmdSave_Click(Nothing, Nothing)
                                      End Sub)
               f.CmdSave.PerformClick()
               Assert.Equal(2, shown)
               Assert.Equal("1,3", items)
               Assert.Equal("1", Rows("Select Code_E From M_Ejare"))
               Assert.Equal("1,3", Rows("Select Code_T From M_Ejare_D Where Code_E = 1 Order By Code_T"))
               ' Every saved board row gets today's MeDate as its Date_TJ.
               Assert.Equal(MeDate, Rows("Select Distinct Date_TJ From M_Ejare_D"))
               ' After saving, the selection list is cleared, CmdNew shows again and the markers
               ' return to free.
               Assert.Equal(0, f.LST_Select.Items.Count)
               Assert.True(f.CmdNew.Visible)
               Assert.Equal(Ocx_Tablo.Noe_Select.Khali, Marker(f, 3).Z_ISSelect)
               Assert.Empty(Errors)
               f.Dispose()
           End Sub)
    End Sub

    <Fact>
    Public Sub EditOnMapWritesTheChangedBoardsBackToTheOrder()
        NewDatabase()
        Login()
        Boards()
        Ui(Sub()
               Dim f = Main()
               ' With no order listed, edit on map does nothing.
               Dim empty As New frm_MSH With {.Main_Noe = Zen_Noe_Form.Ejare}
               empty.Show()
               empty.cmdEMap.PerformClick()
               Assert.Equal(0, f.TabControl1.SelectedIndex)
               empty.Close()
               OrderOnMap(f, Nothing, 1, 3)
               Sql("Update M_Ejare_D Set Date_TJ = '1390/01/05' Where Code_T = 1")
               Answer(Of frm_MSH)(Sub(m) m.cmdEMap.PerformClick())
               f.اجارهتابلوToolStripMenuItem.PerformClick()
               Assert.Equal(1, f.TabControl1.SelectedIndex)
               Assert.Equal({"تابلوي شماره 1", "تابلوي شماره 3"}, f.LST_Select.Items.Cast(Of String))
               ' Double-clicking board 3 removes it and double-clicking board 2 adds it, so the
               ' saved order holds boards 1 and 2.
               DoubleClick(f, 3, 2)
               SaveOrder(f)
               Assert.Equal("1", Rows("Select Code_E From M_Ejare"))
               Assert.Equal("1,2", Rows("Select Code_T From M_Ejare_D Where Code_E = 1 Order By Code_T"))
               ' The board kept in the order keeps its install date; the one added gets today's.
               Assert.Equal("1390/01/05," & MeDate, Rows("Select Date_TJ From M_Ejare_D Where Code_E = 1 Order By Code_T"))
               Assert.Equal(0, f.LST_Select.Items.Count)
               Assert.Empty(Errors)
               f.Dispose()
           End Sub)
    End Sub

    <Fact>
    Public Sub UserLimitedToARegionOrATypeSeesOnlyThoseBoards()
        NewDatabase()
        Boards()
        ' The limit is written before Login, which reads the user's settings. With the region
        ' limit set to 2, only board 2 gets a marker, and the region list holds only select-all
        ' and South.
        Sql("Update User_Setting Set IS_M = 1, Code_M_Mantaghe = 2 Where Code_User = 1")
        Login()
        Ui(Sub()
               Dim f = Main()
               Assert.Equal({"2"}, f.MAP.Controls.OfType(Of Ocx_Tablo).Select(Function(t) t.Z_ID.ToString))
               Assert.Equal({"انتخاب همه", "South"}, f.CH_L_Mantaghe.Items.Cast(Of String))
               f.cmdFilter.PerformClick()
               Assert.True(Marker(f, 2).Visible)
           End Sub)
        ' The second round limits by type 1 instead, so only boards 1 and 3 get markers.
        Sql("Update User_Setting Set IS_M = 0, Code_M_Mantaghe = 0, IS_Noe = 1, Code_M_Noe = 1 Where Code_User = 1")
        Login()
        Ui(Sub()
               Dim f = Main()
               Assert.Equal({"1", "3"}, f.MAP.Controls.OfType(Of Ocx_Tablo).Select(Function(t) t.Z_ID.ToString).OrderBy(Function(s) s))
               Assert.Equal({"انتخاب همه", "Billboard"}, f.CH_L_Noe.Items.Cast(Of String))
               Assert.Empty(Errors)
               f.Dispose()
               ' Code_Noe is set back to 0 on z_User, which is not rebuilt with the database.
               z_User.Code_Noe = 0
           End Sub)
    End Sub

    <Fact>
    Public Sub DoubleClickSelectsUnselectsAndAsksBeforeTakingAReservedBoard()
        NewDatabase()
        Login()
        Boards()
        Ui(Sub()
               Dim f = Main()
               ' Outside New or an edit a double-click changes nothing.
               DoubleClick(f, 3)
               Assert.Equal(Ocx_Tablo.Noe_Select.Khali, Marker(f, 3).Z_ISSelect)
               ' Board 1 is ordered and the filter marks it reserved before a new selection is
               ' started.
               OrderOnMap(f, Nothing, 1)
               f.cmdFilter.PerformClick()
               f.TabControl1.SelectTab(1)
               f.CmdNew.PerformClick()
               ' A board unselected can be selected again at the next double-click.
               DoubleClick(f, 3, 3)
               Assert.Equal(Ocx_Tablo.Noe_Select.Khali, Marker(f, 3).Z_ISSelect)
               DoubleClick(f, 3)
               Assert.Equal(Ocx_Tablo.Noe_Select.Entekhab, Marker(f, 3).Z_ISSelect)
               ' Saying No to the question keeps the reserved board reserved and out of the list.
               Answer(Of frm_ST_MsgBox)(Sub(m) m.cmdNo_Click(Nothing, Nothing))
               DoubleClick(f, 1)
               Assert.Contains("اين تابلو در اين تاريخ رزرو شده است، آيا مايل به ثبت آن براي اين قرارداد هستيد؟", Messages)
               Assert.Equal(Ocx_Tablo.Noe_Select.Rezerv, Marker(f, 1).Z_ISSelect)
               Assert.Equal(1, f.LST_Select.Items.Count)
               ' The next double-click on board 1 ends with it chosen and listed beside board 3.
               ' Cancel then leaves it free.
               DoubleClick(f, 1)
               Assert.Equal(Ocx_Tablo.Noe_Select.Entekhab, Marker(f, 1).Z_ISSelect)
               Assert.Equal(2, f.LST_Select.Items.Count)
               f.cmdCancel.PerformClick()
               Assert.Equal(Ocx_Tablo.Noe_Select.Khali, Marker(f, 1).Z_ISSelect)
               Assert.Empty(Errors)
               f.Dispose()
           End Sub)
    End Sub

    <Fact>
    Public Sub UncheckedOrderIsNotCountedAndStaysUncheckedAfterTheListIsRebuilt()
        NewDatabase()
        Login()
        Boards()
        Ui(Sub()
               Dim f = Main()
               OrderOnMap(f, Nothing, 1)
               f.cmdFilter.PerformClick()
               ' Item 1 is the order, shown as its code padded to six digits, a number in
               ' parentheses and its description.
               Assert.Equal("000001 (1)- Order one", f.CH_L_List.Items(1))
               Assert.Equal(Ocx_Tablo.Noe_Select.Rezerv, Marker(f, 1).Z_ISSelect)
               ' An unticked order does not reserve its board, and its unticked state survives the
               ' list being rebuilt by the filter.
               f.CH_L_List.SetItemChecked(1, False)
               f.cmdFilter.PerformClick()
               Assert.Equal(Ocx_Tablo.Noe_Select.Khali, Marker(f, 1).Z_ISSelect)
               Assert.False(f.CH_L_List.GetItemChecked(1))
               f.CH_L_List.SetItemChecked(1, True)
               f.cmdFilter.PerformClick()
               Assert.Equal(Ocx_Tablo.Noe_Select.Rezerv, Marker(f, 1).Z_ISSelect)
               ' On a date outside the order the board is free and the order is not listed.
               f.Z_Date1.z_Text = "1390/01/01"
               f.cmdFilter.PerformClick()
               Assert.Equal(Ocx_Tablo.Noe_Select.Khali, Marker(f, 1).Z_ISSelect)
               Assert.Equal(1, f.CH_L_List.Items.Count)
               Assert.Empty(Errors)
               f.Dispose()
           End Sub)
    End Sub

    <Fact>
    Public Sub ShowComboHidesMarkersByTheirState()
        NewDatabase()
        Login()
        Boards()
        Ui(Sub()
               Dim f = Main()
               OrderOnMap(f, Nothing, 1)
               f.cmdFilter.PerformClick()
               f.TabControl1.SelectTab(1)
               f.CmdNew.PerformClick()
               DoubleClick(f, 2)
               ' Lists the codes of the visible markers in ascending order.
               Dim shown = Function() String.Join(",", f.MAP.Controls.OfType(Of Ocx_Tablo).Where(Function(t) t.Visible).Select(Function(t) t.Z_ID).OrderBy(Function(c) c))
               ' Index 1 shows free boards only, index 2 chosen ones, index 3 reserved ones, and
               ' index 0 all of them.
               f.TL_Combo.SelectedIndex = 1
               Assert.Equal("3", shown())
               f.TL_Combo.SelectedIndex = 2
               Assert.Equal("2", shown())
               f.TL_Combo.SelectedIndex = 3
               Assert.Equal("1", shown())
               f.TL_Combo.SelectedIndex = 0
               Assert.Equal("1,2,3", shown())
               f.Dispose()
           End Sub)
    End Sub

End Class
