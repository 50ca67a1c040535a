''' <summary>
''' Edits the BGN value of one row in a caller-chosen table. The caller sets TableName and
''' TableCode, a ready-made WHERE condition, before showing the form. On load the current BGN is
''' read into Z_S_BGN. Save checks that the field is filled, then writes the value back with an
''' UPDATE and returns DialogResult.Yes.
''' </summary>
Public Class frm_M_BGN
    Public TableCode, TableName As String

#Region " Option Form "
    Public Meform
    Private Sub frm_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.Control = True Or e.KeyCode = Keys.F12 Then MDL_Hot_key(Me, e)
    End Sub
    Private Sub frmClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Mdl_FrmClosing(Me, Nothing)
    End Sub
#End Region

#Region "Option Graphic"
    Private Sub frm_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        Mdl_Graphic(Me, Color.Black, 5)
    End Sub
#End Region

#Region "Private Sub And Fanction"
    Private Sub Frm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' An empty string also equals Nothing in a VB comparison, so nothing is loaded unless a
        ' condition was given.
        If TableCode <> Nothing Then L_data()
    End Sub
    Private Sub timTool_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles timTool.Tick
        Me.ToltError.Hide(Me.Z_S_BGN)
        ' The timer hides the error tooltip once and is then turned off, so it does not fire
        ' again.
        Me.timTool.Enabled = False
    End Sub
    Private Sub TextBox_KeyPres(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Z_S_BGN.Z_KeyLost
        If e.KeyChar <> Chr(13) Then Exit Sub
        ' Pressing Enter in the field moves focus to the Save button instead of saving directly.
        If sender.Name = Z_S_BGN.Name Then Me.CmdSave.Focus()
    End Sub
    Sub L_data()
        On Error GoTo L0
        Dim Sqlstr As String

        Dim DsTemp As New DataSet
        Sqlstr = "Select BGN from " & TableName & " Where " & TableCode
        If Mdl_DB_Open_Data(Me, DsTemp, Con, Sqlstr, Nothing, "DB") = False Then Exit Sub
        Dim DT As DataTable = DsTemp.Tables("DB")
        ' If no row matches, the field keeps whatever it already holds.
        If DT.Rows.Count = 0 Then Exit Sub

        Z_S_BGN.z_ID = DT.Rows(0)("BGN")
        DT = Nothing : Exit Sub
L0:     Mdl_MSGX(Me, "L_Data_" & Me.Text, True, "")
    End Sub
    Private Function S_Data() As Boolean
        On Error GoTo L0
        Dim Sqlstr As String
        Sqlstr = " Update " & TableName & " Set "
        ' Val turns the text into a number, so "12a" becomes 12 and text that is not numeric
        ' becomes 0.
        Sqlstr = Sqlstr & "  BGN = " & Val(Z_S_BGN.z_ID)
        Sqlstr = Sqlstr & "  Where " & TableCode
        If Mdl_DB_Sql_Command(Me, Con, Sqlstr, True, "") = False Then Exit Function
        S_Data = True : Exit Function
L0:     Mdl_MSGX(Me, "S_Data_" & Me.Text, True, "")
    End Function
    Private Sub Empty()
        Z_S_BGN.Clear()
        TableCode = Nothing
    End Sub
    Sub CmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdSave.Click
        If Z_S_BGN.z_Text = Nothing Then
            Mdl_EmptyError(ToltError, Z_S_BGN, timTool, Z_S_BGN.z_Caption, "")
        Else
            ' If the update fails, DialogResult stays unset and the form remains open.
            If S_Data() = True Then Me.DialogResult = Windows.Forms.DialogResult.Yes
        End If
    End Sub

#End Region
End Class
