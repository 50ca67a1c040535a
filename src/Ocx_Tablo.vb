' Draws a tile from shapes whose inner oval colour shows one of the Noe_Select states, and passes
' click, double-click, mouse-leave and a menu click on to MdiMainForm.MAP, which decides what
' happens. On double-click, the state that MAP returns is stored through Z_ISSelect, and its
' setter repaints the oval. Z_Color must be set before a tile enters Entekhab, because that state
' copies the fill colour at that moment. Resize keeps the three shapes in proportion to the
' control.
Imports System.Math

Public Class Ocx_Tablo
    ''' <summary>
    ''' Position, id, text and picture are only stored and returned by their properties; nothing in
    ''' this class reads them.
    ''' </summary>
    Private OriginX, OriginY, zID As Long
    Private xText As String
    Private zISSelect As Noe_Select
    Private xPIC As Image

    ''' <summary>
    ''' Null_Noe is the "no change" result from T_DblClick and leaves the oval colour as it was.
    ''' </summary>
    Enum Noe_Select
        Khali = 0
        Entekhab = 1
        Rezerv = 2
        Null_Noe = 3
    End Enum
    '-------------------------------------------------------------------------------
    '-------------------------------------------------------------------------------
    '-------------------------------------------------------------------------------
    Private Sub Ocx_Tablo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ShapeContainer1.Click
        ' MAP gets the enter notification, with the current date text, before the click itself, so
        ' a click also acts as a hover.
        Call MdiMainForm.MAP.T_Mouse_Enter(Me, MdiMainForm.Z_Date1.z_Text)
        Call MdiMainForm.MAP.T_Click(Me)
    End Sub

    Private Sub Ocx_Tablo_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ShapeContainer1.DoubleClick
        Dim zselect As Noe_Select
        zselect = MdiMainForm.MAP.T_DblClick(Me)
        ' Null_Noe from MAP means the current state is kept.
        If zselect <> Noe_Select.Null_Noe Then
            Me.Z_ISSelect = zselect

        End If

    End Sub
    Private Sub Ocx_Tablo_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' This style is needed before BackColor can be set to Color.Transparent, which WinForms
        ' rejects otherwise.
        Me.SetStyle(ControlStyles.SupportsTransparentBackColor, True)
    End Sub

    Private Sub Ocx_Tablo_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ShapeContainer1.MouseEnter
    End Sub

    Private Sub Ocx_Tablo_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles ShapeContainer1.MouseLeave
        Call MdiMainForm.MAP.T_Mouse_Leave(Me)
    End Sub

   
    Public Property Z_CX() As Long
        Get
            Return OriginX
        End Get
        Set(ByVal Value As Long)
            OriginX = Value

        End Set
    End Property
    Public Property Z_CY() As Long
        Get
            Return OriginY
        End Get
        Set(ByVal Value As Long)
            OriginY = Value
        End Set
    End Property

    Public Property Z_ID() As Long
        Get
            Return zID
        End Get
        Set(ByVal Value As Long)
            zID = Value
        End Set
    End Property
    Public Property Z_Text() As String
        Get
            Return xText
        End Get
        Set(ByVal Value As String)
            xText = Value

        End Set
    End Property

    Public Property Z_Color() As Color
        Get
            Return SH.FillColor
        End Get
        Set(ByVal value As Color)
            ' Both shapes share one colour, and the getter reads it back from SH.
            SH.FillColor = value
            Ghoshe.FillColor = value

        End Set
    End Property

    Public Property Z_PIC() As Image
        Get
            Return xPIC
        End Get
        Set(ByVal Value As Image)
            xPIC = Value

        End Set
    End Property
    Public Property Z_ISSelect() As Noe_Select
        Get
            Return zISSelect
        End Get
        Set(ByVal Value As Noe_Select)

            ' The value is stored even for Null_Noe, which leaves the oval colour untouched.
            zISSelect = Value
            Select Case Value
                Case Noe_Select.Khali
                    OvalShape1.FillColor = Color.White
                Case Noe_Select.Null_Noe
                Case Noe_Select.Rezerv
                    OvalShape1.FillColor = Color.Black
                Case Noe_Select.Entekhab
                    ' The colour is copied now, so a later change to Z_Color does not repaint the
                    ' oval.
                    OvalShape1.FillColor = Z_Color
                Case Else
            End Select

        End Set
    End Property

    ''' <summary>
    ''' Paints the oval like the Z_ISSelect setter but stores nothing; the enum converts to Boolean,
    ''' so Khali gives False and the other states True.
    ''' </summary>
    Public Function xZ_ISSelect(ByVal IsSelect As Noe_Select) As Boolean
        Select Case IsSelect
            Case Noe_Select.Khali
                OvalShape1.FillColor = Color.White
            Case Noe_Select.Rezerv
                OvalShape1.FillColor = Color.Black
            Case Noe_Select.Entekhab
                OvalShape1.FillColor = Z_Color

        End Select
        Return IsSelect
    End Function
    Private Sub Ocx_Tablo_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize

        ' A height of exactly 200 skips the layout and leaves the shapes at their previous sizes.
        If Me.Height = 200 Then
            Exit Sub
        End If
        SH.Width = Me.Width - 1
        SH.Height = Me.Height - 1
        Ghoshe.Width = (Me.Width - 1) / 2
        Ghoshe.Height = (Me.Height - 1) / 2
        ' Results are rounded to whole pixels: for width 101, SH is 100, Ghoshe 50, and the oval
        ' 67 wide at Left 16, since 16.5 rounds to even.
        OvalShape1.Width = Me.Width / 1.5
        OvalShape1.Height = Me.Height / 1.5
        OvalShape1.Left = ((Me.Width - OvalShape1.Width) / 2) - 0.5
        OvalShape1.Top = (Me.Height - OvalShape1.Height) / 2 - 0.5

    End Sub
    Private Sub نمايشتصويربزرگToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles نمايشتصويربزرگToolStripMenuItem.Click
        ' Passes the context menu click on to MAP.
        Call MdiMainForm.MAP.T_Right_Click(Me)
    End Sub
End Class
