' Shows the report form modally over the given owner, passing the dataset and report name, then
' disposes it.
Imports System.Data.SqlClient

Module Mdls_Report

    Public Function Mdl_Reprot_Load(ByVal Meform As Form, ByVal Rpt_Dataset As DataSet, ByVal Rpt_Name As String, Optional ByVal Rpt_Dataset2 As DataSet = Nothing) As Boolean

        Dim Frm As New frm_ST_Report

        Frm.Rpt_Dataset = Rpt_Dataset
        Frm.Rpt_Name = Rpt_Name
        Frm.ShowDialog(Meform)
        Frm.Dispose()

    End Function


End Module
