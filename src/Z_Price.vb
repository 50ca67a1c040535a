' A user control that wraps the text box txt_Price for whole-number amounts and reports edits
' through its own events. On focus the text is reformatted with default settings, and when focus
' leaves it is reformatted with negatives in parentheses and no digit grouping. z_Price reads the
' text back as a Double and writes it formatted. z_Horof passes the value to ConvertNumber. The
' focus handlers read SetFoucos, SelectColor and TextColor from the host form through late
' binding.
Option Strict Off
Option Explicit On
Public Class Z_Price

    Private Sub TextBox_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_Price.GotFocus
        ' The host form is typed as Object, so a form without these members raises an error, and
        ' Resume Next skips past it.
        On Error Resume Next
        Dim Frm_TMP As Object, Setfocus
        Frm_TMP = Me.FindForm
        txt_Price.Text = FormatNumber(txt_Price.Text, 0, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)
        Setfocus = CBool(Frm_TMP.SetFoucos)
        MDL_GotFocus(Setfocus, sender, Frm_TMP.SelectColor, True)
    End Sub
    Private Sub TextBox_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_Price.LostFocus
        On Error Resume Next
        Dim Frm_TMP As Object, Setfocus

        Frm_TMP = Me.FindForm
        txt_Price.Text = FormatNumber(txt_Price.Text, 0, TriState.True, TriState.True, TriState.False)

        Setfocus = CBool(Frm_TMP.SetFoucos)
        MDL_LostFocus(Setfocus, sender, Frm_TMP.TextColor, True)


    End Sub
    Public Event Z_Change(ByVal Sender As System.Object, ByVal e As System.EventArgs)
    Public Event Z_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
    Public Event Z_KeyLost(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)

    Private Sub TXT_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_Price.KeyPress

        RaiseEvent Z_KeyPress(Me, e)
        ' Z_KeyPress is raised before the zeros are appended, so its handlers see the text without
        ' them.
        If e.KeyChar = "+" Then txt_Price.Text &= "000"
        If e.KeyChar = "-" Then txt_Price.Text &= "00"
        ' sender is always txt_Price here, so this check always passes.
        If sender.Name = txt_Price.Name Then Call MDL_Num_Adad(e, "")
        If e.KeyChar <> ChrW(13) Then Exit Sub
        If sender.name = txt_Price.Name Then
            RaiseEvent Z_KeyLost(Me, e)
            Exit Sub
        End If


    End Sub
    Private Sub Z_Price_ForeColorChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.ForeColorChanged
        txt_Price.ForeColor = Me.ForeColor
    End Sub
    Private Sub Z_Price_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        txt_Price.Focus()
    End Sub
    Private Sub Z_Price_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.SizeChanged
        txt_Price.Left = 0
        txt_Price.Top = -1
        txt_Price.Height = Me.Height
        txt_Price.Width = Me.Width + 1
    End Sub
    'Properties Sections
    Public Property z_Price() As Double
        Get
            Dim doblTemp As Double = 0
            If txt_Price.Text = "" Then Exit Property
            If Mid(txt_Price.Text, 1, 1) = "(" Then
                ' For example, "(1500)" drops its first and last characters to give "1500", which
                ' becomes -1500. Grouping is turned off because Val stops at a comma, so
                ' Val("1,500") would give 1.
                doblTemp = Val(FormatNumber(Mid(txt_Price.Text, 2, txt_Price.Text.Length - 2), 0, TriState.True, TriState.True, TriState.False)) * -1
            Else
                doblTemp = Val(FormatNumber(txt_Price.Text, 0, TriState.True, TriState.True, TriState.False))
            End If
            Return doblTemp
        End Get
        Set(ByVal value As Double)
            ' Clearing the box fires TextChanged with empty text, so Z_Change is still raised.
            If value = 0 Then txt_Price.Clear() : Exit Property
            Dim response As String = ""
            response = FormatNumber(value, 0, TriState.True, TriState.True, TriState.True)
            ' Z_Change is raised only when the shown text actually changes.
            If txt_Price.Text <> response Then
                txt_Price.Text = response
                RaiseEvent Z_Change(Me, Nothing)
            End If
        End Set
    End Property
    'Return Horof 
    Public ReadOnly Property z_Horof(Optional ByVal Rial As Exchange = Exchange.Rial) As String
        Get
            Dim strTEmp As String = ""
            ' Val reads text that begins with "(" as 0, so a negative in parentheses returns "".
            If Val(txt_Price.Text) = 0 Then Return ""
            strTEmp = Val(FormatNumber(txt_Price.Text, 0, TriState.True, TriState.True, TriState.False))
            Return ConvertNumber(strTEmp, Rial)
        End Get
    End Property

    Private Sub Price_Bes_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_Price.TextChanged
        On Error GoTo Err_Handle
        Dim txtTest As String

        If txt_Price.Text = "" Then
            RaiseEvent Z_Change(sender, e)
        Else
            'check value like 2.500 = 2500
            'Instead of time fresh value on Text we intead compare with fresh Value
            txtTest = FormatNumber(txt_Price.Text, 0, TriState.True, TriState.True, TriState.UseDefault)
            ' Z_Change is raised only when Val of the raw text equals the formatted value. Grouped
            ' text such as "1,500" has a Val of 1 and so raises nothing.
            If Val(txt_Price.Text) = CDbl(txtTest) Then
                RaiseEvent Z_Change(sender, e)
            End If
        End If

        Exit Sub
Err_Handle:
        ' Text that FormatNumber cannot parse ends up here and is shown in a message box.
        MsgBox(Err.Description)
    End Sub

    Public Sub Clear()
        txt_Price.Clear()
    End Sub

    Public Property z_RedOnly() As Boolean
        Get
            Return txt_Price.ReadOnly
        End Get
        Set(ByVal value As Boolean)
            Dim BC
            ' The back colour is saved and written back so that switching ReadOnly leaves it as it
            ' was.
            BC = txt_Price.BackColor
            txt_Price.ReadOnly = value
            txt_Price.BackColor = BC
        End Set
    End Property
End Class
