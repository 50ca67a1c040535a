' frm_ST_Server: the server settings dialog.
''' <summary>
''' Asked by MdlsDir.Mdl_Dir_Server when Server.ini is missing: the server name, the SQL user and
''' password and the folder of the database file go into db_ServerName, db_UserName, db_Password
''' and db_Patch; the caller writes them to Server.ini. OK returns DialogResult.OK, Cancel returns
''' Cancel (the caller then ends the program).
''' </summary>
Public Class frm_ST_Server

    Private Sub Frm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        txtServer.Text = db_ServerName
        txtUser.Text = db_UserName
        txtPass.Text = db_Password
        txtPatch.Text = db_Patch
    End Sub

    Public Sub CmdOk_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmdOk.Click
        If txtServer.Text.Trim = "" Then
            Mdl_EmptyError(ToltError, txtServer, timTool, Label1.Text, "")
        ElseIf txtUser.Text.Trim = "" Then
            Mdl_EmptyError(ToltError, txtUser, timTool, Label2.Text, "")
        Else
            ' The caller writes these lines to Server.ini and reads them back with Input, which
            ' splits at commas: a value with a comma ("host,port") is written in quotes, which
            ' Input removes.
            db_ServerName = Quote_(txtServer.Text.Trim)
            db_UserName = Quote_(txtUser.Text.Trim)
            db_Password = txtPass.Text
            ' The caller adds "\" and the file name: no trailing backslash.
            db_Patch = Quote_(txtPatch.Text.Trim.TrimEnd("\"c, "/"c))
            Me.DialogResult = DialogResult.OK
        End If
    End Sub

    Private Function Quote_(ByVal Value As String) As String
        If Value.Contains(",") Then Return Chr(34) & Value & Chr(34)
        Return Value
    End Function

    Public Sub CmdCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmdCancel.Click
        Me.DialogResult = DialogResult.Cancel
    End Sub

    Private Sub timTool_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timTool.Tick
        ToltError.Hide(txtServer)
        ToltError.Hide(txtUser)
        timTool.Enabled = False
    End Sub

End Class
