''' <summary>
''' Hosts a pan-and-zoom image surface (DrawingBoard1) with a horizontal and a vertical scrollbar,
''' and lays child Ocx_Tablo markers over it at image coordinates. Most properties and commands
''' simply forward to DrawingBoard1. When DrawingBoard1 raises SetScrollPositions, the scrollbars
''' are resynced and every marker is moved through Move_Control; moving a scrollbar writes its value
''' back into Origin. SMA_Tablo and SMA2 clear all markers, query the database, create one marker
''' per row with Creat_Object, and then position them. Every routine finds markers only by the
''' "TOCX_" name prefix that Creat_Object gives them, so that prefix is the state they all share.
''' </summary>
Public Class Ocx_ImageControl
    ''' <summary>
    ''' Backing value for ScrollbarsVisible; only its setter changes it, and it starts as True.
    ''' </summary>
    Dim m_ScrollVisible As Boolean = True
    ''' <summary>
    ''' Raised from DrawingBoard1_MouseMove with DrawingBoard1's own sender and mouse args passed
    ''' through unchanged.
    ''' </summary>
    Public Event zMouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
    ''' <summary>
    ''' Raised at the end of each scrollbar resync, with Nothing as the event args.
    ''' </summary>
    Public Event zScrool(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        'Needed by my Pan-And-Zoom code
        Me.SetStyle(ControlStyles.ContainerControl, True)
        ' Allows BackColor to be given a colour with alpha below 255.
        Me.SetStyle(ControlStyles.SupportsTransparentBackColor, True)
    End Sub

#Region "Properties related to DrawingBoard"
    ''' <summary>
    ''' The properties in this region hold no state of their own; each one reads and writes the
    ''' DrawingBoard1 member of the same name, so that member's rules apply.
    ''' </summary>
    Public Property PanMode() As Boolean
        Get
            Return DrawingBoard1.PanMode
        End Get
        Set(ByVal value As Boolean)
            DrawingBoard1.PanMode = value
        End Set
    End Property
    Public Property PanButton() As MouseButtons
        Get
            Return DrawingBoard1.PanButton
        End Get
        Set(ByVal value As MouseButtons)
            DrawingBoard1.PanButton = value
        End Set
    End Property
    Public Property ZoomOnMouseWheel() As Boolean
        Get
            Return DrawingBoard1.ZoomOnMouseWheel
        End Get
        Set(ByVal value As Boolean)
            DrawingBoard1.ZoomOnMouseWheel = value
        End Set
    End Property
    ''' <summary>
    ''' Move_Control multiplies marker offsets by this value, and the scroll resync divides the
    ''' board size by it, to convert between image pixels and screen pixels.
    ''' </summary>
    Public Property ZoomFactor() As Double
        Get
            Return DrawingBoard1.ZoomFactor
        End Get
        Set(ByVal value As Double)
            DrawingBoard1.ZoomFactor = value
        End Set
    End Property
    ''' <summary>
    ''' Works in image pixels: the scrollbars feed it their values, and Move_Control treats it as
    ''' the image point that sits at the board's top-left corner.
    ''' </summary>
    Public Property Origin() As Point
        Get
            Return DrawingBoard1.Origin
        End Get
        Set(ByVal value As Point)
            DrawingBoard1.Origin = value
        End Set
    End Property

    ''' <summary>
    ''' When True, the scroll resync disables and zeroes both scrollbars, whatever the image and
    ''' viewport sizes are.
    ''' </summary>
    Public Property StretchImageToFit() As Boolean
        Get
            Return DrawingBoard1.StretchImageToFit
        End Get
        Set(ByVal Value As Boolean)
            DrawingBoard1.StretchImageToFit = Value
        End Set
    End Property
    Public ReadOnly Property ApparentImageSize() As Size
        Get
            Return DrawingBoard1.ApparentImageSize
        End Get
    End Property

    '** Added for pan and zoom functionality
    Public Sub fittoscreen()
        DrawingBoard1.fittoscreen()
    End Sub
    Public Sub InvertColors()
        DrawingBoard1.InvertColors()
    End Sub
    Public Sub ZoomIn()
        DrawingBoard1.ZoomIn()
    End Sub
    Public Sub ZoomOut()
        DrawingBoard1.ZoomOut()
    End Sub
    '** End

#End Region

#Region "Properties related to scroolbars"
    '*** ADDED FOR PAN 
    Public Property ScrollbarsVisible() As Boolean
        Get
            Return m_ScrollVisible
        End Get
        Set(ByVal value As Boolean)
            m_ScrollVisible = value
            Me.HScrollBar1.Visible = value
            Me.VScrollBar1.Visible = value
            ' With the bars hidden, the board fills the control. Otherwise it is pinned at 0,0 and
            ' shrunk by the bar thickness, e.g. a 800x600 client with 17-pixel bars gives a
            ' 783x583 board. The size is computed only at the moment this property is set.
            If value = False Then
                DrawingBoard1.Dock = DockStyle.Fill
            Else
                DrawingBoard1.Dock = DockStyle.None
                DrawingBoard1.Location = New Point(0, 0)
                DrawingBoard1.Width = ClientSize.Width - VScrollBar1.Width
                DrawingBoard1.Height = ClientSize.Height - HScrollBar1.Height
            End If
        End Set
    End Property
    '*** END

#End Region

#Region "Properties related to Image"
    Public Property Image() As Image
        Get
            Return DrawingBoard1.Image
        End Get
        Set(ByVal value As Image)
            DrawingBoard1.Image = value
            ' A Nothing image disables both bars; a non-Nothing image leaves their Enabled state
            ' as it was until the next resync.
            If value Is Nothing Then
                Me.HScrollBar1.Enabled = False
                Me.VScrollBar1.Enabled = False
            Else
            End If
        End Set
    End Property
    'ADDED FOR PAN AND ZOOM
    Public Property initialimage() As Image
        Get
            Return DrawingBoard1.initialimage
        End Get
        Set(ByVal value As Image)
            DrawingBoard1.initialimage = value
            ' Same bar handling as Image, applied to the initial image.
            If value Is Nothing Then
                Me.HScrollBar1.Enabled = False
                Me.VScrollBar1.Enabled = False
            Else
            End If
        End Set
    End Property
    Public Property BackgroundImage() As Image
        Get
            Return DrawingBoard1.BackgroundImage
        End Get
        Set(ByVal value As Image)
            DrawingBoard1.BackgroundImage = value
            ' Same bar handling as Image, applied to the background image.
            If value Is Nothing Then
                Me.HScrollBar1.Enabled = False
                Me.VScrollBar1.Enabled = False
            Else
            End If
        End Set
    End Property

#End Region

    Public Sub RotateFlip(ByVal RotateFlipType As System.Drawing.RotateFlipType)
        DrawingBoard1.RotateFlip(RotateFlipType)
    End Sub

    Private Sub DrawingBoard1_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DrawingBoard1.MouseMove
        RaiseEvent zMouseMove(sender, e)
    End Sub
    'Scroll images by using the ScrollBars
    Private Sub ScrollBar_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HScrollBar1.ValueChanged, VScrollBar1.ValueChanged
        ' Either bar's change sets both coordinates, so dragging one bar keeps the other axis at
        ' its own bar's current value.
        DrawingBoard1.Origin = New Point(HScrollBar1.Value, VScrollBar1.Value)
    End Sub
    Private Sub DrawingBoard1_SetScrollPositions() Handles DrawingBoard1.SetScrollPositions
        '***ADDED FOR PAN AND ZOOM **
        'Refactored the following block of code to support the Pan And Zoom functionality
        Dim imgWidth As Integer = Me.DrawingBoard1.Image.Width
        ' Image is read with no null check, so this handler depends on an image being loaded
        ' whenever DrawingBoard1 raises the event.
        Dim imgHeight As Integer = Me.DrawingBoard1.Image.Height
        Dim ptOrigin As Point = Me.DrawingBoard1.Origin
        ' Viewport size in image pixels is the board's screen size divided by zoom. E.g. 783 / 2.0
        ' = 391.5, and the Integer conversion rounds to even, giving 392. ZoomFactor must be
        ' nonzero, or the quotient cannot convert to Integer.
        Dim viewPortWidth As Integer = Me.DrawingBoard1.Width / Me.DrawingBoard1.ZoomFactor
        Dim viewPortHeight As Integer = Me.DrawingBoard1.Height / Me.DrawingBoard1.ZoomFactor

        'Setting the maximum value of the ScrollBars
        Me.HScrollBar1.Maximum = Me.DrawingBoard1.Image.Width
        ' A ScrollBar can only reach Maximum - LargeChange + 1. With Maximum = image size and
        ' LargeChange = viewport, the farthest scroll brings the image's far edge to the view's
        ' edge, e.g. 2000 - 392 + 1 = 1609.
        Me.VScrollBar1.Maximum = Me.DrawingBoard1.Image.Height

        'Setting the visibility of the ScrollBars
        If viewPortWidth >= Me.DrawingBoard1.Image.Width Or Me.StretchImageToFit Then
            Me.HScrollBar1.Enabled = False
            Me.HScrollBar1.Value = 0
        Else
            ' Assigning Value throws unless it lies between Minimum and Maximum, so Origin.X must
            ' stay within 0 to the image width.
            Me.HScrollBar1.LargeChange = viewPortWidth
            Me.HScrollBar1.Enabled = True
            Me.HScrollBar1.Value = ptOrigin.X
        End If
        ' Same rule on the vertical axis, using the image height and Origin.Y.
        If viewPortHeight >= Me.DrawingBoard1.Image.Height Or Me.StretchImageToFit Then
            Me.VScrollBar1.Enabled = False
            Me.VScrollBar1.Value = 0
        Else
            Me.VScrollBar1.Enabled = True
            Me.VScrollBar1.LargeChange = viewPortHeight
            Me.VScrollBar1.Value = ptOrigin.Y
        End If
        ' Markers move with the same origin that was read at the start, so they stay in step with
        ' the image; zScrool then reports the change.
        Call Move_Control(ptOrigin.X, ptOrigin.Y)
        '*** END
        RaiseEvent zScrool(Me, Nothing)
    End Sub
    ''' <summary>
    ''' Screen position is (image coordinate - origin) * zoom, e.g. Z_CX 500, origin 300, zoom 2
    ''' gives Left 400. The marker's top-left corner lands on the point. The cast relies on every
    ''' "TOCX_" child being an Ocx_Tablo, which Creat_Object ensures.
    ''' </summary>
    Private Sub Move_Control(ByVal OriginX As Long, ByVal OriginY As Long)
        Dim i As Integer
        Dim tbl As Ocx_Tablo
        For i = 0 To Controls.Count - 1
            ' Mid returns fewer characters for names shorter than five, so any child control can
            ' pass through this test without an error.
            If Mid(Controls(i).Name, 1, 5) = "TOCX_" Then
                tbl = Controls(i)
                tbl.Left = (tbl.Z_CX - OriginX) * ZoomFactor
                tbl.Top = (tbl.Z_CY - OriginY) * ZoomFactor
            End If
        Next
    End Sub
    ''' <summary>
    ''' Rebuilds all markers from the database, filtered by StrSQL and the current user's area and
    ''' type codes. Each marker is created in the Khali state and then positioned for the current
    ''' view. It does nothing when Con is Nothing.
    ''' </summary>
    Public Function SMA_Tablo(ByVal StrSQL As String) As Boolean
        If Con Is Nothing Then Exit Function
' The For bound is fixed when the loop starts, and removing a control shifts the indexes after it.
' The loop therefore restarts from zero after each removal until a full pass finds no marker;
' three markers take four passes.
pass1:
        For i As Integer = 0 To Me.Controls.Count - 1
            Dim ctrl = Me.Controls(i)
            If Mid(ctrl.name, 1, 5) = "TOCX_" Then
                Me.Controls.Remove(ctrl)
                ctrl.Dispose()
                GoTo pass1
            End If
        Next
        Dim Ds As DataSet = New DataSet
        Dim i_Code As Long
        Dim Matn As String, X As Long, Y As Long
        Dim Ojak_color As Color
        ' The extra filters are appended with AND after the caller's StrSQL, so StrSQL must be
        ' empty or itself start with AND. A code of zero or less means no filter.
        If z_User.Code_Mantaghe > 0 Then
            StrSQL = StrSQL & " AND M_Tablo.Code_M_Mantaghe = " & z_User.Code_Mantaghe
        End If
        If z_User.Code_Noe > 0 Then
            StrSQL = StrSQL & " AND M_Tablo.Code_M_Noe = " & z_User.Code_Noe
        End If

        ' The inner joins mean a M_Tablo row gets no marker unless it has matching M_Noe, M_Malek,
        ' M_Mantaghe and M_ADD rows.
        Dim SQLSTR As String = "Select distinct M_Tablo.*,BackColor  From M_Tablo "

        SQLSTR = SQLSTR & " Inner Join M_Noe On M_Tablo.Code_M_Noe = M_Noe.Code_M_Noe "
        SQLSTR = SQLSTR & " Inner Join M_Malek On M_Tablo.Code_M_Malek = M_Malek.Code_M_Malek "
        SQLSTR = SQLSTR & " Inner Join M_Mantaghe On M_Tablo.Code_M_Mantaghe = M_Mantaghe.Code_M_Mantaghe "
        SQLSTR = SQLSTR & " Inner Join M_ADD On M_Tablo.Code_M_ADD = M_ADD.Code_M_ADD "
        SQLSTR = SQLSTR & " Where M_Tablo.BGN = 1 " & StrSQL
        ' On a failed load, control jumps past creation; the old markers are already removed, so
        ' the map is left with none.
        If Not Mdl_DB_Open_Data(Me.FindForm, Ds, Con, SQLSTR, Nothing, "DB") Then GoTo eer
        With Ds.Tables("DB")
            For i As Integer = 0 To .Rows.Count - 1
                i_Code = .Rows(i)("Code_T")
                Matn = .Rows(i)("MATN")
                X = .Rows(i)("TOL")
                Y = .Rows(i)("ARZ")
                ' The BackColor column is read as a packed ARGB integer.
                Ojak_color = Drawing.Color.FromArgb(.Rows(i)("BackColor"))
                ' Code_T becomes the marker ID and name suffix; TOL and ARZ become its image
                ' coordinates.
                Creat_Object(i_Code, Matn, X, Y, Ojak_color, Ocx_Tablo.Noe_Select.Khali)
            Next i
        End With
        ' Creat_Object only stores image coordinates, so this call gives the new markers their
        ' screen positions.
        Call Move_Control(Origin.X, Origin.Y)

eer:
    End Function



    ''' <summary>
    ''' Updates existing markers on MdiMainForm.MAP without recreating them. Each marker is hidden,
    ''' then shown again only if it still passes StrSQL, in which case it is set to Rezerv or Khali
    ''' by whether a lease covers Date_END. Markers that fail the filter keep their old state. An
    ''' empty or Nothing Date_END skips everything, because a String compared with Nothing equals
    ''' "".
    ''' </summary>
    Public Function SMA_Rezerv(ByVal StrSQL As String, ByVal Date_END As String, ByVal StrSQLEjare As String) As Boolean
        If Not Date_END = Nothing Then
            Dim Code As Long
            For i As Integer = 0 To MdiMainForm.MAP.Controls.Count - 1
                ' Unlike Mid used elsewhere, Substring(0, 5) requires every control name on MAP to
                ' be at least five characters long.
                If MdiMainForm.MAP.Controls(i).Name.Substring(0, 5) = "TOCX_" Then
                    Dim tbl As Ocx_Tablo = MdiMainForm.MAP.Controls(i)
                    Dim BGN As Long
                    Code = tbl.Z_ID
                    tbl.Visible = False
                    ' This runs one query per marker; a result above zero counts as a match.
                    BGN = MDL_DB_Find_Data(MdiMainForm, Con, "Select Code_T From M_Tablo Inner Join M_Noe On M_Tablo.Code_M_Noe = M_Noe.Code_M_Noe Inner Join M_Malek On M_Tablo.Code_M_Malek = M_Malek.Code_M_Malek Inner Join M_Mantaghe On M_Tablo.Code_M_Mantaghe = M_Mantaghe.Code_M_Mantaghe Inner Join M_ADD On M_Tablo.Code_M_ADD = M_ADD.Code_M_ADD Where M_Tablo.BGN = 1 And Code_T =" & Code & " " & StrSQL)
                    If BGN > 0 Then
                        tbl.Visible = True
                        ' Single quotes in Date_END are doubled so it stays one SQL literal,
                        ' checked against Date_TJ and Date_END. StrSQLEjare is appended after it.
                        BGN = MDL_DB_Find_Data(Me.FindForm, Con, "Select M_Ejare.Code_E From M_Ejare inner Join M_Ejare_D On M_Ejare.Code_E = M_Ejare_D.Code_E Where Code_T =" & Code & " And '" & Replace(Date_END, "'", "''") & "' Between Date_TJ And Date_END " & StrSQLEjare)
                        If BGN > 0 Then
                            tbl.Z_ISSelect = Ocx_Tablo.Noe_Select.Rezerv
                        Else
                            tbl.Z_ISSelect = Ocx_Tablo.Noe_Select.Khali
                        End If

                    End If
                End If
            Next
        End If
    End Function

    ''' <summary>
    ''' Like SMA_Tablo but without the user filters. Each row's reservation state is looked up while
    ''' its marker is built, so all markers start from the database rather than from earlier state.
    ''' </summary>
    Public Function SMA2(ByVal StrSQL As String, ByVal Date_END As String, ByVal StrSQLEjare As String) As Boolean
        If Con Is Nothing Then Exit Function
