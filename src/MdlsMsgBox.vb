Imports System.Runtime.InteropServices

Module MdlsMsgBox
    Public MsgboxTXT As String
    Public MsgboxCaption As String
    Public MsgboxNoe As Noe_Msgbox

    Function MDL_MsgBox(ByVal Txt As String, Optional ByVal Noe As Noe_Msgbox = Noe_Msgbox.OkOnlyInfo, Optional ByVal Caption As String = "") As MsgBoxResult
        ' The text, caption and kind go into public fields before the form is created. Using
        ' disposes the form once ShowDialog returns, and the DialogResult is returned as
        ' MsgBoxResult, whose numbering matches (OK 1, Yes 6, No 7).
        MsgboxTXT = Txt
        MsgboxCaption = Caption
        MsgboxNoe = Noe
        Using FrmMsgBox As New frm_ST_MsgBox
            Return FrmMsgBox.ShowDialog()
        End Using
    End Function

    Enum Noe_Msgbox
        OkOnlyInfo
        OkOnlyExcl
        OkOnlyCrit
        YesNoInfo
        YesNoExcl
        YesNoCrit
    End Enum
End Module
