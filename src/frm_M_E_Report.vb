''' <summary>
''' Collects optional range filters (order codes, a customer range, three date ranges and a numeric
''' range), each switched on by its own check box, and turns them into a report. Enter moves focus
''' through the fields in a fixed order, and each check box decides whether to enter its group or
''' skip past it. CmdReport_Click builds one AND fragment per checked group and creates two
''' temporary views from it: a per-order summary and a board list. It loads both views into one
''' DataSet for Mdl_Reprot_Load, then runs Del_Filde on each view name. Of the two public fields,
''' only TableName is read here.
''' </summary>
Public Class frm_M_E_Report
    Public TableCode As Long
    ''' <summary>
    ''' Appended verbatim after the filter fragments of the board view, so it must be empty or a
    ''' complete fragment that begins with a connector such as AND.
    ''' </summary>
    Public TableName As String
    '##########################################################################################
    Private Sub frm_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Any Ctrl combination or F12 goes to the shared hot-key handler. All other keys are left
        ' to the form.
        If e.Control Or e.KeyCode = Keys.F12 Then Call MDL_Hot_key(Me, e)
    End Sub
    Private Sub frmClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Nothing is passed instead of e, so the shared handler cannot see or set this event's
        ' Cancel flag.
        Call Mdl_FrmClosing(Me, Nothing)
    End Sub
    '##########################################################################################
    Private Sub Frm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        If Mdl_User_Level(Noe_User_Level.F_Rpt_Ejare) = False Then
            Me.Close()
        End If

        ' All six date fields start at MeDate, so each date range first covers a single day, with
        ' the same value in its from and to fields.
        Z_Date1.z_Text = MeDate
        Z_Date2.z_Text = MeDate
        Z_Date3.z_Text = MeDate
        Z_Date4.z_Text = MeDate
        Z_Date5.z_Text = MeDate
        Z_Date6.z_Text = MeDate
    End Sub
    Private Sub timTool_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles timTool.Tick
        ' One-shot timer: it hides the tooltip on txtCode1 and disables itself, so it does not
        ' fire again until it is re-enabled.
        ToltError.Hide(txtCode1)
        timTool.Enabled = False
    End Sub
    '##########################################################################################
    Private Sub TextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) _
    Handles txtCode1.KeyPress, txtCode2.KeyPress, _
    Z_M_Moshtary1.Z_KeyLost, Z_M_Moshtary2.Z_KeyLost, _
    Z_Date1.Z_KeyLost, Z_Date2.Z_KeyLost, Z_Date3.Z_KeyLost, _
    Z_Date4.Z_KeyLost, Z_Date5.Z_KeyLost, Z_Date6.Z_KeyLost, _
    txtNUM_D2.KeyPress, txtNUM_D2.KeyPress, _
    txtNUM_D1.KeyPress


        ' Only Enter advances focus. Every other key passes through unchanged.
        If e.KeyChar <> Chr(13) Then Exit Sub


        ' Dispatch is by control Name through late binding on Object. The second field of each
        ' range hands focus to the next group's check box, and that box's Enter handler then
        ' enters or skips its group.
        Select Case sender.Name

            Case txtCode1.Name
                txtCode2.Focus()

            Case txtCode2.Name
                CHB_Moshtary.Focus()

            Case Z_M_Moshtary1.Name
                Z_M_Moshtary2.Focus()

            Case Z_M_Moshtary2.Name
                CHB_Date_E.Focus()

            Case Z_Date1.Name
                Z_Date2.Focus()

            Case Z_Date2.Name
                CHB_Date_Start.Focus()

            Case Z_Date3.Name
                Z_Date4.Focus()

            Case Z_Date4.Name
                CHB_Date_End.Focus()

            Case Z_Date5.Name
                Z_Date6.Focus()

            Case Z_Date6.Name
                CHB_NUM_D.Focus()

            Case txtNUM_D1.Name
                txtNUM_D2.Focus()

            Case txtNUM_D2.Name
                CmdReport.Focus()
        End Select
    End Sub
    Private Sub TextBox_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCode1.GotFocus, txtCode2.GotFocus, txtNUM_D1.GotFocus, txtNUM_D2.GotFocus
        ' Shared by both code boxes and both number boxes, so all four get the same focus colour
        ' handling.
        Mdl_GotFocus(True, sender, SelectColor, True)
    End Sub
    Private Sub TextBox_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCode1.LostFocus, txtCode2.LostFocus, txtNUM_D1.LostFocus, txtNUM_D2.LostFocus

        Mdl_LostFocus(True, sender, TextColor, True)

    End Sub
    '##########################################################################################
    Private Sub Calend1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Calend1.Click, Calend2.Click, Calend3.Click, Calend4.Click, Calend5.Click, Calend6.Click
        Dim Z_DateX As Z_Date = Nothing
        Dim str As String
        ' Each calendar button maps to the date field with the same index, so Calend1 goes to
        ' Z_Date1 and Calend6 goes to Z_Date6.
        Select Case sender.name

            Case Calend1.Name
                Z_DateX = Z_Date1
            Case Calend2.Name
                Z_DateX = Z_Date2
            Case Calend3.Name
                Z_DateX = Z_Date3
            Case Calend4.Name
                Z_DateX = Z_Date4
            Case Calend5.Name
                Z_DateX = Z_Date5
            Case Calend6.Name
                Z_DateX = Z_Date6
        End Select

        str = MDL_Taghvim(Me, Z_DateX.z_Text)
        ' The field is overwritten only when the picker returns something. VB compares a string
        ' with Nothing as if it were an empty string, so an empty result also leaves the date
        ' unchanged.
        If str <> Nothing Then Z_DateX.z_Text = str

    End Sub
    ''' <summary>
    ''' CHB_NUM_D is wired through CheckStateChanged and the others through CheckedChanged. Either
    ''' way, toggling a box enables or disables its whole group: both inputs, both labels and, for
    ''' date groups, both calendar buttons.
    ''' </summary>
    Private Sub CheckBox_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CHB_Code.CheckedChanged, CHB_Moshtary.CheckedChanged, CHB_Date_E.CheckedChanged, CHB_Date_Start.CheckedChanged, CHB_Date_End.CheckedChanged, CHB_NUM_D.CheckStateChanged


        ' CmdReport_Click reads these same Checked flags, so a disabled group is both skipped by
        ' Enter navigation and left out of the filter.
        Select Case sender.name

            Case CHB_Code.Name

                txtCode1.Enabled = sender.Checked
                txtCode2.Enabled = sender.Checked
                lbl_Az_1.Enabled = sender.Checked
                lbl_Ta_1.Enabled = sender.Checked

            Case CHB_Moshtary.Name

                Z_M_Moshtary1.Enabled = sender.Checked
                Z_M_Moshtary2.Enabled = sender.Checked
                lbl_Az_2.Enabled = sender.Checked
                lbl_Ta_2.Enabled = sender.Checked

            Case CHB_Date_E.Name

                Z_Date1.Enabled = sender.Checked
                Z_Date2.Enabled = sender.Checked
                lbl_Az_3.Enabled = sender.Checked
                lbl_Ta_3.Enabled = sender.Checked
                Calend1.Enabled = sender.Checked
                Calend2.Enabled = sender.Checked

            Case CHB_Date_Start.Name

                Z_Date3.Enabled = sender.Checked
                Z_Date4.Enabled = sender.Checked
                lbl_Az_4.Enabled = sender.Checked
                lbl_Ta_4.Enabled = sender.Checked
                Calend3.Enabled = sender.Checked
                Calend4.Enabled = sender.Checked

            Case CHB_Date_End.Name

                Z_Date5.Enabled = sender.Checked
                Z_Date6.Enabled = sender.Checked
                lbl_Az_5.Enabled = sender.Checked
                lbl_Ta_5.Enabled = sender.Checked
                Calend5.Enabled = sender.Checked
                Calend6.Enabled = sender.Checked

            Case CHB_NUM_D.Name

                txtNUM_D1.Enabled = sender.Checked
                txtNUM_D2.Enabled = sender.Checked
                lbl_Az_6.Enabled = sender.Checked
                lbl_Ta_6.Enabled = sender.Checked


        End Select

    End Sub
    Private Sub CheckBox1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CHB_Code.KeyPress, CHB_Moshtary.KeyPress, CHB_Date_E.KeyPress, CHB_Date_End.KeyPress, CHB_Date_Start.KeyPress, CHB_NUM_D.KeyPress

        ' Enter on a check box moves into its group only when the group's first input is enabled.
        ' For example, with CHB_Moshtary unchecked, Enter on it goes straight to CHB_Date_E.
        If e.KeyChar <> Chr(13) Then Exit Sub

        Select Case sender.Name

            Case CHB_Code.Name

                If txtCode1.Enabled = True Then
                    txtCode1.Focus()
                Else
                    CHB_Moshtary.Focus()
                End If

            Case CHB_Moshtary.Name
                If Z_M_Moshtary1.Enabled = True Then
                    Z_M_Moshtary1.Focus()
                Else
                    CHB_Date_E.Focus()
                End If

            Case CHB_Date_E.Name

                If Z_Date1.Enabled = True Then
                    Z_Date1.Focus()
                Else
                    CHB_Date_Start.Focus()
                End If

            Case CHB_Date_Start.Name

                If Z_Date3.Enabled = True Then
                    Z_Date3.Focus()
                Else
                    CHB_Date_End.Focus()
                End If

            Case CHB_Date_End.Name

                If Z_Date5.Enabled = True Then
                    Z_Date5.Focus()
                Else
                    CHB_NUM_D.Focus()
                End If

            Case CHB_NUM_D.Name

                If txtNUM_D1.Enabled = True Then
                    txtNUM_D1.Focus()
                Else
                    ' The last group falls through to the report button, so Enter always ends on
                    ' CmdReport.
                    CmdReport.Focus()
                End If

        End Select
    End Sub
    '##########################################################################################

    Public Sub CmdReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdReport.Click

        ' Each checked group adds one inclusive Between fragment. With no group checked, only the
        ' fixed Where conditions of the views apply. Numeric bounds pass through Val, which reads
        ' leading digits and yields 0 for non-numeric text. For example, "12a" to "30" becomes
        ' Between 12 AND 30, and a low bound above the high bound matches nothing.
        Dim TMP_Where As String = ""
        If CHB_Code.Checked = True Then
            TMP_Where &= "      AND M_Ejare.Code_E Between " & Val(txtCode1.Text) & " AND " & Val(txtCode2.Text) & " "
        End If
        If CHB_Moshtary.Checked = True Then
            TMP_Where &= "  AND M_Ejare.Code_MS Between " & Val(Z_M_Moshtary1.z_ID) & " AND " & Val(Z_M_Moshtary2.z_ID) & " "
        End If
        If CHB_Date_E.Checked = True Then
            ' Date bounds are embedded as quoted literals, with each single quote doubled so the
            ' text stays one literal.
            TMP_Where &= "    AND M_Ejare.Date_E Between '" & Replace(Z_Date1.z_Text, "'", "''") & "' AND '" & Replace(Z_Date2.z_Text, "'", "''") & "' "
        End If
        If CHB_Date_Start.Checked = True Then
            TMP_Where &= "AND M_Ejare.Date_Start Between '" & Replace(Z_Date3.z_Text, "'", "''") & "' AND '" & Replace(Z_Date4.z_Text, "'", "''") & "' "
        End If
        If CHB_Date_End.Checked = True Then
            TMP_Where &= "  AND M_Ejare.Date_End Between '" & Replace(Z_Date5.z_Text, "'", "''") & "' AND '" & Replace(Z_Date6.z_Text, "'", "''") & "' "
        End If
        If CHB_NUM_D.Checked = True Then
            TMP_Where &= "     AND M_Ejare.NUM_E Between " & Val(txtNUM_D1.Text) & " AND " & Val(txtNUM_D2.Text) & " "
        End If

        ' Both view names come from Mdl_TMP_Name. They are passed to Del_Filde once the report has
        ' been loaded.
        Dim sqlTMP_View_Name As String = Mdl_TMP_Name("M_Rpt_", False)
        Dim sqlTMP_Table_Name As String = Mdl_TMP_Name("M_Rpt_Tablo_", False)
        Dim sqlSL1 As String
        Dim sqlSL2 As String
        ' One row per order, joined to its customer. The Left Join keeps orders with no detail
        ' rows, and Count(M_Ejare_D.Code_E) gives them 0 because COUNT of a column skips the NULLs
        ' of unmatched rows. An order with three detail rows counts 3. Every selected column that
        ' is not aggregated is listed in Group By.
        sqlSL1 = "Select M_Ejare.Code_E as [كد سفارش] ," & _
        "Name_MS as [نام موسسه] , Date_Start as [تاريخ شروع] ,Date_End as [تاريخ اتمام] ,Serial as [قرارداد] ,NUM_E as [درخواست] ,Count(M_Ejare_D.Code_E)  as [تخصيصي],M_Ejare.Matn  as [توضيحات] From M_Ejare"


        sqlSL1 &= " Inner Join M_Moshtary On M_Ejare.Code_MS = M_Moshtary.Code_MS "
        sqlSL1 &= " Left Join M_Ejare_D On M_Ejare.Code_E = M_Ejare_D.Code_E "
        sqlSL1 &= " Where M_Ejare.Code_E > 0 " & TMP_Where
        sqlSL1 &= " Group By M_Ejare.Code_E,Name_MS,Date_Start,Date_End,Serial,NUM_E,M_Ejare.Matn "

        ' One row per detail row. The inner joins drop any board that lacks a matching type,
        ' owner, area or street row.
        sqlSL2 = "Select M_Ejare_D.Code_E as [كد سفارش] ,M_Tablo.Code_T as [كد تابلو],M_Tablo.Code_M_Noe as [كد نوع] ,Name_M_Noe as [نوع تابلو],M_Tablo.Code_M_Malek as [كد مالك],Name_M_Malek  as [نام مالك],M_Tablo.Code_M_Mantaghe as [كد منطقه] , Name_M_Mantaghe  as [نام منطقه],M_Tablo.Code_M_ADD  as [كد خيابان] ,Name_M_ADD as [نام خيابان],M_Tablo.Matn   as [توضيحات], M_Tablo.BGN as [بايگاني] From M_Ejare_D "


        sqlSL2 &= " Inner Join M_Ejare On M_Ejare.Code_E = M_Ejare_D.Code_E "
        sqlSL2 &= " Inner Join M_Tablo On M_Tablo.Code_T = M_Ejare_D.Code_T "
        sqlSL2 &= " Inner Join M_Noe On M_Tablo.Code_M_Noe = M_Noe.Code_M_Noe "
        sqlSL2 &= " Inner Join M_Malek On M_Tablo.Code_M_Malek = M_Malek.Code_M_Malek "
        sqlSL2 &= " Inner Join M_Mantaghe On M_Tablo.Code_M_Mantaghe = M_Mantaghe.Code_M_Mantaghe "
        sqlSL2 &= " Inner Join M_ADD On M_Tablo.Code_M_ADD = M_ADD.Code_M_ADD "
        ' The fixed condition lets the AND fragments and TableName be appended directly after it.
        sqlSL2 &= " Where M_Tablo.Code_T > 0 "

        ' Both views must exist before either is read. A False result from either creation exits
        ' before any data is loaded.
        If Mdl_DB_Sql_Command(Me, Con, " Create View " & sqlTMP_View_Name & " AS " & sqlSL1, True, "") = False Then Exit Sub
        ' The filter fragments are appended to both views, after their Where. That is why every
        ' fragment begins with AND and refers to M_Ejare, which both select from. TableName, which
        ' refers to M_Tablo, is appended to the board view only, last, as it stands.
        If Mdl_DB_Sql_Command(Me, Con, " Create View " & sqlTMP_Table_Name & " AS " & sqlSL2 & TMP_Where & TableName, True, "") = False Then Exit Sub

        Dim Rpt_DataSet As New DataSet

        ' The summary rows go in first. The board rows fill a second table of the same DataSet,
        ' through an adapter on the same connection.
        Mdl_DB_Open_Data(Me, Rpt_DataSet, Con, "Select * From " & sqlTMP_View_Name, Nothing, "درخواستها")

        Dim adapter1 As New SqlClient.SqlDataAdapter
        adapter1.SelectCommand = New SqlClient.SqlCommand("Select * From " & sqlTMP_Table_Name, Con)

        ' Fill opens Con itself if it is closed and restores it afterwards.
        adapter1.Fill(Rpt_DataSet, "تابلوها")

        ' The report gets both tables at once, identified as M_Ejare.
        Mdl_Reprot_Load(Me, Rpt_DataSet, "M_Ejare", Nothing)

        ' The views are handed to Del_Filde only after the report has been loaded. The DataSet
        ' already holds the filled rows in memory.
        If Mdl_DB_Sql_Command(Me, Con, " Del_Filde " & sqlTMP_View_Name, True, "") = False Then Exit Sub
        If Mdl_DB_Sql_Command(Me, Con, " Del_Filde " & sqlTMP_Table_Name, True, "") = False Then Exit Sub

    End Sub
End Class