pass1:

        For i As Integer = 0 To Me.Controls.Count - 1
            Dim ctrl = Me.Controls(i)
            If Mid(ctrl.name, 1, 5) = "TOCX_" Then
                Me.Controls.Remove(ctrl)
                ctrl.Dispose()
                GoTo pass1
            End If
        Next
        Dim Ds As DataSet = New DataSet
        Dim Noe_Select As Ocx_Tablo.Noe_Select
        Dim i_Code As Long, BGN As Long
        Dim Matn As String, X As Long, Y As Long
        Dim Ojak_color As Color
        Dim SQLSTR As String = "Select distinct M_Tablo.*,BackColor  From M_Tablo "
        SQLSTR = SQLSTR & " Inner Join M_Noe On M_Tablo.Code_M_Noe = M_Noe.Code_M_Noe "
        SQLSTR = SQLSTR & " Inner Join M_Malek On M_Tablo.Code_M_Malek = M_Malek.Code_M_Malek "
        SQLSTR = SQLSTR & " Inner Join M_Mantaghe On M_Tablo.Code_M_Mantaghe = M_Mantaghe.Code_M_Mantaghe "
        SQLSTR = SQLSTR & " Inner Join M_ADD On M_Tablo.Code_M_ADD = M_ADD.Code_M_ADD "
        SQLSTR = SQLSTR & " Where M_Tablo.BGN = 1 " & StrSQL
        If Not Mdl_DB_Open_Data(Me.FindForm, Ds, Con, SQLSTR, Nothing, "DB") Then GoTo eer
        With Ds.Tables("DB")
            For i As Integer = 0 To .Rows.Count - 1
                ' Reset for each row, so a row with no matching lease is created as Khali.
                Noe_Select = Ocx_Tablo.Noe_Select.Khali
                i_Code = .Rows(i)("Code_T")
                If Not Date_END = Nothing Then
                    ' No space precedes StrSQLEjare here, so it must begin with a space or an
                    ' empty string.
                    BGN = MDL_DB_Find_Data(Me.FindForm, Con, _
                    "Select M_Ejare.Code_E From M_Ejare inner Join M_Ejare_D On M_Ejare.Code_E = M_Ejare_D.Code_E Where Code_T =" & i_Code & " And '" & Replace(Date_END, "'", "''") & "' Between Date_TJ And Date_END" & StrSQLEjare)
                    If BGN > 0 Then
                        Noe_Select = Ocx_Tablo.Noe_Select.Rezerv
                    End If
                End If
                Matn = .Rows(i)("MATN")
                X = .Rows(i)("TOL")
                Y = .Rows(i)("ARZ")
                Ojak_color = Drawing.Color.FromArgb(.Rows(i)("BackColor"))
                Creat_Object(i_Code, Matn, X, Y, Ojak_color, Noe_Select)
            Next i
        End With
        Call Move_Control(Origin.X, Origin.Y)
