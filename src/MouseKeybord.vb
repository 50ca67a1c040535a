''' <summary>
''' Shared helpers for Windows Forms: dragging a form by the mouse, turning key presses into clicks
''' on a form's named buttons, switching the keyboard input language, and limiting a text box's keys
''' to digits. The three mouse handlers share the drag fields: Mdl_Mouse_Down sets them,
''' Mdl_Mouse_Move reads them while the flag is set, and Mdl_Mouse_Up clears the flag, so they must
''' be wired to the same control. Button names and click handlers are reached by late binding, so
''' each form must expose methods with the expected names.
''' </summary>
Module MouseKeybord

    ''' <summary>
    ''' Drag state. Mouse_x and Mouse_y hold the grab point in the coordinates of the control that
    ''' raised MouseDown.
    ''' </summary>
    Public Mouse_Drog As Boolean, Mouse_x As Double, Mouse_y As Double
    Dim oHK_Meform As Form, oHK_Keycode As Integer
    Enum Zen_Noe_Lang
        ''' <summary>
        ''' Values are compared against Culture.LCID in Mdl_Chang_Lang.
        ''' </summary>
        z_English = &H409
        z_Farsi = &H429
    End Enum

    ''' <summary>
    ''' ZmindOpj is late-bound and only needs a settable Cursor property.
    ''' </summary>
    Public Sub Mdl_Mouse_Down(ByVal e As MouseEventArgs, ByVal ZmindOpj As Object)
        Mouse_Drog = True
        Mouse_y = e.Y
        Mouse_x = e.X

        '--------------------------------------
        ZmindOpj.Cursor = Cursors.SizeAll
    End Sub
    Public Sub Mdl_Mouse_Up(ByVal e As MouseEventArgs, ByVal ZmindOpj As Object)
        Mouse_Drog = False

        ZmindOpj.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' e.X is relative to the control, which moves with the form, so the offset from the grab point
    ''' is the distance to move. Example: grabbed at x=10, moved to x=15, so Left grows by 5 and the
    ''' cursor sits at x=10 on the control again.
    ''' </summary>
    Public Sub Mdl_Mouse_Move(ByVal e As MouseEventArgs, ByVal ZmindOpj As Object, ByVal MeForm As Form)
        If Mouse_Drog = True Then
            MeForm.Left = MeForm.Left + e.X - Mouse_x
            MeForm.Top = MeForm.Top + e.Y - Mouse_y
        End If
    End Sub

    ''' <summary>
    ''' The named button wherever it sits on the form: the forms keep their buttons in a group box,
    ''' out of reach of Controls(name). A missing one gives a control that can't take focus, so its
    ''' branch is skipped.
    ''' </summary>
    Private Function HK_Cmd(ByVal MeForm As Control, ByVal cName As String) As Control
        Dim Found() As Control = MeForm.Controls.Find(cName, True)
        If Found.Length = 0 Then Return New Control
        Return Found(0)
    End Function

    ''' <summary>
    ''' sender must be the form. Each key is mapped to a button name; when that button is found and
    ''' can take focus, it is focused and the form's handler is called directly with Nothing as
    ''' EventArgs. Late-bound names match without regard to case. No modifier keys are tested here.
    ''' </summary>
    Public Sub MDL_Hot_key(ByVal sender As Object, ByVal KeyCode As KeyEventArgs)
        oHK_Keycode = KeyCode.KeyCode
        ' A form without one of the named handlers raises an error on the late-bound call, and
        ' Resume Next skips it.
        On Error Resume Next

        ' Ctrl pressed on its own arrives as ControlKey, so that keystroke does nothing.
        If KeyCode.KeyCode = Keys.ControlKey Then Exit Sub

        Select Case KeyCode.KeyCode
            Case Is = Keys.S
                If HK_Cmd(sender, "cmdSave").CanFocus Then
                    HK_Cmd(sender, "cmdSave").Focus()
                    Call sender.cmdSave_Click(sender, Nothing)
                Else

                End If
            Case Is = Keys.A
                If HK_Cmd(sender, "CmdDeffult").CanFocus Then
                    HK_Cmd(sender, "CmdDeffult").Focus()
                    Call sender.CmdDeffult_Click(sender, Nothing)
                End If

            Case Is = Keys.M
                If HK_Cmd(sender, "CmdMore").CanFocus Then
                    HK_Cmd(sender, "CmdMore").Focus()
                    Call sender.CmdMore_Click(sender, Nothing)
                End If
            ' If cmdNew can't take focus, cmdSNew and cmdNO are tried one after the other, so both
            ' handlers can run.
            Case Is = Keys.N
                If HK_Cmd(sender, "cmdNew").CanFocus Then
                    HK_Cmd(sender, "cmdNew").Focus()
                    Call sender.cmdnew_Click(sender, Nothing)
                Else
                    If HK_Cmd(sender, "cmdSNew").CanFocus Then
                        HK_Cmd(sender, "cmdSNew").Focus()
                        Call sender.CmdSNew_Click(sender, Nothing)
                    End If
                    If HK_Cmd(sender, "cmdNO").CanFocus Then
                        HK_Cmd(sender, "cmdNO").Focus()
                        Call sender.cmdNo_Click(sender, Nothing)
                    End If
                End If
            ' Exclusive fallback: cmdSEdit runs only when cmdEdit can't take focus.
            Case Is = Keys.E
                If HK_Cmd(sender, "cmdEdit").CanFocus Then
                    HK_Cmd(sender, "cmdEdit").Focus()
                    Call sender.cmdEdit_Click(sender, Nothing)
                ElseIf HK_Cmd(sender, "cmdSEdit").CanFocus Then
                    HK_Cmd(sender, "cmdSEdit").Focus()
                    Call sender.cmdSedit_Click(sender, Nothing)
                End If

            Case Is = Keys.D
                If HK_Cmd(sender, "cmdDelet").CanFocus Then
                    HK_Cmd(sender, "cmdDelet").Focus()
                    Call sender.cmdDelet_Click(sender, Nothing)
                ElseIf HK_Cmd(sender, "cmdSDelete").CanFocus Then
                    HK_Cmd(sender, "cmdSDelete").Focus()
                    Call sender.cmdSdelete_Click(sender, Nothing)
                End If
            ' The three checks are not exclusive: Select, OK and Report each run if their button
            ' can take focus. Each later check sees the state left by the earlier handler.
            Case Is = Keys.Enter

                If HK_Cmd(sender, "cmdSelect").CanFocus Then
                    HK_Cmd(sender, "cmdSelect").Focus()
                    Call sender.cmdSelect_Click(sender, Nothing)
                End If

                If HK_Cmd(sender, "cmdOK").CanFocus Then
                    HK_Cmd(sender, "cmdOK").Focus()
                    Call sender.cmdOK_Click(sender, Nothing)
                End If

                If HK_Cmd(sender, "CmdReport").CanFocus Then
                    HK_Cmd(sender, "CmdReport").Focus()
                    Call sender.CmdReport_Click(sender, Nothing)
                End If
            Case Is = Keys.P
                If HK_Cmd(sender, "cmdPrint").CanFocus Then
                    HK_Cmd(sender, "cmdPrint").Focus()
                    Call sender.cmdPrint_Click(sender, Nothing)
                End If
            Case Is = Keys.F
                If HK_Cmd(sender, "cmdFind").CanFocus Then
                    HK_Cmd(sender, "cmdFind").Focus()
                    Call sender.cmdFind_Click(sender, Nothing)
                End If
            Case Is = Keys.K
                If HK_Cmd(sender, "cmdKardex").CanFocus Then
                    HK_Cmd(sender, "cmdKardex").Focus()
                    Call sender.cmdKardex_Click(sender, Nothing)
                End If
            Case Is = Keys.Back
                If HK_Cmd(sender, "cmdPer").CanFocus Then
                    HK_Cmd(sender, "cmdPer").Focus()
                    Call sender.cmdPer_Click(sender, Nothing)
                End If
            Case Is = Keys.F12
                ' F12 does what Esc does (the exit buttons' tooltip says "(Esc) - (F12)"): it clicks
                ' the form's CancelButton, which most forms close through by its DialogResult, with
                ' no cmdExit_Click to call.
                sender.CancelButton.PerformClick()
        End Select

    End Sub

    ''' <summary>
    ''' Returns True only when the target could take focus and Focus returned without error. Any
    ''' error, for example a sender lacking CanFocus, jumps to ERR and leaves the result False.
    ''' </summary>
    Public Function Focus_(ByVal sender As Object) As Boolean
        On Error GoTo ERR

        If sender.CanFocus Then
            sender.Focus()
            Focus_ = True
        End If
ERR:
    End Function
    Public Sub Mdl_Mouse_Pointer(ByVal Noe_Pointer As Integer)

    End Sub

    Public Sub Mdl_Chang_Lang(ByVal z_Lang As Zen_Noe_Lang)
        Dim Zen_Char As InputLanguage = Nothing
        ' Loop through the Installed language
        For Each Zen_Char In InputLanguage.InstalledInputLanguages
            ' Check the Language ID
            If (Zen_Char.Culture.LCID = z_Lang) Then
                Exit For
            End If
        Next

        ' A For Each that ends without Exit For leaves the last installed language in Zen_Char,
        ' not Nothing. The LCID test therefore stops a switch to that language, and with no match
        ' the current language stays.
        If Zen_Char IsNot Nothing AndAlso Zen_Char.Culture.LCID = z_Lang Then InputLanguage.CurrentInputLanguage = Zen_Char

    End Sub

    ''' <summary>
    ''' Backspace always passes. A key counts as a digit when its text equals Trim(Val(text)): "7"
    ''' gives "7" and is kept, while "x" gives "0" and is suppressed by Handled. A space also gives
    ''' "0", so it is blocked too.
    ''' </summary>
    Public Sub MDL_Num_Adad(ByRef e As KeyPressEventArgs, Optional ByVal Char_Valed As String = "")
        Dim CH1 As String
        If e.KeyChar = vbBack Then Exit Sub
        If Char_Valed <> "" Then
            If e.KeyChar.ToString <> Trim(Val(e.KeyChar.ToString)) Then
                CH1 = e.KeyChar.ToString
                ' Char_Valed is used as a Like pattern. For example, "." lets "." through because
                ' "." Like "*.*" is true.
                If CH1 Like "*" & Char_Valed & "*" Then
                Else
                    e.Handled = True
                End If
            End If
        Else
            If e.KeyChar.ToString <> Trim(Val(e.KeyChar.ToString)) Then e.Handled = True
        End If
    End Sub


End Module
