''' <summary>
''' Sets up the application's folder paths and loads the database server settings from Server.ini in
''' the application folder. Mdl_Dir_LoadDir must run first, because Mdl_Dir_Server reads the file
''' from Dir_Sys. Mdl_Dir_Server fills the shared login fields of MdlsDataBank and returns the
''' server name. When the file is missing or incomplete, it asks for the settings in a dialog,
''' writes them back to the file and reads them again. It ends the application if the dialog is
''' cancelled.
''' </summary>
Module MdlsDir

    Enum Noe_Dir
        App_Path
        Data_Path
        Error_Path
        Pic_Path
        Setting_Path
        Report_Path
        BackUp_Path
        Massege_Path
        Sys_Path
    End Enum
    ''' <summary>
    ''' Dir_Setting has no declared type, so it is an Object holding the settings folder path.
    ''' </summary>
    Public Dir_Setting

    Public Dir_App, Dir_Sys, Dir_Report As String

    Public Sub Mdl_Dir_LoadDir()

        Dir_App = My.Application.Info.DirectoryPath & "\"
        Dir_Sys = My.Application.Info.DirectoryPath & "\"
        Dir_Setting = My.Application.Info.DirectoryPath & "\Setting\"
        ' Dir_Error is a full file path, while Dir_App, Dir_Sys and Dir_Setting end in a backslash
        ' and Dir_Report does not.
        Dir_Error = My.Application.Info.DirectoryPath & "\Error\Error.Log"
        Dir_Report = My.Application.Info.DirectoryPath & "\Report"
        ' MkDir fails when a folder already exists, so errors are ignored from here on to let
        ' repeated starts pass.
        On Error Resume Next
        MkDir(My.Application.Info.DirectoryPath & "\Error")
        MkDir(My.Application.Info.DirectoryPath & "\Setting")
    End Sub

    Public Function Mdl_Dir_Server() As String
        Dim Server_Name As String = Nothing
        '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
        On Error GoTo ErrorHandler
        '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++

Handler:

        ' The four values are read in a fixed order: server name, user name, encrypted password,
        ' then data path. The last three go straight into the shared database fields.
        FileOpen(100, Dir_Sys & "Server.ini", OpenMode.Input)
        Input(100, Server_Name)
        Input(100, db_UserName)
        Input(100, db_Password)
        Input(100, db_Patch)
        FileClose()

        db_Password = Mdl_DecryptStr(db_Password, DB_PasEncript)

        Return Trim(Server_Name)

ErrorHandler:

        ' Error 53 means the file was not found, and error 62 means input ran past the end of the
        ' file. Only these two errors lead to the dialog. Any other error is reported, and the
        ' function then returns Nothing.
        If Err.Number = 53 Or Err.Number = 62 Then
            If frm_ST_Server.ShowDialog = Windows.Forms.DialogResult.OK Then
                If db_ServerName <> "" Then
                    FileClose()
                    ' The file is rewritten with the current db_ServerName, db_UserName,
                    ' db_Password (encrypted) and db_Patch, one per line. Resume Handler then
                    ' reads it again.
                    FileOpen(101, Dir_Sys & "Server.ini", OpenMode.Binary)

                    FilePut(101, db_ServerName & vbNewLine)
                    FilePut(101, db_UserName & vbNewLine)
                    FilePut(101, Mdl_EncryptStr(db_Password, DB_PasEncript) & vbNewLine)
                    FilePut(101, db_Patch & vbNewLine)

                    FileClose()
                    Resume Handler
                Else
                    End
                End If
            Else
                End
            End If
        End If

        Mdl_MSGX(frm_ST_Load, "Mdl_Dir_Server")

    End Function

End Module