eer:
    End Function
    ''' <summary>
    ''' The "TOCX_" + ID name is the only key the other routines use to find markers. The size is
    ''' fixed at 20x20, and the position stays at the default until Move_Control runs. BringToFront
    ''' keeps the marker above DrawingBoard1.
    ''' </summary>
    Function Creat_Object(ByVal cID As Long, ByVal cText As String, ByVal cX As Long, ByVal cY As Long, ByVal cC As Color, ByVal isSelect As Ocx_Tablo.Noe_Select) As Boolean
        Dim tbl As New Ocx_Tablo

        tbl.Name = "TOCX_" & cID
        tbl.Z_ID = cID
        tbl.Z_Text = cText
        tbl.Z_Color = cC
        tbl.Z_CX = cX
        tbl.Z_CY = cY
        tbl.Width = 20
        tbl.Height = 20
        Me.Controls.Add(tbl)
        tbl.Z_ISSelect = isSelect
        tbl.BringToFront()
    End Function
    ''' <summary>
    ''' Places TPanel to the right of the marker at mid-height, flipping it left or up when it would
    ''' pass the control's edge. E.g. Left 700, width 20, panel width 150, control width 800: 870
    ''' &gt; 800, so X = 550.
    ''' </summary>
    Public Sub T_Mouse_Enter(ByVal Sender As Ocx_Tablo, ByVal Date_END As String)
        Dim X As Long = Sender.Left + Sender.Width
        Dim Y As Long = Sender.Top + (Sender.Height / 2)
        If X + TPanel.Width > Me.Width Then X = Sender.Left - TPanel.Width
        If Y + TPanel.Height > Me.Height Then Y = Sender.Top - TPanel.Height
        TPanel.Left = X
        TPanel.Top = Y
        Dim Ds_Bar As New DataSet
        Dim Sql As String
        Sql = "Select Code_T,Name_M_Mantaghe ,Name_M_ADD,Matn  From M_Tablo "
        Sql = Sql & " Inner Join M_Mantaghe On M_Tablo.Code_M_Mantaghe = M_Mantaghe.Code_M_Mantaghe "
        Sql = Sql & " Inner Join M_ADD On M_Tablo.Code_M_ADD = M_ADD.Code_M_ADD "
        Sql = Sql & " Where Code_T = " & Sender.Z_ID

        TP_Code.Text = Sender.Z_ID
        TP_Matn.Text = Sender.Z_Text
        TPanel.BringToFront()
        ' The panel shows the ID and text before any query, so it still appears when the lookup
        ' fails.
        TPanel.Visible = True
        If Not Mdl_DB_Open_Data(Me.FindForm, Ds_Bar, Con, Sql, Nothing, "DB") Then Exit Sub
        ' Takes the first row without checking, so the marker's Code_T must still exist with its
        ' joins.
        TP_KH.Text = Ds_Bar.Tables("DB").Rows(0)("Name_M_ADD")
        TP_Mantaghe.Text = Ds_Bar.Tables("DB").Rows(0)("Name_M_Mantaghe")
        Dim Pic As Object = Nothing
        Dim Name As String = "", Ekran As String = ""
        Dim Date1 As String = "", Date2 As String = ""
        ' These variables start empty and are passed to the lookup; whatever they hold afterwards
        ' is shown. This query uses Date_Start as the lower bound, and the newest Date_E comes
        ' first.
        Dim Code_E As Long = 0
        Code_E = Mdl_DB_Find_Dual_Data(Me.FindForm, Con, "Select M_Ejare.Code_E,Pic,Name_MS,M_Ejare.Matn,Date_TJ,Date_END " & _
                                                            "From M_Ejare" & _
                                                            " inner Join M_Ejare_D On M_Ejare.Code_E = M_Ejare_D.Code_E" & _
                                                            " inner Join M_Moshtary On M_Ejare.Code_MS = M_Moshtary.Code_MS" & _
                                                            " Where Code_T =" & Sender.Z_ID & " And '" & Replace(Date_END, "'", "''") & "' Between Date_Start And Date_END  Order by Date_E Desc", _
                                                                        Pic, Name, Ekran, Date1, Date2)

        TP_Name.Text = Name
        TP_Ekran.Text = Ekran
        TP_PIC.Image = Load_Image(Pic)
        TP_Date1.Text = Date1
        TP_Date2.Text = Date2
        Pic = Nothing
    End Sub
    Public Sub T_Mouse_Leave(ByVal Sender As Ocx_Tablo)
        ' Only hides the panel; its fields keep their last values until the next hover.
        TPanel.Visible = False
    End Sub
    Public Sub T_Click(ByVal Sender As Ocx_Tablo)

        ' Click handling is delegated entirely to MdiMainForm.
        MdiMainForm.T_Click(Sender)

    End Sub
    Public Sub T_Right_Click(ByVal Sender As Ocx_Tablo)
        MdiMainForm.T_Right_Click(Sender)
    End Sub
    Public Function T_DblClick(ByVal Sender As Ocx_Tablo) As Ocx_Tablo.Noe_Select
        ' The marker's new state is whatever MdiMainForm.T_DblClick returns.
        Return (MdiMainForm.T_DblClick(Sender))
    End Function


    Private Sub DrawingBoard1_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles DrawingBoard1.MouseEnter
        ' Moving from a marker onto the image also hides the details panel.
        TPanel.Visible = False
    End Sub
    ''' <summary>
    ''' Returns every marker in the Entekhab state to Khali; markers in other states are unchanged.
    ''' </summary>
    Public Sub IS_Select(ByVal isSelect As Boolean)
        Dim i As Integer
        Dim tbl As Ocx_Tablo

        For i = 0 To Controls.Count - 1
            If Mid(Controls.Item(i).Name, 1, 5) = "TOCX_" Then
                tbl = Controls.Item(i)
                If tbl.Z_ISSelect = Ocx_Tablo.Noe_Select.Entekhab Then
                    tbl.Z_ISSelect = Ocx_Tablo.Noe_Select.Khali
                End If

            End If
        Next
    End Sub

    Private Sub تابلوجديدToolStripMenuItem_Click() Handles تابلوجديدToolStripMenuItem.Click
        ' Opens frm_M_Tablo with the texts of MdiMainForm.TSB_X and TSB_Y joined by a line break.
        MDL_Form_Load(Me.FindForm, New frm_M_Tablo, Nothing, MdiMainForm.TSB_X.Text & vbNewLine & MdiMainForm.TSB_Y.Text, True)
    End Sub
    ''' <summary>
    ''' Every marker is hidden first, then Index decides which stay visible: 0 all, 1 Khali, 2
    ''' Entekhab, 3 Rezerv. Any other value leaves all markers hidden.
    ''' </summary>
    Public Sub Show_Select(ByVal Index As Integer)
        Dim i As Integer
        Dim tbl As Ocx_Tablo

        For i = 0 To Controls.Count - 1
            If Mid(Controls.Item(i).Name, 1, 5) = "TOCX_" Then
                tbl = Controls.Item(i)
                tbl.Visible = False
                'اگر هيچ پارامتري انتخاب نشده بود يعني همه
                Select Case Index
                    Case 0
                        tbl.Visible = True
                    Case 1
                        If tbl.Z_ISSelect = Ocx_Tablo.Noe_Select.Khali Then
                            tbl.Visible = True
                        End If
                    Case 2
                        If tbl.Z_ISSelect = Ocx_Tablo.Noe_Select.Entekhab Then
                            tbl.Visible = True
                        End If
                    Case 3
                        If tbl.Z_ISSelect = Ocx_Tablo.Noe_Select.Rezerv Then
                            tbl.Visible = True
                        End If
                End Select
            End If
        Next
    End Sub
End Class
