' Shared colors, company details and helpers used by the forms: DBNull handling when reading and
' saving values, joining arrays into delimited text, opening child dialogs with table context,
' running the frm_MSH picker, and exporting a grid to an Excel file. MDL_Form_SMA gets its result
' through the module-level MSH_Code, which it clears before opening frm_MSH and again after
' reading it.
Option Explicit On
Imports Stimulsoft.Base.Drawing

Module MdlsPoblic

    Public SelectColor As Color = Color.LightCyan
    Public TextColor As Color = Color.White
    Public MeDate As String

    Public ComputerName As String
    Public Company_Name As String
    Public Company_Code As String
    Public Company_logo As Image
    Public Code_Select As Long

    ''' <summary>
    ''' Read by MDL_Form_SMA after frm_MSH closes with OK.
    ''' </summary>
    Public MSH_Code As VariantType

    Public Structure ObjectSet
        Dim Name As String
        Dim Value As String
    End Structure

    ''' <summary>
    ''' Disables the timer and resets its interval to 2000 ms. With no timer passed, it does
    ''' nothing.
    ''' </summary>
    Public Sub Mdl_FrmClosing(ByVal Meform As System.Windows.Forms.Form, Optional ByVal TimerTool As System.Windows.Forms.Timer = Nothing)

        If Not TimerTool Is Nothing Then
            TimerTool.Interval = 2000
            TimerTool.Enabled = False
        End If
    End Sub

    Public Function Mdl_HelpLoding(ByVal sebder As System.Windows.Forms.Form) As Boolean

        MsgBox("Help")

    End Function

    ''' <summary>
    ''' Turns DBNull into Nothing so that data-row values can go into ordinary variables. Any other
    ''' value passes through unchanged.
    ''' </summary>
    Public Function MDL_Null_Load(ByVal cData) As Object

        If IsDBNull(cData) Then
            Return Nothing
        Else
            Return cData
        End If

    End Function

    ''' <summary>
    ''' Gives the text "Null" for SQL building. The late-bound compare with Nothing is also True for
    ''' 0, an empty string and False, so these become "Null" too.
    ''' </summary>
    Public Function MDL_Null_Save(ByVal cData) As Object

        If IsDBNull(cData) Then
            Return "Null"
        ElseIf cData = Nothing Then
            Return "Null"
        Else
            Return cData
        End If

    End Function
    ''' <summary>
    ''' Each non-Nothing item is wrapped in cAval_Akhar and followed by cMid, then the last cMid is
    ''' cut off. For example, {1, Nothing, 3} with "," and "'" gives "'1','3'". A Nothing array, or
    ''' one holding only Nothing items, returns Nothing.
    ''' </summary>
    Public Function Mdl_Aray_To_String(ByVal xArray() As Object, ByVal cMid As String, Optional ByVal cAval_Akhar As String = "", Optional ByVal is_Right_Delete As Boolean = True) As String
        Dim uAccnt As String = Nothing
        If xArray Is Nothing Then

        Else
            For i As Long = 0 To xArray.Count - 1
                If Not xArray(i) Is Nothing Then
                    uAccnt &= cAval_Akhar & xArray(i).ToString & cAval_Akhar & cMid
                End If
            Next
            If uAccnt IsNot Nothing Then uAccnt = Mid(uAccnt, 1, uAccnt.Length - cMid.Length)
        End If
        Return uAccnt
    End Function

    Public Function MDL_Form_Load(ByVal MeForm As System.Windows.Forms.Form, ByVal NewForm As System.Windows.Forms.Form, Optional ByVal TableCode As VariantType = Nothing, Optional ByVal TableName As String = Nothing, _
    Optional ByVal cIs_User As Boolean = True) As DialogResult
        Dim xForm As Object = NewForm
        ' TableCode and TableName are set through late binding, so NewForm must expose both as
        ' public members or this line throws at run time.
        xForm.TableCode = TableCode
        xForm.TableName = TableName

        MDL_Form_Load = NewForm.ShowDialog(MeForm)

    End Function

    Public Function MDL_Form_SMA(ByVal MeForm As Form, ByVal cNoe_Form As Zen_Noe_Form, Optional ByVal Main_IS_Select As Boolean = False, Optional ByVal cIs_User As Boolean = True) As DialogResult
        Dim MSH_Form As Object = New frm_MSH()
        MSH_Form.Main_Noe = cNoe_Form
        MSH_Form.MainIsSelect = Main_IS_Select
        MSH_Code = Nothing
        ' The code is returned through the DialogResult return type. On any other dialog result
        ' the function ends without a Return and gives 0.
        If MSH_Form.ShowDialog = Windows.Forms.DialogResult.OK Then
            Dim xMSH_Code As VariantType = MSH_Code
            MSH_Code = Nothing
            Return xMSH_Code
        Else

        End If
    End Function

    Public Sub MDL_Excell_Fill_Data(ByVal DGW As DataGridView)

        ' The grid is copied into a plain string table before the dialog opens. An empty grid
        ' gives a zero-length table, and an empty (DBNull) cell an empty string.
        Dim Table As String(,) = New String(DGW.Rows.Count - 1, DGW.ColumnCount - 1) {}
        Dim X, Y As Integer

        ' When the grid allows adding rows, Rows.Count includes the blank new row, which is
        ' exported as empty cells.
        For X = 0 To DGW.Rows.Count - 1
            For Y = 0 To DGW.ColumnCount - 1
                Table(X, Y) = MDL_Null_Load(DGW.Rows(X).Cells(Y).Value)
            Next Y
        Next X

        Dim Sdialog As New SaveFileDialog()
        Sdialog.CreatePrompt = True
        Sdialog.OverwritePrompt = True
        Sdialog.CheckPathExists = True

        Sdialog.FileName = "Export.xls"
        Sdialog.DefaultExt = "xls"
        Sdialog.Filter = "Excel files (*.xls)|*.xls"

        ' Cancelling leaves without writing a file. The info message appears only when
        ' Export_To_Excel reports success.
        If Sdialog.ShowDialog() <> DialogResult.OK Then Exit Sub
        Dim XPort As New Z_Export.Export
        If XPort.Export_To_Excel(Table, Sdialog.FileName) Then MDL_MsgBox("ذخيره شد", Noe_Msgbox.OkOnlyInfo, "")

    End Sub

End Module
