' frm_ST_Err: the error window.
Imports System.IO

''' <summary>
''' Shown by MdlsError.Mdl_MSGX for every caught error: the Persian explanation ErrTXT, the raw
''' error in ErrObJ (number, description) and where it came from (MeformErr, ErrSender). On load
''' the error is appended as one line to the log file Dir_Error.
''' </summary>
Public Class frm_ST_Err

    Private Sub Frm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim Form_ As String = ""
        If MeformErr IsNot Nothing Then Form_ = MeformErr.Name & " (" & MeformErr.Text & ")"

        ErrObJ.Time = Now.ToString("yyyy/MM/dd HH:mm:ss", Globalization.CultureInfo.InvariantCulture)
        ErrObJ.ComputerName = ComputerName
        ErrObJ.UserName = z_User.Name_User
        ErrObJ.Sender = CStr(ErrSender)
        ErrObJ.Objects = Form_

        PictureBox1.Image = SystemIcons.Error.ToBitmap
        LblTXT.Text = ErrTXT
        LblNumber.Text = ErrObJ.Number
        LblSender.Text = Form_ & " - " & ErrObJ.Sender
        txtDescription.Text = ErrObJ.Description

        Mdl_Err_Log()
    End Sub

    ''' <summary>One line per error: time, computer, user, form, sender, number, description.</summary>
    Private Sub Mdl_Err_Log()
        On Error Resume Next
        If Dir_Error = "" Then Exit Sub
        Dim Line_ As String = Join(New String() {ErrObJ.Time, ErrObJ.ComputerName, ErrObJ.UserName, ErrObJ.Objects, ErrObJ.Sender, ErrObJ.Number, _
            Replace(Replace(ErrObJ.Description, vbCr, " "), vbLf, " ")}, " | ")
        File.AppendAllText(Dir_Error, Line_ & vbNewLine, System.Text.Encoding.UTF8)
    End Sub

    Public Sub CmdOk_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmdOk.Click
        Me.DialogResult = DialogResult.OK
    End Sub

End Class
