''' <summary>
''' A lookup dialog that lists rows of one table in the grid DGW, filtered as the user types in
''' TextBox1, and hands back the chosen row's code. The caller sets Name_Fild, Name_ID, Name_Name,
''' SQL_Select and optionally x_SQL_Filter before showing it. Each text change builds a query and
''' passes it to SMA, which fills the grid through Mdl_DB_SMA. Choosing a row sets DialogResult to
''' Yes and writes the grid's second-column value into Code_Select. The new, edit and delete buttons
''' use the same table settings and rerun the query when they succeed.
''' </summary>
Public Class frm_Select

    'Me Color
    Public SetFoucos As Boolean = True
    ''' <summary>
    ''' Taken from TextBox1's starting back colour in Frm_Load, and restored when the box loses
    ''' focus.
    ''' </summary>
    Public TextColor As Color
    Public SelectColor As Color = Color.LightCyan
    Public LBLColor As Color

    ''' <summary>
    ''' Name_Fild goes after From, Name_ID orders the rows and numbers them, and Name_Name is the
    ''' column matched with Like; x_SQL_Filter is pasted straight after the Like test, so it must be
    ''' empty or begin with a connective such as And.
    ''' </summary>
    Public Name_Fild As String
    Public Name_ID As String
    Public Me_Caption As String
    Public Name_Name As String
    Public MeName As String
    'filtring Fild
    Public x_SQL_Filter As String
    'For Initialize SELECT OF SQL
    Public SQL_Select As String

    Private Sub frm_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.Control = True Or e.KeyCode = Keys.F12 Then
            Mdl_Hot_key(Me, e)
        End If
    End Sub

    Private Sub frmClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Mdl_FrmClosing(Me, Nothing)
    End Sub

    Private Sub timTool_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timTool.Tick
        ToltError.Hide(TextBox1)
        timTool.Enabled = False
    End Sub

    Public Sub CmdExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdExit.Click
        Close()
    End Sub

    Private Sub Frm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        TextColor = TextBox1.BackColor
        ' Called directly because the empty starting text raises no TextChanged; Like '%%' then
        ' matches every non-null Name_Name, so the full list shows on open.
        TextBox_TextChanged(TextBox1, Nothing)

        ' Queues a Down then an Up keystroke for whichever control holds focus once loading ends.
        SendKeys.Send("{DOWN}")
        SendKeys.Send("{UP}")

    End Sub

    Private Sub TextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox1.KeyPress
        If e.KeyChar = Chr(13) Then
            DGW.Focus()
        End If
    End Sub

    Private Sub TextBox_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1.GotFocus
        Mdl_GotFocus(SetFoucos, sender, SelectColor, True)
    End Sub

    Private Sub TextBox_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1.LostFocus
        Mdl_LostFocus(SetFoucos, sender, TextColor, True)
    End Sub

    Private Sub TextBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged
        ' Quotes are doubled, so typing O'Neil gives Like '%O''Neil%'. The row number comes first,
        ' which puts the first column of SQL_Select in column 1, the column read as the code.
        SMA("Select ROW_NUMBER() OVER(ORDER BY " & Name_ID & ") as 'radif', " & SQL_Select & " From " & Name_Fild & _
            " Where " & Name_Name & " Like '%" & Replace(TextBox1.Text, "'", "''") & "%' " & x_SQL_Filter & " Order By " & Name_ID)
    End Sub

    Public Sub SMA(ByVal Sql_str As String)
        ' Stays 0 when the grid is empty, so no reselection happens after the reload.
        Dim Old_CellIndex As Integer

        If DGW.RowCount > 0 Then
            Old_CellIndex = DGW.CurrentRow.Index
        End If
        ' Cleared on every reload so a code from an earlier pick does not survive a new search.
        Code_Select = 0

        If Mdl_DB_SMA(Me, DGW, Con, Sql_str) = False Then
            Exit Sub
        End If
        With DGW
            .Columns.Item(0).HeaderText = "رديف"
            ' Widths come to 90% of the grid: a 500-pixel grid gives 50, 100 and 300.
            .Columns.Item(0).Width = .Width * 0.1
            .Columns.Item(1).Width = .Width * 0.2
            .Columns.Item(2).Width = .Width * 0.6
            If SQL_Select = "*" Then
                .Columns.Item(1).HeaderText = "كد"
                .Columns.Item(2).HeaderText = "عنوان"
            End If
        End With

        ' Because the test is > 0, a previous position on the first row is not restored. If row 7
        ' was current and only 3 rows return, row 2 is selected.
        If Old_CellIndex > 0 Then
            DGW.Focus()
            If Old_CellIndex >= DGW.RowCount Then
                Old_CellIndex = DGW.RowCount - 1
            End If
            If Old_CellIndex >= 0 Then
                DGW.Rows.Item(Old_CellIndex).Selected = True
            End If
        End If
    End Sub

    Public Sub CmdSelect_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmdSelect.Click
        If DGW.Rows.Count <= 0 Then
            Exit Sub
        End If
        ' Val gives 0 for empty or non-numeric cells, so such rows never close the dialog.
        If Val(DGW.CurrentRow.Cells(1).Value) > 0 Then
            DialogResult = Windows.Forms.DialogResult.Yes
            Code_Select = Val(DGW.CurrentRow.Cells(1).Value)
            Me.Close()
        End If
    End Sub

    Private Sub DGW_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DGW.KeyDown
        ' Delete clears the search and does not delete the row.
        If e.KeyCode = Keys.Delete Then
            TextBox1.Clear()
        End If
        ' Enter picks the highlighted row here, before the grid moves its current row down on it.
        If e.KeyCode = Keys.Enter Then
            CmdSelect_Click(CmdSelect, Nothing)
        End If
    End Sub

    Private Sub DGW_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles DGW.KeyPress
        ' Trimming the text raises TextChanged, which requeries the grid.
        If e.KeyChar = Chr(8) AndAlso Len(TextBox1.Text) > 0 Then
            TextBox1.Text = Microsoft.VisualBasic.Mid(TextBox1.Text, 1, Len(TextBox1.Text) - 1)
        End If

        ' Letters and digits typed on the grid go into the search, but spaces and punctuation do
        ' not.
        If Char.IsLetterOrDigit(e.KeyChar) = True Then
            TextBox1.Text += e.KeyChar.ToString
        End If
    End Sub

    Public Sub CmdNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdNew.Click
        Dim x_Form As Object = New frm_New_Select

        x_Form.Name_Fild = Name_Fild
        x_Form.Name_ID = Name_ID
        x_Form.Name_Name = Name_Name
        x_Form.me_Caption = Me_Caption
        x_Form.MeName = MeName
        ' Nothing opens the editor for a new record, while CmdEdit passes the current row's code.
        x_Form.Code_Data = Nothing

        ' The list is reloaded only when the editor reports Yes.
        If x_Form.ShowDialog = Windows.Forms.DialogResult.Yes Then
            TextBox_TextChanged(TextBox1, Nothing)
        End If
    End Sub

    Public Sub CmdEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdEdit.Click

        Dim x_Form As Object

        If DGW.RowCount = 0 Then
            Exit Sub
        End If
        x_Form = New frm_New_Select

        x_Form.Name_Fild = Name_Fild
        x_Form.Name_ID = Name_ID
        x_Form.Name_Name = Name_Name
        x_Form.me_Caption = Me_Caption
        x_Form.MeName = MeName
        x_Form.Code_Data = Val(DGW.CurrentRow.Cells(1).Value)

        If x_Form.ShowDialog = Windows.Forms.DialogResult.Yes Then
            TextBox_TextChanged(TextBox1, Nothing)
        End If
    End Sub

    Public Sub cmdDelet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelet.Click
        If DGW.RowCount = 0 Then
            Exit Sub
        End If

        ' The key passed is the current row's column-1 code, and the grid reloads only when the
        ' helper returns True.
        If Mdl_MsgBox_Delete(Me, Name_Fild, Name_ID, Val(DGW.CurrentRow.Cells(1).Value), Con, "", "") Then
            TextBox_TextChanged(TextBox1, Nothing)
        End If
    End Sub

End Class
