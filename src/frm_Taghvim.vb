' Shows one month as a grid of day cells and lets the caller pick a date. On load, MeDate is used
' when no TableName is given. L_Data then splits the "year/month/day" string, finds the month
' length and the weekday of its first day, and fills a day-number array. L_Rooz copies that array
' onto cells Z1..Z37 by the number in each cell's name. The previous and next buttons move MahDate
' by one month and reload through L_Data. A double-click returns the clicked cell's date in
' Mdls_Maps.Taghvim_Date and closes with Yes, unless TableCode is 1.
Imports Microsoft.VisualBasic.DateAndTime
Public Class frm_Taghvim
    Public TableCode As String    ' کد جدول مورد نظر
    Public TableName As String    'تاريخ کد جدول مورد نظر
    Public MahDate As Date

    Public SelectColor As Color = Color.LightCyan
    Public LBLColor As Color

    Private EditMode As Boolean = False

#Region " FORM "
    ''' <summary>
    ''' Ctrl combinations and F12 go to the shared hot-key handler; other keys are ignored here.
    ''' </summary>
    Private Sub frm_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.Control = True Or e.KeyCode = Keys.F12 Then
            MDL_Hot_key(Me, e)
        End If
    End Sub

    Private Sub frmClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Mdl_FrmClosing(Me, Nothing)
    End Sub

    Private Sub frm_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        Mdl_Graphic(Me, Color.Black, 5)
    End Sub

#End Region

    Public Sub cmdExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        ' Setting DialogResult closes the form when it is shown as a modal dialog.
        DialogResult = DialogResult.Cancel

    End Sub

#Region " Private Sub "

    Private Sub Frm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' With no date supplied, MeDate is shown and TableCode 1 puts the form in view-only mode,
        ' since the double-click handler then returns without picking a date.
        If TableName = Nothing Then
            TableName = MeDate
            TableCode = 1
        End If
        Call L_Data(TableName)
    End Sub

#Region " SUB "
    Public Sub L_Data(ByVal nDate)

        Dim MyDate() As String = Split(nDate, "/")
        ' MahDate keeps the shown date as a DateTime so the month buttons can step from it.
        MahDate = Pdate.ToDateTime(MyDate(0), MyDate(1), MyDate(2), 1, 1, 1, 1)

        Dim nleap As Integer = Pdate.GetDaysInMonth(MyDate(0), MyDate(1))
        Dim First_Day = Pdate.ToDateTime(MyDate(0), MyDate(1), 1, 1, 1, 1, 1)
        ' Weekdays are counted with Saturday as 1, so Shanbe is the cell number of day one and
        ' AllDay(0) always stays empty.
        Dim Shanbe As Integer = DatePart(DateInterval.Weekday, First_Day, FirstDayOfWeek.Saturday, FirstWeekOfYear.Jan1)
        Dim AllDay(37) As String
        Dim i As Integer = 0
        Me.Text = "تقويم بانكي" & " - " & Mdl_Date_Mah(CInt(MyDate(1)), False) & " " & MyDate(0)
        ' Example: a 30-day month starting on a Monday gives Shanbe 3, so cells 3 to 32 get "01"
        ' to "30". The largest case, 31 days starting on a Friday (7), ends at 37, the top index
        ' of AllDay.
        For n = Shanbe To nleap + Shanbe - 1
            i = i + 1
            AllDay(n) = i
            If (AllDay(n).Length = 1) Then AllDay(n) = "0" & AllDay(n)
        Next
        L_Rooz(MyDate(0) & "/" & MyDate(1) & "/", AllDay)
    End Sub
    Private Sub L_Rooz(ByVal xDate As String, ByVal xxdate() As String)
        Dim iday As Integer
        ' Controls are checked late-bound by their type name, so only the day cells are touched
        ' and their z_ members are resolved at run time.
        For Each zz As Object In Controls
            If zz.ToString = "Maps.Z_Taghvim" Then
                ' The cell number is read from the control name after its first letter, so Z12
                ' maps to xxdate(12).
                iday = Val(Mid(zz.Name, 2))
                zz.z_IS_Select = False
                ' Cells with no day number fail this test and are hidden.
                If xxdate(iday) > 0 Then
                    zz.z_Date = xDate & xxdate(iday)
                    zz.Visible = True
                Else
                    zz.Visible = False
                End If
                ' Only the cell matching TableName is highlighted, so after paging to another
                ' month no cell may be selected.
                If zz.z_Date = TableName Then zz.z_IS_Select = True
            End If
        Next
    End Sub
#End Region

    Private Sub timTool_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timTool.Tick
        ' The timer acts once: it hides the exit-button tooltip and then stops itself.
        ToltError.Hide(CmdExit)
        timTool.Enabled = False
    End Sub

    Private Sub Panel1_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs)
        sender.BackColor = Color.Red
    End Sub

    Public Sub cmdPer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPer.Click
        ' Stepping MahDate and reloading from its string form keeps L_Data as the single place the
        ' grid is built.
        MahDate = Pdate.AddMonths(MahDate, -1)
        L_Data(Mdl_Date_Load(MahDate))
    End Sub

    Private Sub cmdNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNext.Click
        MahDate = Pdate.AddMonths(MahDate, 1)
        L_Data(Mdl_Date_Load(MahDate))
    End Sub

#End Region

    Private Sub Z_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Z2.Z_DoubleClick, Z3.Z_DoubleClick, Z4.Z_DoubleClick, Z5.Z_DoubleClick, Z6.Z_DoubleClick, Z7.Z_DoubleClick, Z8.Z_DoubleClick, Z9.Z_DoubleClick, Z10.Z_DoubleClick, Z11.Z_DoubleClick, Z12.Z_DoubleClick, Z13.Z_DoubleClick, Z14.Z_DoubleClick, Z15.Z_DoubleClick, Z16.Z_DoubleClick, Z17.Z_DoubleClick, Z18.Z_DoubleClick, Z19.Z_DoubleClick, Z20.Z_DoubleClick, Z21.Z_DoubleClick, Z22.Z_DoubleClick, Z23.Z_DoubleClick, Z24.Z_DoubleClick, Z25.Z_DoubleClick, Z26.Z_DoubleClick, Z27.Z_DoubleClick, Z28.Z_DoubleClick, Z29.Z_DoubleClick, Z30.Z_DoubleClick, Z31.Z_DoubleClick, Z32.Z_DoubleClick, Z33.Z_DoubleClick, Z34.Z_DoubleClick, Z35.Z_DoubleClick, Z36.Z_DoubleClick, Z37.Z_DoubleClick, Z1.Z_DoubleClick
        If TableCode = 1 Then
            Return
        End If
        Mdls_Maps.Taghvim_Date = sender.z_Date
        Me.DialogResult = Windows.Forms.DialogResult.Yes
    End Sub

    Private Sub cmdMonasebat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMonasebat.Click
        MDL_Form_SMA(MdiMainForm, Zen_Noe_Form.Taghvim, False, True)
    End Sub

End Class
