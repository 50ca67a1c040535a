' A report form for M_Tablo records, with optional inclusive range filters on code, type, owner,
' region and street. Each check box enables its From/To pair, and the Enter key walks focus
' through the check boxes and enabled fields to CmdReport. CmdReport_Click joins M_Tablo to its
' four lookup tables and appends one AND clause per checked filter. When CmdReport itself is the
' sender, it creates a view under a temporary name, loads that view into a DataSet, passes it to
' Mdl_Reprot_Load, and then runs Del_Filde with the view name. Button1 calls the same method only
' to capture the filter text, which it hands to frm_M_E_Report.
Imports System.Data.SqlClient
Public Class frm_M_Report
	Public TableCode As Long
	Public TableName As String
	''' <summary>
	''' Holds only the AND clauses from the last CmdReport_Click, not the full query; Button1_Click
	''' clears it before and after use.
	''' </summary>
	Private SQL_String As String
	Private Sub frm_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
		If e.Control Or e.KeyCode = Keys.F12 Then MDL_Hot_key(Me, e)
	End Sub
	Private Sub frmClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
		Mdl_FrmClosing(Me, Nothing)
	End Sub
	Private Sub Frm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
		' Closes the form as it loads when the user-level check for F_Rpt_Tablo fails.
		If Not Mdl_User_Level(Noe_User_Level.F_Rpt_Tablo) Then Me.Close()
	End Sub
	Private Sub timTool_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles timTool.Tick
		' Hides the tooltip on txtCode1 and stops the timer, so each tooltip shows once per timer
		' start.
		ToltError.Hide(Me.txtCode1)
		Me.timTool.Enabled = False
	End Sub
	Private Sub TextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles _
		txtCode1.KeyPress,  _
			Z_M_Tablo1.Z_KeyLost, txtCode2.KeyPress, Z_M_ADD1.Z_KeyLost, Z_M_ADD2.Z_KeyLost, Z_M_Mantaghe1.Z_KeyLost, _
			Z_M_Mantaghe2.Z_KeyLost, Z_M_Malek1.Z_KeyLost, Z_M_Malek2.Z_KeyLost, Z_M_Tablo2.Z_KeyLost
		' Only Enter moves focus. Each From field goes to its To field, each To field goes to the
		' next group's check box, and the last To field goes to CmdReport.
		If e.KeyChar <> ChrW(Keys.Enter) Then Exit Sub
		Select Case sender.Name
			Case Me.txtCode1.Name
				Me.txtCode2.Focus()
			Case Me.txtCode2.Name
				Me.CHB_Noe.Focus()
			Case Me.Z_M_Tablo1.Name
				Me.Z_M_Tablo2.Focus()
			Case Me.Z_M_Tablo2.Name
				Me.CHB_Malek.Focus()
			Case Me.Z_M_Malek1.Name
				Me.Z_M_Malek2.Focus()
			Case Me.Z_M_Malek2.Name
				Me.CHB_Mantaghe.Focus()
			Case Me.Z_M_Mantaghe1.Name
				Me.Z_M_Mantaghe2.Focus()
			Case Me.Z_M_Mantaghe2.Name
				Me.CHB_ADD.Focus()
			Case Me.Z_M_ADD1.Name
				Me.Z_M_ADD2.Focus()
			Case Me.Z_M_ADD2.Name
				Me.CmdReport.Focus()
		End Select
	End Sub
	Private Sub TextBox_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
		txtCode1.GotFocus, _
		txtCode2.GotFocus
		Mdl_GotFocus(True, sender, SelectColor, True)
	End Sub
	Private Sub TextBox_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
		txtCode1.LostFocus, _
		txtCode2.LostFocus
		Mdl_LostFocus(True, sender, TextColor, True)
	End Sub
	Private Sub CheckBox_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
		CHB_Code.CheckedChanged, _
		CHB_Noe.CheckedChanged, _
		CHB_Malek.CheckedChanged, _
		CHB_Mantaghe.CheckedChanged, _
		CHB_ADD.CheckedChanged

		' Disabling an unchecked group's fields also makes CheckBox1_KeyPress skip them.
		Select Case sender.name
			Case Me.CHB_Code.Name
				Me.txtCode1.Enabled = sender.Checked
				Me.txtCode2.Enabled = sender.Checked
				Me.lbl_Az_1.Enabled = sender.Checked
				Me.lbl_Ta_1.Enabled = sender.Checked
			Case Me.CHB_Noe.Name
				Me.Z_M_Tablo1.Enabled = sender.Checked
				Me.Z_M_Tablo2.Enabled = sender.Checked
				Me.lbl_Az_2.Enabled = sender.Checked
				Me.lbl_Ta_2.Enabled = sender.Checked
			Case Me.CHB_Malek.Name
				Me.Z_M_Malek1.Enabled = sender.Checked
				Me.Z_M_Malek2.Enabled = sender.Checked
				Me.lbl_Az_3.Enabled = sender.Checked
				Me.lbl_Ta_3.Enabled = sender.Checked
			Case Me.CHB_Mantaghe.Name
				Me.Z_M_Mantaghe1.Enabled = sender.Checked
				Me.Z_M_Mantaghe2.Enabled = sender.Checked
				Me.lbl_Az_4.Enabled = sender.Checked
				Me.lbl_Ta_4.Enabled = sender.Checked
			Case Me.CHB_ADD.Name
				Me.Z_M_ADD1.Enabled = sender.Checked
				Me.Z_M_ADD2.Enabled = sender.Checked
				Me.lbl_Az_5.Enabled = sender.Checked
				Me.lbl_Ta_5.Enabled = sender.Checked
		End Select
	End Sub
	Private Sub CheckBox1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles _
			CHB_Code.KeyPress, _
			CHB_Noe.KeyPress, _
			CHB_Malek.KeyPress, _
			CHB_Mantaghe.KeyPress, _
			CHB_ADD.KeyPress
		' On Enter, focus goes to the group's first field if it is enabled, otherwise to the next
		' check box; the chain ends at CmdReport.
		If e.KeyChar <> ChrW(Keys.Enter) Then Exit Sub
		Select Case sender.Name
			Case Me.CHB_Code.Name
				If Me.txtCode1.Enabled Then Me.txtCode1.Focus() Else Me.CHB_Noe.Focus()
			Case Me.CHB_Noe.Name
				If Me.Z_M_Tablo1.Enabled Then Me.Z_M_Tablo1.Focus() Else Me.CHB_Malek.Focus()
			Case Me.CHB_Malek.Name
				If Me.Z_M_Malek1.Enabled Then Me.Z_M_Malek1.Focus() Else Me.CHB_Mantaghe.Focus()
			Case Me.CHB_Mantaghe.Name
				If Me.Z_M_Mantaghe1.Enabled Then Me.Z_M_Mantaghe1.Focus() Else Me.CHB_ADD.Focus()
			Case Me.CHB_ADD.Name
				If Me.Z_M_ADD1.Enabled Then Me.Z_M_ADD1.Focus() Else Me.CmdReport.Focus()
		End Select
	End Sub
	Public Sub CmdReport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmdReport.Click
		Dim SQL_Filter As String = ""
		' Val reads the leading number and gives 0 for empty text. For example, "5" and "9" add
		' "AND M_Tablo.Code_T Between 5 AND 9", which is inclusive. A lower bound above the upper
		' bound matches no rows.
		If Me.CHB_Code.Checked Then SQL_Filter &= "     AND M_Tablo.Code_T Between " & Val(txtCode1.Text) & " AND " & Val(txtCode2.Text) & " "
		' The column name comes from the From control's z_ID_Name and is used for both bounds.
		If Me.CHB_Noe.Checked Then SQL_Filter &= "      AND M_Tablo." & Z_M_Tablo1.z_ID_Name & " Between " & Val(Z_M_Tablo1.z_ID) & " AND " & Val(Z_M_Tablo2.z_ID) & " "
		If Me.CHB_Malek.Checked Then SQL_Filter &= "    AND M_Tablo." & Z_M_Malek1.z_ID_Name & " Between " & Val(Z_M_Malek1.z_ID) & " AND " & Val(Z_M_Malek2.z_ID) & " "
		If Me.CHB_Mantaghe.Checked Then SQL_Filter &= " AND M_Tablo." & Z_M_Mantaghe1.z_ID_Name & " Between " & Val(Z_M_Mantaghe1.z_ID) & " AND " & Val(Z_M_Mantaghe2.z_ID) & " "
		If Me.CHB_ADD.Checked Then SQL_Filter &= "      AND M_Tablo." & Z_M_ADD1.z_ID_Name & " Between " & Val(Z_M_ADD1.z_ID) & " AND " & Val(Z_M_ADD2.z_ID) & " "
		' "M_Rpt_" is the prefix for the name Mdl_TMP_Name returns, and that name is used for the
		' view created below.
		Dim TMP_Name As String = Mdl_TMP_Name("M_Rpt_", False)
		' The aliases become the column captions of the report data set.
		Dim SQL As String = "Select M_Tablo.Code_T as [كد تابلو],M_Tablo.Code_M_Noe as [كد نوع] ,Name_M_Noe as [نوع تابلو],M_Tablo.Code_M_Malek as [كد مالك],Name_M_Malek " & _
			" as [نام مالك],M_Tablo.Code_M_Mantaghe as [كد منطقه] , Name_M_Mantaghe " & _
			" as [نام منطقه],M_Tablo.Code_M_ADD " & _
			" as [كد خيابان] ,Name_M_ADD as [نام خيابان],Matn  " & _
			" as [توضيحات], BGN as [بايگاني] From M_Tablo "
		SQL &= " Inner Join M_Noe On M_Tablo.Code_M_Noe = M_Noe.Code_M_Noe "
		SQL &= " Inner Join M_Malek On M_Tablo.Code_M_Malek = M_Malek.Code_M_Malek "
		SQL &= " Inner Join M_Mantaghe On M_Tablo.Code_M_Mantaghe = M_Mantaghe.Code_M_Mantaghe "
		SQL &= " Inner Join M_ADD On M_Tablo.Code_M_ADD = M_ADD.Code_M_ADD "
		' This always-present condition lets every optional filter start with AND.
		SQL &= " Where M_Tablo.Code_T > 0 "
		SQL_String = SQL_Filter
		' When Button1_Click calls this method, the sender is Button1, so only SQL_String is set
		' and no view is created.
		If sender.name = Me.CmdReport.Name Then
			' If creating the view fails, the method exits and no report is loaded.
			If Not Mdl_DB_Sql_Command(Me, Con, " Create View " & TMP_Name & " AS " & SQL & SQL_Filter, True, "") Then Exit Sub
			Dim s_Get As New DataSet
			Mdl_DB_Open_Data(Me, s_Get, Con, "Select * From " & TMP_Name, Nothing, "DB")
			Mdl_Reprot_Load(Me, s_Get, "M_Tablo", Nothing)
			' Runs Del_Filde with the view name only after the data has been read and the report
			' loaded.
			If Not Mdl_DB_Sql_Command(Me, Con, " Del_Filde " & TMP_Name, True, "") Then Exit Sub
		End If
	End Sub
	Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
		' Cleared first so that, if CmdReport_Click fails early, no stale filter from an earlier
		' call is passed on.
		SQL_String = Nothing
		CmdReport_Click(sender, e)
		' The second form gets only the filter clauses in SQL_String, not the full query.
		MDL_Form_Load(Me, frm_M_E_Report, VariantType.Null, SQL_String, True)
		SQL_String = Nothing
	End Sub

End Class
