' A lookup field pairs a numeric ID box (TextBox1) with a name box (TextBox2) that is filled from
' the database. When the ID box loses focus, or the select button returns a choice from
' MDL_Form_SMA, L_data runs a query built from z_Filde_Name, z_ID_Name and z_Name_Name, so those
' three must be set before any lookup. Pressing Enter raises Z_KeyLost, and every change to the
' name box raises Z_Change. SizeChanged lays out, from left to right, the name box, the ID box and
' the label.
Imports System.Windows.Forms

Public Class Z_SH

    Public Enum Ze_Noe_Main
        Tablo = 0
        Taghvim = 1
        Moshtary = 2
    End Enum

    Public Event Z_KeyLost(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
    Public Event Z_Change(ByVal sender As System.Object)

    ''' <summary>
    ''' In L_data these three untyped fields fill the query as the table after From, the column in
    ''' Where and the selected column. In this class x_SQL and x_NoeCode are only stored and
    ''' returned.
    ''' </summary>
    Private x_Filde_Name
    Private x_ID_Name
    Private x_Name_Name
    Private x_SQL
    Private x_NoeCode
    Private x_Noe As Ze_Noe_Main

    Private z_IS_Select As Boolean

    Public Sub CmdSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdSelect.Click
        Dim Note_sel
        Dim EE As New KeyPressEventArgs(ChrW(Keys.Enter))

        ' MDL_Form_SMA gets the owning form and x_Noe. Any result other than Nothing counts as a
        ' choice. The Enter key arguments let listeners treat a pick the same as pressing Enter.
        Note_sel = MDL_Form_SMA(Me.FindForm, Me.x_Noe, True, True)
        If Note_sel <> Nothing Then
            Me.TextBox1.Text = Note_sel
            z_IS_Select = True
            L_data()
            RaiseEvent Z_KeyLost(Me, EE)
        End If

    End Sub

    Public Property z_Caption() As String
        Get
            z_Caption = Me.Label1.Text
        End Get
        Set(ByVal Value As String)
            Me.Label1.Text = Value
            ' Label1's width is part of the width formula for both text boxes, so the layout is
            ' recalculated.
            Z_Select_SizeChanged(Me, Nothing)
        End Set
    End Property

    Public Property z_Filde_Name() As String
        Get
            z_Filde_Name = x_Filde_Name
        End Get
        Set(ByVal Value As String)
            x_Filde_Name = Value
        End Set
    End Property

    Public Property z_ID_Name() As String
        Get
            z_ID_Name = x_ID_Name
        End Get
        Set(ByVal Value As String)
            x_ID_Name = Value
        End Set
    End Property

    Public Property z_Name_Name() As String
        Get
            z_Name_Name = x_Name_Name
        End Get
        Set(ByVal Value As String)
            x_Name_Name = Value
        End Set
    End Property

    Public Property z_SQL() As String
        Get
            z_SQL = x_SQL
        End Get
        Set(ByVal Value As String)
            x_SQL = Value
        End Set
    End Property

    Public Property z_NoeCode() As Integer
        Get
            z_NoeCode = x_NoeCode
        End Get
        Set(ByVal Value As Integer)
            x_NoeCode = Value
        End Set
    End Property

    Public Property z_ID() As String
        Get
            ' Val reads the leading number of the text, so "12ab" gives 12 and an empty box gives
            ' 0. The number is returned as a String.
            z_ID = Val(Me.TextBox1.Text)

        End Get
        Set(ByVal Value As String)
            ' IDs whose Val is zero or negative are ignored and the current ID and name stay;
            ' Clear empties the field.
            If Val(Value) > 0 Then
                Me.TextBox1.Text = Value
                L_data()
            End If
        End Set
    End Property

    Public Property z_Text() As String
        Get
            z_Text = Me.TextBox2.Text
        End Get
        Set(ByVal Value As String)
            Me.TextBox2.Text = Value
        End Set
    End Property

    Public Property z_Noe As Ze_Noe_Main
        Get
            z_Noe = Me.x_Noe
        End Get
        Set(ByVal Value As Ze_Noe_Main)
            x_Noe = Value
        End Set
    End Property


    Private Sub TextBox_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox1.GotFocus
        ' If FindForm returns Nothing or the form has no SelectColor member, the late-bound error
        ' is skipped and no highlight is applied.
        On Error Resume Next
        Dim Frm_TMP
        Frm_TMP = Me.FindForm
        Call Mdl_GotFocus(True, sender, Frm_TMP.SelectColor, True)
    End Sub

    Private Sub TextBox_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox1.LostFocus
        On Error Resume Next
        Dim Frm_TMP
        Frm_TMP = Me.FindForm
        Call Mdl_LostFocus(True, sender, Frm_TMP.TextColor, True)
    End Sub

    Private Sub TextBox_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox1.KeyPress
        Call MDL_Num_Adad(e, "")
        ' Only Enter goes further. With an empty ID it opens the picker; otherwise it passes the
        ' original key arguments on through Z_KeyLost.
        If e.KeyChar <> ChrW(Keys.Enter) Then Exit Sub
        If TextBox1.Text = Nothing Then
            Call CmdSelect_Click(CmdSelect, Nothing)
        Else
            RaiseEvent Z_KeyLost(Me, e)
        End If
    End Sub

    ''' <summary>
    ''' This is a second handler on TextBox1.LostFocus, so a typed ID is resolved to a name each
    ''' time focus leaves the box.
    ''' </summary>
    Private Sub Z_Select_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1.LostFocus
        L_data()
    End Sub

    Private Sub Z_SH_EnabledChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.EnabledChanged
        If sender.enabled = False Then
            Me.TextBox2.BackColor = SystemColors.ButtonFace
            Me.CmdSelect.BackColor = Color.LightSlateGray
        Else
            ' On enable, the name box takes its colour back from the ID box.
            Me.TextBox2.BackColor = Me.TextBox1.BackColor
            Me.CmdSelect.BackColor = My.MySettings.Default.cmd_BackColor
        End If
    End Sub

    Private Sub Z_Select_SizeChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
        Me.CmdSelect.Top = (Me.Height - Me.CmdSelect.Height) / 2
        Me.TextBox1.Top = (Me.Height - Me.TextBox1.Height) / 2
        Me.TextBox2.Top = (Me.Height - Me.TextBox2.Height) / 2
        Me.Label1.Top = (Me.Height - Me.Label1.Height) / 2
        ' Example: width 400, label 60, button 25 leaves 300. The ID box gets 60 and the name box
        ' gets 240.
        Me.TextBox1.Width = (Me.Width - Me.Label1.Width - Me.CmdSelect.Width - 15) * 0.2
        Me.TextBox2.Width = (Me.Width - Me.Label1.Width - Me.CmdSelect.Width - 15) * 0.8
        Me.TextBox1.Left = Me.TextBox2.Width + Me.TextBox2.Left + 5
        Me.Label1.Left = Me.TextBox1.Width + Me.TextBox1.Left + 5
        ' If less than 100 pixels remain, the ID box would be narrower than 20. The name box is
        ' then hidden at width 0 and the ID box takes all the space from a fixed left of 41.
        If Me.TextBox1.Width < 20 Then
            Me.TextBox2.Width = 0
            Me.TextBox1.Width = Me.Width - Me.Label1.Width - Me.CmdSelect.Width - 15
            Me.TextBox1.Left = 41
        End If
    End Sub

    Private Sub L_data()
        ' An empty, zero or non-numeric ID clears the name without running a query.
        If Val(Me.TextBox1.Text) = 0 Then
            Me.TextBox2.Text = ""
            Exit Sub
        End If
        ' With the ID box holding 7, the query reads "Select <name column> From <table> Where <id
        ' column> = 7". Writing the result raises Z_Change.
        Me.TextBox2.Text = MDL_DB_Find_Data(Me.FindForm, MdlsDataBank.Con, "Select " & Me.x_Name_Name & " From " & Me.x_Filde_Name & " Where " & Me.x_ID_Name & " = " & Val(TextBox1.Text))
        z_IS_Select = False
    End Sub

    Public Sub Clear()
        z_IS_Select = False
        TextBox1.Clear()
        TextBox2.Clear()
    End Sub

    ''' <summary>
    ''' This fires for every change to the name box, including lookups, Clear and the z_Text setter.
    ''' </summary>
    Private Sub TextBox2_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox2.TextChanged
        RaiseEvent Z_Change(Me)
    End Sub

End Class
