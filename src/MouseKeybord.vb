Module MouseKeybord

    ''' <summary>
    ''' This is module-level state, so only one drag can be tracked at a time across all forms.
    ''' </summary>
    Public Mouse_Drog As Boolean, Mouse_x As Double, Mouse_y As Double
    Dim oHK_Meform As Form, oHK_Keycode As Integer
    Enum Zen_Noe_Lang
        ''' <summary>
        ''' These are Windows LCIDs, compared with Culture.LCID of each installed input language.
        ''' </summary>
        z_English = &H409
        z_Farsi = &H429
    End Enum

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

    Public Sub Mdl_Mouse_Move(ByVal e As MouseEventArgs, ByVal ZmindOpj As Object, ByVal MeForm As Form)
        If Mouse_Drog = True Then
            ' e.X is relative to the dragged control, which moves with the form, so the grab
            ' offset stays fixed. With Left 100, a grab at X=10 and a move to X=25, Left becomes
            ' 115.
            MeForm.Left = MeForm.Left + e.X - Mouse_x
            MeForm.Top = MeForm.Top + e.Y - Mouse_y
        End If
    End Sub

    Public Sub MDL_Hot_key(ByVal sender As Object, ByVal KeyCode As KeyEventArgs)
        oHK_Keycode = KeyCode.KeyCode
        ' A form without one of the named buttons or handlers raises an error on the late-bound
        ' access, and Resume Next skips it.
        On Error Resume Next

        ' A Ctrl press on its own returns before the Select.
        If KeyCode.KeyCode = Keys.ControlKey Then Exit Sub

        Select Case KeyCode.KeyCode
            Case Is = Keys.S
                ' Focus moves first so the control being edited loses focus before the click
                ' handler runs.
                If sender.Controls("cmdSave").CanFocus Then
                    sender.Controls("cmdSave").Focus()
                    ' The form must expose a handler with exactly this name. It is called
                    ' late-bound with Nothing as the event args.
                    Call sender.cmdSave_Click(sender, Nothing)
                Else

                End If
            Case Is = Keys.A
                If sender.Controls("CmdDeffult").CanFocus Then
                    sender.Controls("CmdDeffult").Focus()
                    Call sender.CmdDeffult_Click(sender, Nothing)
                End If

            Case Is = Keys.M
                If sender.Controls("CmdMore").CanFocus Then
                    sender.Controls("CmdMore").Focus()
                    Call sender.CmdMore_Click(sender, Nothing)
                End If
            Case Is = Keys.N
                If sender.Controls("cmdNew").CanFocus Then
                    sender.Controls("cmdNew").Focus()
                    Call sender.cmdnew_Click(sender, Nothing)
                Else
                    If sender.Controls("cmdSNew").CanFocus Then
                        sender.Controls("cmdSNew").Focus()
                        Call sender.CmdSNew_Click(sender, Nothing)
                    End If
                    ' This is a separate If, so when both buttons can take focus both handlers
                    ' run, cmdSNew first.
                    If sender.Controls("cmdNO").CanFocus Then
                        sender.Controls("cmdNO").Focus()
                        Call sender.cmdNo_Click(sender, Nothing)
                    End If
                End If
            Case Is = Keys.E
                If sender.Controls("cmdEdit").CanFocus Then
                    sender.Controls("cmdEdit").Focus()
                    Call sender.cmdEdit_Click(sender, Nothing)
                ElseIf sender.Controls("cmdSEdit").CanFocus Then
                    sender.Controls("cmdSEdit").Focus()
                    Call sender.cmdSedit_Click(sender, Nothing)
                End If

            Case Is = Keys.D
                If sender.Controls("cmdDelet").CanFocus Then
                    sender.Controls("cmdDelet").Focus()
                    Call sender.cmdDelet_Click(sender, Nothing)
                ElseIf sender.Controls("cmdSDelete").CanFocus Then
                    sender.Controls("cmdSDelete").Focus()
                    Call sender.cmdSdelete_Click(sender, Nothing)
                End If
            Case Is = Keys.Enter

                ' All three checks run, so one Enter can fire Select, OK and Report in turn.
                If sender.Controls("cmdSelect").CanFocus Then
                    sender.Controls("cmdSelect").Focus()
                    Call sender.cmdSelect_Click(sender, Nothing)
                End If

                If sender.Controls("cmdOK").CanFocus Then
                    sender.Controls("cmdOK").Focus()
                    Call sender.cmdOK_Click(sender, Nothing)
                End If

                If sender.Controls("CmdReport").CanFocus Then
                    sender.Controls("CmdReport").Focus()
                    Call sender.CmdReport_Click(sender, Nothing)
                End If
            Case Is = Keys.P
                If sender.Controls("cmdPrint").CanFocus Then
                    sender.Controls("cmdPrint").Focus()
                    Call sender.cmdPrint_Click(sender, Nothing)
                End If
            Case Is = Keys.F
                If sender.Controls("cmdFind").CanFocus Then
                    sender.Controls("cmdFind").Focus()
                    Call sender.cmdFind_Click(sender, Nothing)
                End If
            Case Is = Keys.K
                If sender.Controls("cmdKardex").CanFocus Then
                    sender.Controls("cmdKardex").Focus()
                    Call sender.cmdKardex_Click(sender, Nothing)
                End If
            Case Is = Keys.Back
                If sender.Controls("cmdPer").CanFocus Then
                    sender.Controls("cmdPer").Focus()
                    Call sender.cmdPer_Click(sender, Nothing)
                End If
            Case Is = Keys.F12
                If sender.Controls("cmdExit").CanFocus Then
                    sender.Controls("cmdExit").Focus()
                    Call sender.cmdExit_Click(sender, Nothing)
                End If
        End Select

    End Sub

    ''' <summary>
    ''' Returns False when the control cannot take focus or an error occurs.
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
        ' Return the Default input language
        Dim Def_Lng As InputLanguage = InputLanguage.DefaultInputLanguage
        Dim Cur_Lng As InputLanguage = InputLanguage.CurrentInputLanguage
        Dim Zen_Char As InputLanguage = Nothing
        ' Return the Current input language
        ' Loop through the Installed language
        For Each Zen_Char In InputLanguage.InstalledInputLanguages
            ' Check the Language ID
            If (Zen_Char.Culture.LCID = z_Lang) Then
                ' Exit For keeps Zen_Char on the language whose LCID matched.
                Exit For
            End If
        Next

        InputLanguage.CurrentInputLanguage = Zen_Char

    End Sub

    Public Sub MDL_Num_Adad(ByRef e As KeyPressEventArgs, Optional ByVal Char_Valed As String = "")
        Dim CH1 As String
        ' Backspace is always let through.
        If e.KeyChar = vbBack Then Exit Sub
        If Char_Valed <> "" Then
            ' Val reads a leading number and Trim turns it back to text, so only a digit survives
            ' unchanged. "7" gives "7" and is kept, while "x" or "." gives "0" and is rejected.
            If e.KeyChar.ToString <> Trim(Val(e.KeyChar.ToString)) Then
                CH1 = e.KeyChar.ToString
                ' Char_Valed is read as a Like pattern, so *, ?, # and [ ] keep their pattern
                ' meaning here.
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
