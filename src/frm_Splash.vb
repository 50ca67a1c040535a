''' <summary>
''' Runs a fade-in splash screen that slides in a login panel, checks the entered user code and
''' password, and then slides the panel out before the main form opens. Load parks the panel just
''' off the left edge. Timer1 fades the form in and then starts Timer3, which slides the panel in. A
''' successful login in cmdOK starts Timer2, which slides the panel out, shows MdiMainForm and sets
''' DialogResult to Yes; FormClosing checks that result.
''' </summary>
Public NotInheritable Class frm_Splash

    Public ErrTry As Integer

#Region " Private Methods "

    Private Sub Splash_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' The main form opens here only for a close whose result is Yes, which only the
        ' successful-login slide-out in Timer2 sets.
        If Me.DialogResult = Windows.Forms.DialogResult.Yes Then MdiMainForm.Show()
    End Sub

    Private Sub Form_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        Me.PnlUser.Visible = False
        Me.Version.Text = My.Application.Info.Version.ToString
        ' A Left equal to minus the width puts the panel's right edge at the form's left edge, so
        ' it starts hidden; for example, width 300 gives Left -300.
        Me.PnlUser.Left = -Me.PnlUser.Width
        Me.PnlUser.Visible = True

    End Sub

    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick

        ' The form clamps opacity to 1, so the equality test still succeeds when a step would
        ' overshoot; starting from 0, it takes two ticks (0.5, then 1).
        Me.Opacity = Me.Opacity + 0.5
        If Me.Opacity = 1 Then
            Me.Timer1.Enabled = False
            Me.Timer3.Enabled = True
        End If

    End Sub

#End Region

#Region " Panel User "

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click

        ' Comparing with Nothing treats it as an empty string, so a blank or whitespace-only box
        ' gets focus and no check runs.
        If Me.TextBoxUsername.Text.Trim = Nothing Then
            MouseKeybord.Focus_(Me.TextBoxUsername)
            Exit Sub
        ElseIf Me.TextBoxPassword.Text.Trim = Nothing Then
            MouseKeybord.Focus_(Me.TextBoxPassword)
            Exit Sub
        End If
        ' This stays disabled after a success while Timer2 slides the panel out; only a failure
        ' re-enables it.
        Me.cmdOK.Enabled = False
        ' A user code that is not a number matches no user.
        Dim Code As Long
        If Long.TryParse(Me.TextBoxUsername.Text, Code) AndAlso Mdl_UserCheck(Me, Code, Me.TextBoxPassword.Text) = True Then
            Me.lbl_Bar.Visible = True
            Me.lbl_Bar.Text = "در حال بارگذاري نرم افزار . . ."
            Me.Timer2.Enabled = True
        Else
            MDL_MsgBox("اطلاعات كاربري شما اشتباه است" _
            , Noe_Msgbox.OkOnlyCrit, "امنيت برنامه")
            ' Failures accumulate for the form's lifetime and are not reset here, so Mdl_TryUser
            ' runs only on exactly the third failure.
            Me.ErrTry += 1
            If Me.ErrTry = 3 Then Mdl_TryUser()
            Me.cmdOK.Enabled = True
        End If
    End Sub

    Private Sub Timer3_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer3.Tick

        ' The test runs before the move, so the panel overshoots 10: from -300 in 5 px steps it
        ' reaches 15, disables on that tick, and still ends at 20.
        If Me.PnlUser.Left > 10 Then sender.Enabled = False
        Me.PnlUser.Left += 5

    End Sub

    Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer2.Tick

        ' The panel slides left 10 px per tick until it is fully hidden with a 10 px margin; the
        ' move below still runs on the final tick.
        If Me.PnlUser.Left < -Me.PnlUser.Width - 10 Then
            sender.Enabled = False
            MdiMainForm.Show()
            Me.DialogResult = Windows.Forms.DialogResult.Yes
        End If
        Me.PnlUser.Left -= 10

    End Sub

    Private Sub TextBox_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxPassword.GotFocus, TextBoxUsername.GotFocus
        sender.SelectAll()
        ' Making cmdOK the accept button once the password box gets focus lets Enter submit the
        ' login from there.
        If sender.name = Me.TextBoxPassword.Name Then Me.AcceptButton = Me.cmdOK
    End Sub

    Private Sub TextBox_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        If sender.name = Me.TextBoxPassword.Name Then Me.AcceptButton = Nothing
    End Sub

    ''' <summary>
    ''' End terminates the application at once, so the main form is never shown.
    ''' </summary>
    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        End

    End Sub

    Private Sub ComboBox1_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)

        Select Case e.KeyChar
            Case ChrW(Keys.Enter)
                MouseKeybord.Focus_(Me.TextBoxUsername)
        End Select
    End Sub

    Private Sub TextBoxPassword_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBoxUsername.KeyPress, TextBoxPassword.KeyPress
        Select Case e.KeyChar
            Case ChrW(Keys.Enter)
                Select Case sender.name
                    Case Me.TextBoxUsername.Name
                        ' Enter moves focus forward only when the box has text; an empty box keeps
                        ' focus.
                        If sender.text <> "" Then Me.TextBoxPassword.Focus()
                    Case Me.TextBoxPassword.Name
                        If sender.text <> "" Then Me.cmdOK.Focus()
                End Select
        End Select
    End Sub
#End Region

End Class
