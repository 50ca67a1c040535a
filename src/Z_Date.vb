' A Persian-calendar date entry control built from three text boxes for year, month and day, whose
' values z_Text joins as "year/month/day". Typing auto-advances focus once the year or month box
' fills, Enter steps through the boxes, and arrow keys at a box's edge move to its neighbour.
' Leaving a box pads or defaults its text from today's date in PersianCalendar, and the z_Text
' setter reuses that by calling the focus-lost handler directly. GotBool is true only while a box
' has focus, so auto-advance happens during typing but not when text is set in code.
Imports System
Imports System.Drawing
Imports System.Windows.Forms
Imports System.Globalization
Public Class Z_Date
    Inherits System.Windows.Forms.UserControl

    Public Event Change(ByVal Sender As Object, ByVal e As System.EventArgs)
    Public Event Z_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
    Public Event Z_KeyLost(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)

    ''' <summary>
    ''' Set by TXT_GotFocus and cleared by TXT_LostFocus and the z_Text setter; TxT_Change checks it
    ''' before moving focus.
    ''' </summary>
    Dim GotBool As Boolean = False

    Dim PDate As New PersianCalendar
    Dim m_dateM As Object
    ''' <summary>
    ''' When False, Load disables the year box and starts focus in the month box.
    ''' </summary>
    Dim x_IS_No_Sale As Boolean = True

    Private Sub TXT_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TXT1.GotFocus, TXT2.GotFocus, TXT3.GotFocus
        If sender.name = TXT1.Name Then
            ' Selects two characters from index 2, so a four-character year highlights only its
            ' last two.
            sender.select(2, 2)
        ElseIf sender.name = TXT2.Name Or sender.name = TXT3.Name Then
            sender.SelectAll()
        End If
        GotBool = True
    End Sub

    Private Sub TXT_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TXT1.KeyPress, TXT2.KeyPress, TXT3.KeyPress
        If sender.Name = TXT1.Name Or sender.Name = TXT2.Name Or sender.Name = TXT3.Name Then Call MouseKeybord.MDL_Num_Adad(e, "")
        ' Enter moves year to month to day; on the day box it raises Z_KeyLost instead, and
        ' Z_KeyPress follows for Enter in any box.
        If e.KeyChar = ChrW(Keys.Enter) Then
            Select Case sender.name

                Case TXT1.Name
                    TXT2.Focus()
                Case TXT2.Name
                    TXT3.Focus()
                Case TXT3.Name
                    RaiseEvent Z_KeyLost(Me, e)
            End Select
            RaiseEvent Z_KeyPress(Me, e)
        End If
    End Sub

    Private Sub TXT_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TXT1.KeyUp, TXT2.KeyUp, TXT3.KeyUp
        If e.KeyCode = Keys.Left Then
            Select Case sender.name
                Case TXT2.Name
                    ' Left jumps back only when the caret sits at MaxLength, and Right jumps
                    ' forward only at position 0, so arrows inside a box still move the caret.
                    If sender.SelectionStart = sender.MaxLength Then
                        TXT1.Focus()
                    End If
                Case TXT3.Name
                    If sender.SelectionStart = sender.MaxLength Then
                        TXT2.Focus()
                    End If
            End Select
        End If

        If e.KeyCode = Keys.Right Then
            Select Case sender.name
                Case TXT1.Name
                    If TXT1.SelectionStart = 0 Then
                        TXT2.Focus()
                    End If
                Case TXT2.Name
                    If TXT2.SelectionStart = 0 Then
                        TXT3.Focus()
                    End If
            End Select
        End If
    End Sub

    Private Sub TXT_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TXT1.LostFocus, TXT2.LostFocus, TXT3.LostFocus
        GotBool = False
        Select Case sender.name

            Case TXT1.Name

                ' Only lengths 0 to 3 are filled in; for example "5" becomes "1385" and "02"
                ' becomes "1302", while empty text takes the current Persian year.
                If Not Len(TXT1.Text) = TXT1.MaxLength Then
                    Select Case Len(TXT1.Text)
                        Case 0 : sender.text = PDate.GetYear(Now)
                        Case 1 : sender.text = "138" & sender.text
                        Case 2 : sender.text = "13" & sender.text
                        Case 3 : sender.text = "1" & sender.text
                    End Select
                End If

            Case TXT2.Name

                ' Zero or non-numeric text takes today's month; with a MaxLength of 2, "3" then
                ' becomes "03", and the second check appends "1" only if the text is still short.
                If Val(sender.text) = 0 Then sender.text = PDate.GetMonth(Now)
                If Not Len(sender.text) = sender.MaxLength Then sender.text = "0" & sender.text
                If Not Len(sender.text) = sender.MaxLength Then sender.text = sender.text & "1"

            Case TXT3.Name

                ' Same defaulting and padding as the month box, using today's day of the month.
                If Val(sender.text) = 0 Then sender.text = PDate.GetDayOfMonth(Now)
                If Not Len(sender.text) = sender.MaxLength Then sender.text = "0" & sender.text
                If Not Len(sender.text) = sender.MaxLength Then sender.text = sender.text & "1"

        End Select
        GotBool = False

    End Sub

    Private Sub TxT_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles TXT1.TextChanged, TXT2.TextChanged, TXT3.TextChanged
        Select Case sender.name
            Case TXT1.Name
            Case TXT2.Name
                ' Month above 12 is clamped to 12 and day above 31 resets to "01"; the assignment
                ' fires TextChanged again, which then passes the check.
                If Val(sender.Text) > 12 Then sender.Text = 12 : sender.Selectall()
            Case TXT3.Name
                If Val(sender.Text) > 31 Then sender.Text = "01" : sender.Selectall()
        End Select

        If GotBool = True Then
            ' The day box never auto-advances, so focus stays there after the last digit.
            If Len(sender.text) = sender.MaxLength And sender.name <> TXT3.Name Then
                Select Case sender.name
                    Case TXT1.Name : If sender.CanFocus Then TXT2.Focus()
                    Case TXT2.Name : If sender.CanFocus Then TXT3.Focus()
                End Select
            End If
        End If
        RaiseEvent Change(Me, e)
        ' Recomputes BackColor on every edit through the same handler that runs on EnabledChanged.
        Call Z_SH_EnabledChanged(Me, e)
    End Sub

    Private Sub Z_Date_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.EnabledChanged

        Me.BackColor = TXT1.BackColor
        If Me.Enabled = False Then Me.BackColor = Color.Transparent

    End Sub

    Private Sub Z_Date_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        GotBool = False
        If x_IS_No_Sale = False Then
            TXT1.Enabled = False
            TXT2.Focus()
        Else
            TXT1.Focus()
        End If
    End Sub

    Public Property z_Text() As String
        Get
            m_dateM = TXT1.Text & "/" & TXT2.Text & "/" & TXT3.Text
            Return m_dateM
        End Get
        Set(ByVal value As String)
            GotBool = False

            ' An empty value leaves the boxes unchanged; any other value must split into at least
            ' three parts on "/", or indexing tx1(2) fails.
            If value = "" Then Exit Property

            Dim tx1 As String() = Split(value, "/")

            ' Passing the box as sender makes TXT_LostFocus apply the same padding and defaults as
            ' leaving that box.
            TXT1.Text = tx1(0) : Call TXT_LostFocus(TXT1, Nothing)
            TXT2.Text = tx1(1) : Call TXT_LostFocus(TXT2, Nothing)
            TXT3.Text = tx1(2) : Call TXT_LostFocus(TXT3, Nothing)
            m_dateM = TXT1.Text & "/" & TXT2.Text & "/" & TXT3.Text
        End Set
    End Property

    Public Property z_IS_No_Sale() As Boolean
        Get
            Return x_IS_No_Sale
        End Get
        Set(ByVal value As Boolean)
            x_IS_No_Sale = value
        End Set
    End Property

    Private Sub Z_SH_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.EnabledChanged
        ' Disabled shows ButtonFace here, while Z_Date_EnabledChanged uses Transparent for the
        ' same state.
        If sender.enabled = False Then
            Me.BackColor = SystemColors.ButtonFace
        Else
            Me.BackColor = TXT1.BackColor
        End If
    End Sub

    Private Sub ZDate_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged

        ' Width minus 28 is split into four units, with the year taking two; for example a width
        ' of 128 gives a unit of 25, so year 50, month 25 and day 25.
        Dim unitWidth As Long = (Me.Width - 28) / 4
        Dim topOffset As Long = (Me.Height - TXT1.Height) / 2
        TXT1.Left = 0
        TXT1.Top = topOffset
        TXT1.Width = unitWidth * 2
        TXT1.Height = Me.Height

        ' Each label sits right after the box before it, and the next box starts after the label.
        Label1.Left = TXT1.Width
        Label1.Top = topOffset
        TXT2.Left = Label1.Left + Label1.Width
        TXT2.Top = topOffset
        TXT2.Width = unitWidth
        TXT2.Height = Me.Height

        Label2.Left = TXT2.Width + TXT2.Left
        Label2.Top = topOffset
        TXT3.Left = Label2.Left + Label2.Width
        TXT3.Top = topOffset
        TXT3.Width = unitWidth
        TXT3.Height = Me.Height

        Me.BackColor = TXT1.BackColor
        If Me.Enabled = False Then Me.BackColor = Color.Transparent

    End Sub
End Class
