' Lists the report templates in the report directory whose description equals Rpt_Name, then
' renders the chosen one against Rpt_Dataset in the embedded viewer. The caller must set Rpt_Name
' and Rpt_Dataset before the form loads. L_Data fills the combo box and cRPT_Name in step, and
' selecting a combo item drives Load_RPT through the matching path. The print and design buttons
' work on whatever template StiReport currently holds.
Imports Stimulsoft
Imports Stimulsoft.Base
Imports Stimulsoft.Base.Context
Imports Stimulsoft.Report
Imports Stimulsoft.Report.Dialogs
Imports Stimulsoft.Report.Design
Imports Stimulsoft.Report.Components
Imports Stimulsoft.Report.Events
Imports Stimulsoft.Controls
Imports Stimulsoft.Report.Viewer

Public Class frm_ST_Report
    Public SetFoucos As Boolean = True
    Public LBLColor As Color
    Public Rpt_Name As String
    Public Rpt_Dataset As DataSet
    ''' <summary>
    ''' Holds the template path for each combo item at the same index, with room for 21 paths.
    ''' </summary>
    Public cRPT_Name(0 To 20) As String
    Private Sub frm_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyDown
        If e.Control Or e.KeyCode = Keys.F12 Then MDL_Hot_key(Me, e)
    End Sub
    Private Sub frmClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        Mdl_FrmClosing(Me, Nothing)
    End Sub
    Private Sub frm_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        Mdl_Graphic(Me, Color.Black, 5)
    End Sub
    Public Sub CmdExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdExit.Click
        Me.Close()
    End Sub
    Private Sub Frm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Loading a template clears the registered data, so Load_RPT registers it again after each load.
        Me.StiReport.RegData(Rpt_Dataset)
        L_Data()
    End Sub
    Public Sub L_Data()
        Dim i As Integer
        If My.Computer.FileSystem.DirectoryExists(Dir_Report) Then
            For Each FileName As String In My.Computer.FileSystem.GetFiles(Dir_Report)
                If My.Computer.FileSystem.GetFileInfo(FileName).Extension.ToUpper = ".MRT" Then
                    ' Each candidate is loaded into the shared StiReport only to read its
                    ' description, so after the scan StiReport holds the last file scanned until
                    ' Load_RPT reloads the selected one.
                    StiReport.Load(FileName)
                    If StiReport.ReportDescription = Rpt_Name Then
                        CBM_Rpt.Items.Add(StiReport.ReportAlias)
                        ' i starts at 0 and only advances on a match, so the path lands at the
                        ' same index as the alias just added.
                        cRPT_Name(i) = FileName
                        i += 1
                    End If
                End If
            Next
        End If
        ' Moving from no selection to index 0 raises SelectedIndexChanged, which renders the first
        ' match; with no matches nothing is rendered.
        If CBM_Rpt.Items.Count > 0 Then CBM_Rpt.SelectedIndex = 0
    End Sub
    Public Sub Load_RPT(ByVal Name_RPT As String)
        On Error GoTo L0
        StiReport.Load(Name_RPT)
        StiReport.RegData(Rpt_Dataset)
        StiReport.Render()
        StiViewer.Report = StiReport
        StiViewer.SetZoomPageWidth()
        Exit Sub
L0:
        Mdl_MSGX(Me, Name, True, "")
    End Sub
    Public Sub cmdPrint_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdPrint.Click
        On Error GoTo L0
        ' Previews the template most recently loaded, which is the selected one once Load_RPT has
        ' run.
        StiReport.Show()
        Exit Sub
L0:
        Mdl_MSGX(Me, Name, True, "")
    End Sub
    Private Sub Button1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button1.Click
        On Error GoTo L0
        StiReport.Design()
        Exit Sub
L0:
        Mdl_MSGX(Me, Name, True, "")
    End Sub

    ''' <summary>
    ''' Closing the viewer closes the whole form through the exit button handler.
    ''' </summary>
    Private Sub StiViewer_Close(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StiViewer.Close
        CmdExit_Click(CmdExit, e)
    End Sub

    Private Sub CBM_Rpt_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles CBM_Rpt.SelectedIndexChanged
        On Error GoTo L0
        ' The combo index doubles as the index into cRPT_Name, which relies on both being filled
        ' together in L_Data.
        Load_RPT(cRPT_Name(CBM_Rpt.SelectedIndex))
        Exit Sub
L0:
        Mdl_MSGX(Me, Name, True, "")
    End Sub
End Class
