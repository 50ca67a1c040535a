Imports System.Drawing.SystemColors
Imports System.Windows.Forms.DataGridView

Module MdlsGraphic
    Public Graphics_Enabled As Boolean = False
    Public frmGraphic_DGW As DataGridView
    Public Gr_Form As Form
    Public Gr_Name As String

    Sub Mdl_PicLoading(ByVal MeForm As Object, ByVal StrDir As String)
        ' The old image is cleared before loading, so a missing or unreadable file, skipped by
        ' Resume Next, leaves the form with no background instead of the previous one.
        On Error Resume Next
        MeForm.BackgroundImage = Nothing
        MeForm.BackgroundImage = System.Drawing.Image.FromFile(StrDir)
    End Sub

    Function Mdl_PicLoading(ByVal StrDir As String) As System.Drawing.Image
        ' If FromFile fails, the Return is skipped and the function yields Nothing.
        On Error Resume Next
        Return System.Drawing.Image.FromFile(StrDir)
    End Function


    Sub Set_Setting(ByVal XObject As Object, ByVal ObjectSt() As ObjectSet)
        ' Matches the exact runtime type name, so subclasses of these controls keep their own
        ' look. ObjectSt holds Win32 color values; TextBoxes read indexes 3 and 6, so the array
        ' needs at least seven entries.
        Select Case XObject.GetType.ToString
            Case "System.Windows.Forms.Button"
                If XObject.text <> "..." Then
                    XObject.FlatStyle = FlatStyle.Flat
                    XObject.BackColor = ColorTranslator.FromWin32(ObjectSt(1).Value)
                End If
            Case "System.Windows.Forms.TextBox"
                XObject.BackColor = ColorTranslator.FromWin32(ObjectSt(3).Value)
                XObject.ForeColor = ColorTranslator.FromWin32(ObjectSt(6).Value)
            Case "System.Windows.Forms.RadioButton", "System.Windows.Forms.CheckBox", "System.Windows.Forms.Label"
                XObject.ForeColor = ColorTranslator.FromWin32(ObjectSt(4).Value)
        End Select
    End Sub

    Sub Mdl_Graphic(ByRef Meform As Form, ByVal Rangh As Color, ByVal Kolofty As Integer)
        If Meform.FormBorderStyle <> FormBorderStyle.None Then Exit Sub
        Dim Gr As Graphics = Meform.CreateGraphics
        Dim Rect As New Rectangle
        Rect.X = 0
        Rect.Y = 0
        ' Width-1 and Height-1 keep the right and bottom edges of the frame inside the form.
        ' Anything drawn through CreateGraphics is not kept across repaints.
        Rect.Height = Meform.Height - 1
        Rect.Width = Meform.Width - 1
        Dim SamplePen As New Pen(Rangh, Kolofty)
        Gr.DrawRectangle(SamplePen, Rect)
        SamplePen.Dispose()
        Gr.Dispose()
    End Sub

    ''' <summary>
    ''' Mdl_GotFocus adds one point to the font size and Mdl_LostFocus takes one away, so they must
    ''' run in matching pairs with the same SizeFont or the size drifts. sender must be a TextBox,
    ''' or CType raises an error.
    ''' </summary>
    Sub Mdl_GotFocus(ByVal Setfocus As Boolean, ByVal sender As Object, ByVal SelectColor As Color, Optional ByVal SizeFont As Boolean = True)
        With CType(sender, TextBox)
            .SelectAll()
            .BackColor = SelectColor
            If SizeFont Then
                .Font = New Font(.Font.Name, .Font.Size + 1.0F, .Font.Style, .Font.Unit)
            End If
        End With
    End Sub

    Sub Mdl_LostFocus(ByVal Setfocus As Boolean, ByVal sender As Object, ByVal TextColor As Color, Optional ByVal SizeFont As Boolean = True)
        With CType(sender, TextBox)
            .BackColor = TextColor
            If SizeFont Then
                .Font = New Font(.Font.Name, .Font.Size - 1.0F, .Font.Style, .Font.Unit)
            End If
        End With
    End Sub

    Sub Mdl_Graphic_Line(ByRef Meform As Object, ByVal cColor As Color, ByVal LenPen As Integer, ByVal X1 As Single, ByVal Y1 As Single, ByVal X2 As Single, ByVal Y2 As Single)
        ' Late-bound, so any object with CreateGraphics can be drawn on; the pen and the Graphics
        ' are disposed on each call.
        Dim Gr As Graphics = Meform.CreateGraphics
        Dim SamplePen As New Pen(cColor, LenPen)
        Gr.DrawLine(SamplePen, X1, Y1, X2, Y2)
        SamplePen.Dispose()
        Gr.Dispose()
    End Sub

    Sub Mdl_Graphic_OBJtoOBJ(ByVal sender As Object, ByVal Obj1 As Object, ByVal Obj2 As Object, ByVal Gz_Color As Color, ByVal Gz_Pen As Integer, Optional ByVal Xjame As Double = 0, Optional ByVal Yjame As Double = 0)
        ' Draws an L-shaped connector: a horizontal line at Obj1's mid-height from its centre to
        ' X2, then a vertical line at X2 down to Y2, shifted half a pen width. The signs of u and
        ' v1 pick the shift. E.g. Obj1 Left 10, Width 50, Top 100 and Obj2 Left 200, Top 20,
        ' Height 30 give u 240 and v1 -50, so the first block runs.
        Dim u = (Obj2.left - Obj1.Left) + Obj1.Width      ' Ghesmat Afghi
        Dim v1 = (Obj2.Top + Obj2.Height) - Obj1.Top        ' Ghesmat  amoodi
        Dim X1 As Object = Obj1.Width / 2 + Obj1.Left
        Dim Y1 As Object = Obj1.Height / 2 + Obj1.Top
        ' Xjame and Yjame move only the end point.
        Dim X2 As Object = Obj2.Width / 2 + Obj2.Left + Xjame
        Dim Y2 As Object = Obj2.Height / 2 + Obj2.Top + Yjame

        ' When u or v1 is zero, more than one block matches and the connector is drawn twice.
        If u >= 0 And v1 <= 0 Then
            Mdl_Graphic_Line(sender, Gz_Color, Gz_Pen, X1, Y1, X2, Y1)
            Mdl_Graphic_Line(sender, Gz_Color, Gz_Pen, X2 - Gz_Pen / 2, Y1 + Gz_Pen / 2, X2 - Gz_Pen / 2, Y2 + Gz_Pen / 2)
        End If
        If u <= 0 And v1 >= 0 Then
            Mdl_Graphic_Line(sender, Gz_Color, Gz_Pen, X1, Y1, X2, Y1)
            Mdl_Graphic_Line(sender, Gz_Color, Gz_Pen, X2 + Gz_Pen / 2, Y1 + Gz_Pen / 2, X2 + Gz_Pen / 2, Y2 + Gz_Pen / 2)
        End If
        If u > 0 And v1 > 0 Then
            Mdl_Graphic_Line(sender, Gz_Color, Gz_Pen, X1, Y1, X2, Y1)
            Mdl_Graphic_Line(sender, Gz_Color, Gz_Pen, X2 - Gz_Pen / 2, Y1 - Gz_Pen / 2, X2 - Gz_Pen / 2, Y2 - Gz_Pen / 2)
        End If
        If u < 0 And v1 < 0 Then
            Mdl_Graphic_Line(sender, Gz_Color, Gz_Pen, X1, Y1, X2, Y1)
            Mdl_Graphic_Line(sender, Gz_Color, Gz_Pen, X2 + Gz_Pen / 2, Y1 + Gz_Pen / 2, X2 + Gz_Pen / 2, Y2 + Gz_Pen / 2)
        End If
    End Sub
End Module
