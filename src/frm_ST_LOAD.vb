' frm_ST_LOAD: the program's loading form.
''' <summary>
''' Owner of the startup messages (MdlsDataBank, MdlsDir, MdlsBackUP, Mdls_Update). The hidden
''' Label1 holds the T-SQL that the 1390/03/08 upgrade runs to create dbo.MiladiTOShamsi, which
''' the procedure AutoBack uses to name its backup by the Persian date (yyyy/mm/dd).
''' </summary>
Public Class frm_ST_LOAD

End Class
