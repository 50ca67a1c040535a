''' <summary>
''' A user control that picks a record by numeric code: TextBox1 holds the code, TextBox2 shows the
''' matching name, Label1 is the caption and CmdSelect opens the frm_Select dialog. The table, ID
''' column and name column set through the z_ properties configure the dialog and also build the
''' lookup query that fills TextBox2 from the code. A dialog pick, setting z_ID or leaving TextBox1
''' all run the lookup. Pressing Enter raises Z_KeyLost when a code is present, or opens the dialog
''' when it is empty.
''' </summary>
Public Class Z_Select
    Private x_Filde_Name As String
    Private x_ID_Name As String
    Private x_Name_Name As String

    Private x_Form_Name As String

    Private x_SQL_Filter As String
    Private x_SQL_Select As String = "*"
    Public Sub CmdSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdSelect.Click
        ' Declared as Object, so the dialog's properties are bound by name at run time.
        Dim SelectForm As Object = New frm_Select

        SelectForm.Name_Fild = x_Filde_Name
        SelectForm.Name_ID = x_ID_Name
        SelectForm.Me_Caption = Label1.Text
        SelectForm.MeName = x_Form_Name
        SelectForm.Name_Name = x_Name_Name
        SelectForm.SQL_Select = x_SQL_Select
        SelectForm.x_SQL_Filter = x_SQL_Filter

        ' Code_Select is reset before the dialog so that only a value set during this dialog is
        ' copied into TextBox1 on a Yes result.
        Code_Select = 0

        If SelectForm.ShowDialog = Windows.Forms.DialogResult.Yes Then
            TextBox1.Text = Code_Select
            Call L_data()

            ' Passes an Enter key so handlers treat a dialog pick like pressing Enter in a filled
            ' code box.
            RaiseEvent Z_KeyLost(Me, New KeyPressEventArgs(Chr(13)))
        End If
        SelectForm.Dispose()

    End Sub
    Public Event Z_KeyLost As Z_KeyLostEventHandler
    Public Delegate Sub Z_KeyLostEventHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
    '============================================================================

    Public Property z_Caption() As String
        Get
            Return Label1.Text
        End Get
        Set(ByVal value As String)
            Label1.Text = value
            ' The layout uses Label1.Width, so it is recomputed after the caption changes.
            Call Z_Select_SizeChanged(Me, Nothing)
        End Set
    End Property
    Public Property z_Form_Name() As String
        Get
            Return x_Form_Name
        End Get
        Set(ByVal value As String)
            x_Form_Name = value
        End Set
    End Property
    Public Property z_Filde_Name() As String
        Get
            Return x_Filde_Name
        End Get
        Set(ByVal value As String)
            x_Filde_Name = value
        End Set
    End Property
    Public Property z_ID_Name() As String
        Get
            Return x_ID_Name
        End Get
        Set(ByVal value As String)
            x_ID_Name = value
        End Set
    End Property
    Public Property z_Name_Name() As String
        Get
            Return x_Name_Name
        End Get
        Set(ByVal value As String)
            x_Name_Name = value
        End Set
    End Property

    Public Property z_ID As Object
        Get
            Return TextBox1.Text
        End Get
        Set(ByVal value As Object)
            ' Nothing is ignored, which leaves the current code and name in place.
            If value Is Nothing Then Exit Property
            TextBox1.Text = value
            Call L_data()
        End Set
    End Property
    Public Property z_Text() As String
        Get
            Return TextBox2.Text
        End Get
        Set(ByVal value As String)
            TextBox2.Text = value
        End Set
    End Property
    '==================================================
    Public Property z_SQL_Select() As String
        Get
            Return x_SQL_Select
        End Get
        Set(ByVal value As String)
            x_SQL_Select = value
        End Set
    End Property
    Public Property z_SQL_Filter() As String
        Get
            Return x_SQL_Filter
        End Get
        Set(ByVal value As String)
            x_SQL_Filter = value
        End Set
    End Property
    '============================================================================================
    Private Sub TextBox_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1.GotFocus
        ' Errors are suppressed because the host form is reached late-bound and may lack SetFoucos
        ' or SelectColor.
        On Error Resume Next
        With CObj(Me.FindForm)
            Call Mdl_GotFocus(.SetFoucos, sender, .SelectColor, True)
        End With
    End Sub

    Private Sub TextBox_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1.LostFocus
        On Error Resume Next
        With CObj(Me.FindForm)
            Call Mdl_LostFocus(.SetFoucos, sender, .TextColor, True)
        End With
    End Sub
    '============================================================================================
    Private Sub TextBox_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox1.KeyPress
        ' Only Enter is handled; every other key passes through untouched.
        If e.KeyChar <> Chr(13) Then Exit Sub
        If TextBox1.Text = Nothing Then
            Call CmdSelect_Click(CmdSelect, Nothing)
        Else
            RaiseEvent Z_KeyLost(Me, e)
        End If
    End Sub
    '=================================================================================================
    Private Sub L_data()
        ' An empty or non-numeric code, such as "12a", skips the lookup and leaves TextBox2
        ' unchanged.
        If TextBox1.Text = Nothing Then Exit Sub
        Dim ID_Value As Long
        If Not Long.TryParse(TextBox1.Text, ID_Value) Then Exit Sub
        TextBox2.Text = MDL_DB_Find_Data(Me.FindForm, Con, "Select " & x_Name_Name & " From " & x_Filde_Name & " Where " & x_ID_Name & " = " & ID_Value.ToString())
    End Sub

    ''' <summary>
    ''' This handler runs on TextBox1.LostFocus alongside TextBox_LostFocus, so leaving the box both
    ''' restores its colour and refreshes the name.
    ''' </summary>
    Private Sub Z_Select_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox1.LostFocus
        Call L_data()
    End Sub
    Private Sub Z_Select_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
        CmdSelect.Top = (Me.Height - CmdSelect.Height) / 2
        TextBox1.Top = (Me.Height - TextBox1.Height) / 2
        TextBox2.Top = (Me.Height - TextBox2.Height) / 2
        Label1.Top = (Me.Height - Label1.Height) / 2

        ' The free width is split 20/80. With width 300, a 60 label and a 25 button, 200 remains,
        ' so TextBox1 gets 40 and TextBox2 gets 160. The controls are then placed left to right:
        ' TextBox2, TextBox1, then the label.
        TextBox1.Width = (Me.Width - Label1.Width - CmdSelect.Width - 15) * 0.2
        TextBox2.Width = (Me.Width - Label1.Width - CmdSelect.Width - 15) * 0.8

        TextBox1.Left = TextBox2.Width + TextBox2.Left + 5
        Label1.Left = TextBox1.Width + TextBox1.Left + 5

        ' If the free width is 90, TextBox1 would get only 18. In that case TextBox2 is hidden at
        ' width 0 and TextBox1 takes all 90.
        If TextBox1.Width < 20 Then
            TextBox2.Width = 0 : TextBox1.Width = Me.Width - Label1.Width - CmdSelect.Width - 15
            TextBox1.Left = 41
        End If
    End Sub

    Private Sub Z_SH_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.EnabledChanged
        ' The sender is the control itself, so its own Enabled state picks the colours.
        If sender.enabled = False Then
            TextBox2.BackColor = SystemColors.ButtonFace
            CmdSelect.BackColor = Color.LightSlateGray
        Else
            TextBox2.BackColor = TextBox1.BackColor
            CmdSelect.BackColor = My.Settings.cmd_BackColor
        End If
    End Sub
    '=====================================================================================================
    Public Sub Clear()
        ' Only the texts are cleared; the table, column and SQL settings are kept.
        TextBox1.Clear()
        TextBox2.Clear()
    End Sub
End Class
