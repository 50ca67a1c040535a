' A day cell in a calendar grid. Setting z_Date to a slash-separated date fills the labels with
' the day in three calendars and two month names. It then looks up ST_Taghvim to recolour the cell
' and set tooltip text. The mouse handlers switch BackColor between a hover colour, the default
' kept in Def_BackColor and the selected colour. Double-clicking any part of the cell raises
' Z_DoubleClick.
Imports MdlsDate
Imports MdlsDataBank
Imports System.Data.SqlClient
Public Class Z_Taghvim

    Public Event Z_DoubleClick(ByVal sender As Object, ByVal e As EventArgs)
    Private xxDate As String
    Private xIS_Select As Boolean = False
    ''' <summary>
    ''' Colour restored on mouse leave; zBackColor keeps it in step with BackColor.
    ''' </summary>
    Private Def_BackColor As Color = Color.SteelBlue
    Private Sub Z_K_Taghvim_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbl_ARMah.MouseEnter, lbl_ENMah.MouseEnter, lbl_Fa.MouseEnter, Lbl_En.MouseEnter, lbl_Ar.MouseEnter, Me.MouseEnter, Label2.MouseEnter
        ' zTooltTip is filled only when z_Date found a matching ST_Taghvim row.
        If zTooltTip <> "" Then
            ToltHelp.ToolTipTitle = Tool_Tatil
            ToltHelp.SetToolTip(sender, "-------------------------" & vbNewLine & zTooltTip)
        End If
        Me.BackColor = Color.LightSlateGray

    End Sub
    Private Sub Z_K_Taghvim_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbl_ARMah.MouseLeave, lbl_ENMah.MouseLeave, lbl_Fa.MouseLeave, Lbl_En.MouseLeave, lbl_Ar.MouseLeave, Me.MouseLeave, Label2.MouseLeave
        Me.BackColor = Def_BackColor
        ' A selected cell returns to its selected colour after hover, not to the default.
        If xIS_Select Then Me.BackColor = Color.DarkSlateGray
    End Sub
    Public Property zBackColor() As Color
        Get
            Return Def_BackColor

        End Get
        Set(ByVal value As Color)
            Def_BackColor = value
            Me.BackColor = value
        End Set
    End Property
    Public Property z_IS_Select() As Boolean
        Get
            Return xIS_Select
        End Get
        Set(ByVal value As Boolean)
            xIS_Select = value
            If xIS_Select Then
                Me.BackColor = Color.DarkSlateGray
            Else
                Me.BackColor = Def_BackColor
            End If
        End Set
    End Property
    Public Property z_Date() As String
        Get
            Return xxDate
        End Get
        Set(ByVal value As String)
            ' An empty value is ignored, so the previous date and labels stay.
            If value = "" Then Exit Property
            xxDate = value
            ' Parts are read as year, month, day: for "Y/M/D", lbl_Fa shows D and M/D goes into
            ' the query.
            Dim AA() As String = Split(value, "/")
            If AA.Length > 0 Then
                Dim ENT As Date = Pdate.ToDateTime(AA(0), AA(1), AA(2), 1, 1, 1, 1)
                lbl_Fa.Text = AA(2)
                Lbl_En.Text = ENT.Day
                ' The second date string is split the same way; AR(1) and AR(2) are its month and
                ' day.
                Dim AR() As String = Split(Mdl_Date_Load(ENT, HijriAdjustment), "/")
                lbl_Ar.Text = AR(2)
                lbl_ARMah.Text = Mdl_Date_Mah(AR(1))
                lbl_ENMah.Text = MonthName(ENT.Month)
                ' Set through zBackColor so that mouse leave restores this colour; a holiday row
                ' found below can replace it.
                If ENT.DayOfWeek = DayOfWeek.Friday Then : zBackColor = Color.Maroon
                Else : zBackColor = Color.SteelBlue
                End If
                ' Clears the previous date's tooltip so it does not carry over when the cell is
                ' reused.
                zTooltTip = ""
                Tool_Tatil = ""
                ToltHelp.RemoveAll()
                Dim tatil As Integer
                Dim Noetatil As Integer
                ' AND binds tighter than Or, so Noe_STG 0 rows match the first calendar's
                ' month/day and Noe_STG 1 rows match AR's month/day.
                Dim Matn As String = Mdl_DB_Find_Dual_Data(Me.FindForm, Con, "Select Matn,Noe_STG,Noe_Tatil From ST_Taghvim Where Date_STG ='" & AA(1) & "/" & AA(2) & "' AND Noe_STG = 0  Or Date_STG ='" & AR(1) & "/" & AR(2) & "' AND Noe_STG = 1 ", Noetatil, tatil, Nothing, Nothing, Nothing)
                If Matn <> Nothing Then
                    zTooltTip = Matn
                    ' Any other tatil value keeps the weekday colour but still sets the tooltip
                    ' text, with an empty title.
                    Select Case tatil
                        Case 0
                            zBackColor = Color.Crimson
                            Tool_Tatil = "تعطيل رسمي"
                        Case 1
                            zBackColor = Color.CadetBlue
                            Tool_Tatil = "مناسبت ويژه"
                    End Select
                End If
            End If
        End Set
    End Property
    Public zTooltTip As String
    Public Tool_Tatil As String
    Private Sub lbl_Fa_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lbl_Fa.DoubleClick, Label2.DoubleClick, Me.DoubleClick, Lbl_En.DoubleClick, lbl_Ar.DoubleClick, lbl_ARMah.DoubleClick, lbl_ENMah.DoubleClick
        ' Sends Me rather than the clicked label, so handlers can read z_Date from sender.
        RaiseEvent Z_DoubleClick(Me, e)
    End Sub

End Class
