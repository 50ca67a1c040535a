Imports Stimulsoft.Report.Design

''' <summary>The boards report and the orders report through the report viewer (frm_ST_Report).</summary>
Public Class ReportTests

    ''' <summary>
    ''' Counts the views in the SQL Server database; each report test ends expecting 0, so a report
    ''' run must leave no view behind.
    ''' </summary>
    Private Const Views As String = "Select count(*) From sysobjects Where xtype = 'V'"

    ''' <summary>The templates shipped in Report\ are listed by their description, under their alias.</summary>
    <Fact>
    Public Sub TemplatesAreListedForTheirReport()
        NewDatabase()
        UseReportFolder()
        Assert.True(IO.File.Exists(IO.Path.Combine(BinDir, "Report", "M_Tablo.mrt")))
        Assert.True(IO.File.Exists(IO.Path.Combine(BinDir, "Report", "M_Ejare.mrt")))
        ' Each case pairs a report name with the description expected in the list. M_None has no
        ' template, so nothing is listed and no report alias is shown.
        For Each r In {({"M_Tablo", "گزارش تابلوها"}), ({"M_Ejare", "گزارش سفارشات"}), ({"M_None", Nothing})}
            Dim listed As New List(Of String)
            Dim shownAlias As String = Nothing
            Ui(Sub()
                   ' The viewer handler is queued before Mdl_Reprot_Load opens the viewer, which
                   ' blocks until the viewer closes.
                   OnViewer(Sub(v)
                                listed.AddRange(v.CBM_Rpt.Items.Cast(Of String))
                                If v.StiViewer.Report IsNot Nothing Then shownAlias = v.StiViewer.Report.ReportAlias
                            End Sub)
                   ' An empty DataSet is enough, since listing and loading the templates is what
                   ' is checked.
                   Mdl_Reprot_Load(Nothing, New DataSet, r(0))
               End Sub)
            Assert.Equal(If(r(1) Is Nothing, New String() {}, {r(1)}), listed)
            Assert.Equal(r(1), shownAlias)
        Next
        Assert.Empty(Errors)
    End Sub

    ''' <summary>Boards report: a filter, Report, the viewer with its rows, print and the template; the view dropped.</summary>
    <Fact>
    Public Sub BoardsReportShowsTheFilteredBoardsInTheViewer()
        NewDatabase()
        Login()
        Seed()
        Dim table As DataTable = Nothing
        Dim printed As String = Nothing
        Dim designed As Boolean
        Dim shownAlias As String = Nothing
        Dim rendered As Integer
        Ui(Sub()
               Dim frm As New frm_M_Report
               frm.Show()
               frm.CHB_Noe.Checked = True
               ' Boards 2 and 3 are of type 2 in Seed, so the type range 2 to 2 gives those two.
               ' Board 3 is archived and still listed.
               frm.Z_M_Tablo1.z_ID = "2" : frm.Z_M_Tablo2.z_ID = "2"
               OnViewer(Sub(v)
                            table = v.Rpt_Dataset.Tables(0)
                            shownAlias = v.StiViewer.Report.ReportAlias
                            ' RenderedTables is a non-public property read by reflection; its row
                            ' counts are summed over all rendered tables to get the rows the
                            ' viewer shows.
                            rendered = CType(GetType(Stimulsoft.Report.StiReport).GetProperty("RenderedTables", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(v.StiViewer.Report), List(Of Stimulsoft.Report.Components.StiRenderedTable)).Sum(Function(t) t.Rows.Count)
                            v.cmdPrint_Click(Nothing, Nothing)
                            ' The print button opens a window; the last open form is taken as that
                            ' window, and its title is the report's description.
                            Dim w = Application.OpenForms.Cast(Of Form).Last
                            printed = w.Text
                            w.Close()
                            ' Button1 opens the designer, whose title must end with the template
                            ' file M_Tablo.mrt.
                            v.Button1.PerformClick()
                            Dim d = Application.OpenForms.OfType(Of StiDesignerForm).Single
                            designed = d.Text.EndsWith("M_Tablo.mrt")
                            d.Close()
                        End Sub)
               frm.CmdReport_Click(frm.CmdReport, Nothing)
               frm.Close()
           End Sub)
        Assert.Empty(Errors)
        Assert.Equal({"كد تابلو", "كد نوع", "نوع تابلو", "كد مالك", "نام مالك", "كد منطقه", "نام منطقه", "كد خيابان", "نام خيابان", "توضيحات", "بايگاني"},
                     table.Columns.Cast(Of DataColumn).Select(Function(c) c.ColumnName))
        ' Only boards 2 and 3 pass the filter, and the type name in column 2 of the first row is
        ' type 2's name.
        Assert.Equal({2, 3}, table.Rows.Cast(Of DataRow).Select(Function(r) CInt(r(0))))
        Assert.Equal("استرابورد", table.Rows(0)(2))
        Assert.Equal("گزارش تابلوها", shownAlias)
        ' The viewer shows the rows handed to it: the template, once loaded, gets them registered again.
        Assert.Equal(2, rendered)
        Assert.Equal("گزارش تابلوها", printed)
        Assert.True(designed)
        Assert.Equal(0, CInt(Sql(Views)))
    End Sub

    ''' <summary>The boards report's second button opens the orders report with the same board filter.</summary>
    <Fact>
    Public Sub OrdersButtonCarriesTheBoardFilters()
        NewDatabase()
        Login()
        Seed()
        Dim carried As String = Nothing
        Dim boards As DataTable = Nothing
        Ui(Sub()
               Dim frm As New frm_M_Report
               frm.Show()
               frm.CHB_ADD.Checked = True
               ' Board 2 is the only board on street 2 in Seed, so the orders report receives that
               ' board filter.
               frm.Z_M_ADD1.z_ID = "2" : frm.Z_M_ADD2.z_ID = "2"
               Answer(Of frm_M_E_Report)(Sub(f)
                                             ' TableName carries the boards report's filter clause
                                             ' into the orders form.
                                             carried = f.TableName
                                             OnViewer(Sub(v) boards = v.Rpt_Dataset.Tables("تابلوها"))
                                             ' BeginInvoke runs the report click after this
                                             ' handler returns, from the orders form's own message
                                             ' loop.
                                             f.BeginInvoke(Sub()
                                                               f.CmdReport_Click(f.CmdReport, Nothing)
                                                               f.Close()
                                                           End Sub)
                                         End Sub)
               frm.Button1.PerformClick()
               frm.Close()
           End Sub)
        Assert.Empty(Errors)
        Assert.Contains("M_Tablo.Code_M_ADD Between 2 AND 2", carried)
        Assert.Equal({2}, boards.Rows.Cast(Of DataRow).Select(Function(r) CInt(r("كد تابلو"))))
        Assert.Equal(0, CInt(Sql(Views)))
    End Sub

    ''' <summary>Orders report: a customer range and a start date from the calendar; orders and their boards shown.</summary>
    <Fact>
    Public Sub OrdersReportShowsOrdersAndTheirBoards()
        NewDatabase()
        Login()
        Seed()
        Dim data As DataSet = Nothing
        Ui(Sub()
               Dim frm As New frm_M_E_Report
               frm.Show()
               frm.CHB_Moshtary.Checked = True
               ' Customer 2 owns only order 2, which starts on 1390/05/01 and has board 3.
               frm.Z_M_Moshtary1.z_ID = "2" : frm.Z_M_Moshtary2.z_ID = "2"
               frm.CHB_Date_Start.Checked = True
               Answer(Of frm_Taghvim)(Sub(f)
                                          ' The calendar is answered by setting Taghvim_Date and
                                          ' DialogResult Yes, which the form copies into Z_Date3.
                                          Taghvim_Date = "1390/05/01"
                                          f.DialogResult = DialogResult.Yes
                                      End Sub)
               frm.Calend3.PerformClick()
               Assert.Equal("1390/05/01", frm.Z_Date3.z_Text)
               frm.Z_Date4.z_Text = "1390/05/31"
               OnViewer(Sub(v) data = v.Rpt_Dataset)
               frm.CmdReport_Click(frm.CmdReport, Nothing)
               frm.Close()
           End Sub)
        Assert.Empty(Errors)
        Assert.Equal({"درخواستها", "تابلوها"}, data.Tables.Cast(Of DataTable).Select(Function(t) t.TableName))
        Dim orders = data.Tables(0)
        Assert.Equal({"كد سفارش", "نام موسسه", "تاريخ شروع", "تاريخ اتمام", "قرارداد", "درخواست", "تخصيصي", "توضيحات"},
                     orders.Columns.Cast(Of DataColumn).Select(Function(c) c.ColumnName))
        ' The filters narrow the orders, each with its count of boards, and the boards.
        Assert.Equal({"2|1"}, orders.Rows.Cast(Of DataRow).Select(Function(r) r("كد سفارش") & "|" & r("تخصيصي")))
        Assert.Equal({3}, data.Tables(1).Rows.Cast(Of DataRow).Select(Function(r) CInt(r("كد تابلو"))))
        Assert.Equal(0, CInt(Sql(Views)))
    End Sub

    ''' <summary>Each ticked range of the boards report narrows the boards; an unticked one is ignored.</summary>
    <Fact>
    Public Sub EachBoardsFilterNarrowsTheRows()
        NewDatabase()
        Login()
        Seed()
        ' The code range is unticked, so it is ignored and all three boards show.
        Assert.Equal({1, 2, 3}, BoardsReport(Sub(f)
                                                  f.txtCode1.Text = "2" : f.txtCode2.Text = "2"
                                              End Sub))
        Assert.Equal({2, 3}, BoardsReport(Sub(f)
                                               f.CHB_Code.Checked = True : f.txtCode1.Text = "2" : f.txtCode2.Text = "3"
                                           End Sub))
        ' An empty "to" reads as 0, so the range is empty.
        Assert.Empty(BoardsReport(Sub(f)
                                      f.CHB_Code.Checked = True : f.txtCode1.Text = "2"
                                  End Sub))
        ' The Seed values give these results: type 1 is board 1, owner 2 is board 3, region 2 is
        ' boards 2 and 3, and street 1 is boards 1 and 3.
        Assert.Equal({1}, BoardsReport(Sub(f)
                                           f.CHB_Noe.Checked = True : f.Z_M_Tablo1.z_ID = "1" : f.Z_M_Tablo2.z_ID = "1"
                                       End Sub))
        Assert.Equal({3}, BoardsReport(Sub(f)
                                           f.CHB_Malek.Checked = True : f.Z_M_Malek1.z_ID = "2" : f.Z_M_Malek2.z_ID = "2"
                                       End Sub))
        Assert.Equal({2, 3}, BoardsReport(Sub(f)
                                              f.CHB_Mantaghe.Checked = True : f.Z_M_Mantaghe1.z_ID = "2" : f.Z_M_Mantaghe2.z_ID = "2"
                                          End Sub))
        Assert.Equal({1, 3}, BoardsReport(Sub(f)
                                              f.CHB_ADD.Checked = True : f.Z_M_ADD1.z_ID = "1" : f.Z_M_ADD2.z_ID = "1"
                                          End Sub))
        Assert.Empty(Errors)
        Assert.Equal(0, CInt(Sql(Views)))
    End Sub

    ''' <summary>Each ticked range of the orders report narrows the orders and their boards.</summary>
    <Fact>
    Public Sub EachOrdersFilterNarrowsTheBoards()
        NewDatabase()
        Login()
        Seed()
        ' An unticked range is ignored, so both orders and all three boards appear.
        Assert.Equal({1, 2, 3}, OrdersReport(Sub(f) f.txtCode1.Text = "2"))
        ' Order codes 2 to 5 match order 2 only, whose board is 3.
        Assert.Equal({3}, OrdersReport(Sub(f)
                                           f.CHB_Code.Checked = True : f.txtCode1.Text = "2" : f.txtCode2.Text = "5"
                                       End Sub))
        Assert.Equal({1, 2}, OrdersReport(Sub(f)
                                              f.CHB_Moshtary.Checked = True : f.Z_M_Moshtary1.z_ID = "1" : f.Z_M_Moshtary2.z_ID = "1"
                                          End Sub))
        ' Order 1 has date 1390/01/10 and its end 1390/03/01 falls inside the end range, so both
        ' filters give boards 1 and 2.
        Assert.Equal({1, 2}, OrdersReport(Sub(f)
                                              f.CHB_Date_E.Checked = True : f.Z_Date1.z_Text = "1390/01/01" : f.Z_Date2.z_Text = "1390/01/31"
                                          End Sub))
        Assert.Equal({3}, OrdersReport(Sub(f)
                                           f.CHB_Date_Start.Checked = True : f.Z_Date3.z_Text = "1390/05/01" : f.Z_Date4.z_Text = "1390/05/01"
                                       End Sub))
        Assert.Equal({1, 2}, OrdersReport(Sub(f)
                                              f.CHB_Date_End.Checked = True : f.Z_Date5.z_Text = "1390/02/15" : f.Z_Date6.z_Text = "1390/03/01"
                                          End Sub))
        ' Order 2's request number 22 lies in 20 to 30, while order 1's 11 does not.
        Assert.Equal({3}, OrdersReport(Sub(f)
                                           f.CHB_NUM_D.Checked = True : f.txtNUM_D1.Text = "20" : f.txtNUM_D2.Text = "30"
                                       End Sub))
        ' A board filter carried from the boards report.
        Assert.Equal({2, 3}, OrdersReport(Sub(f) f.TableName = " AND M_Tablo.Code_M_Noe Between 2 AND 2 "))
        Assert.Empty(Errors)
        Assert.Equal(0, CInt(Sql(Views)))
    End Sub

    ''' <summary>A user without the report permissions has each report form closed with the permission message.</summary>
    <Fact>
    Public Sub ReportsNeedTheirPermissions()
        NewDatabase()
        Login()
        Messages.Clear()
        Ui(Sub()
               ' The test treats this level string as lacking both report permissions; full rights
               ' are put back before this code returns.
               User_Level = "1110011111"
               For Each frm As Form In {New frm_M_Report, New frm_M_E_Report}
                   frm.Show()
                   ' Each form closes itself during Show, so it is no longer visible, and each one
                   ' adds one permission message.
                   Assert.False(frm.Visible)
               Next
               User_Level = "1111111111"
           End Sub)
        Assert.Equal({"شما اجازه دسترسي به اين قسمت را نداريد", "شما اجازه دسترسي به اين قسمت را نداريد"}, Messages)
        Assert.Empty(Errors)
    End Sub

    ' The board codes that the boards report shows after setup fills its filters.
    Private Function BoardsReport(ByVal setup As Action(Of frm_M_Report)) As Integer()
        Dim t As DataTable = Nothing
        Ui(Sub()
               Dim frm As New frm_M_Report
               frm.Show()
               setup(frm)
               ' The viewer handler is queued before the report click; the first table's rows are
               ' returned in the viewer's order.
               OnViewer(Sub(v) t = v.Rpt_Dataset.Tables(0))
               frm.CmdReport_Click(frm.CmdReport, Nothing)
               frm.Close()
           End Sub)
        Return t.Rows.Cast(Of DataRow).Select(Function(r) CInt(r("كد تابلو"))).ToArray
    End Function

    ' The board codes of the orders report's boards table after setup fills its filters.
    Private Function OrdersReport(ByVal setup As Action(Of frm_M_E_Report)) As Integer()
        Dim t As DataTable = Nothing
        Dim orders As Integer()
        Ui(Sub()
               Dim frm As New frm_M_E_Report
               frm.Show()
               setup(frm)
               OnViewer(Sub(v)
                            ' Order codes are sorted so that the comparison below does not depend
                            ' on row order.
                            orders = v.Rpt_Dataset.Tables("درخواستها").Rows.Cast(Of DataRow).Select(Function(r) CInt(r("كد سفارش"))).OrderBy(Function(c) c).ToArray
                            t = v.Rpt_Dataset.Tables("تابلوها")
                        End Sub)
               frm.CmdReport_Click(frm.CmdReport, Nothing)
               frm.Close()
           End Sub)
        ' The orders table lists the orders of those boards.
        Assert.Equal(t.Rows.Cast(Of DataRow).Select(Function(r) CInt(r("كد سفارش"))).Distinct.OrderBy(Function(c) c), orders)
        Return t.Rows.Cast(Of DataRow).Select(Function(r) CInt(r("كد تابلو"))).OrderBy(Function(c) c).ToArray
    End Function

    ' Answers the next report viewer, however deep in other modal windows it opens, then closes it.
    Private Shared Sub OnViewer(ByVal act As Action(Of frm_ST_Report))
        ' Polls every 50 ms for the first visible viewer, and the timer is disposed before act so
        ' it runs only once.
        Dim t As New System.Windows.Forms.Timer With {.Interval = 50}
        AddHandler t.Tick, Sub()
                               Dim v = Application.OpenForms.OfType(Of frm_ST_Report).FirstOrDefault(Function(f) f.Visible)
                               If v Is Nothing Then Exit Sub
                               t.Dispose()
                               Try
                                   act(v)
                               Finally
                                   ' The viewer is closed in Finally so the blocked report call
                                   ' returns even when act throws.
                                   v.CmdExit_Click(Nothing, Nothing)
                               End Try
                           End Sub
        t.Start()
    End Sub

    ' The test host runs Maps.exe from a shadow copy, where My.Application.Info.DirectoryPath has no Report folder.
    Private Shared Sub UseReportFolder()
        ' Dir_Report is set to the Report folder next to the test binaries, where both templates
        ' are present.
        Dir_Report = IO.Path.Combine(BinDir, "Report")
    End Sub

    ' Two of each lookup, three boards (the third archived), two customers and two orders with their boards.
    Private Sub Seed()
        ' The folder is set here, so every test that seeds its data also finds the templates.
        UseReportFolder()
        ' Order 1 belongs to customer 1 and holds boards 1 and 2; order 2 belongs to customer 2
        ' and holds board 3. The filter expectations above rest on these values.
        For Each s In {"Insert into M_Noe values(1,N'بيلبورد'," & Color.Red.ToArgb & ")", "Insert into M_Noe values(2,N'استرابورد'," & Color.Blue.ToArgb & ")",
                       "Insert into M_Malek values(1,N'شهرداري')", "Insert into M_Malek values(2,N'خصوصي')",
                       "Insert into M_Mantaghe values(1,N'منطقه يك')", "Insert into M_Mantaghe values(2,N'منطقه دو')",
                       "Insert into M_ADD values(1,N'آزادي')", "Insert into M_ADD values(2,N'انقلاب')",
                       "Insert into M_Tablo values(1,1,1,1,1,N'اول',10,10,1,1)", "Insert into M_Tablo values(2,2,1,2,2,N'دوم',20,20,1,1)",
                       "Insert into M_Tablo values(3,2,2,2,1,N'سوم',30,30,2,1)",
                       "Insert into M_Moshtary values(1,N'موسسه الف',Null,Null,Null,Null,1)", "Insert into M_Moshtary values(2,N'موسسه ب',Null,Null,Null,Null,1)",
                       "Insert into M_Ejare values(1,'1390/01/10','S1',1,'1390/02/01','1390/03/01',11,N'سفارش يك',1,1,Null,1)",
                       "Insert into M_Ejare values(2,'1390/04/10','S2',2,'1390/05/01','1390/06/01',22,N'سفارش دو',1,1,Null,2)",
                       "Insert into M_Ejare_D values(1,1,'1390/01/10')", "Insert into M_Ejare_D values(1,2,'1390/01/10')", "Insert into M_Ejare_D values(2,3,'1390/04/10')"}
            Sql(s)
        Next
    End Sub

End Class
