' Backs up and restores a SQL Server database through file dialogs. A backup runs BACKUP DATABASE
' to the chosen path. When zIs_ZipBack is set, Mdl_Zip then wraps that file into an AES-256 .EBF
' archive and the raw file is deleted. A restore goes the other way: Mdl_UnZip checks the
' archive's first entry name and extracts it to the temp folder, then MDL_Restore_Dir relaunches
' the application with restore arguments and ends this process. The routines share zPath_Back and
' Zip_Pass, and each dialog routine switches input to English before its dialog and back to Farsi
' afterwards.
Imports System.IO
Imports System.Data.SqlClient

Module MdlsBackUP

    ''' <summary>
    ''' Used as a plain string prefix, so it must end with a path separator for generated names to
    ''' land inside the folder.
    ''' </summary>
    Public zPath_Back As String
    Public zAuto_Back As Boolean
    ''' <summary>
    ''' The same password is used to write and read archives; if they differ, Mdl_UnZip shows the
    ''' wrong-password message.
    ''' </summary>
    Public Zip_Pass As String = "123"
    Public zIs_ZipBack As Boolean

    ''' <summary>
    ''' Quotes in sBakDir are doubled for the SQL literal, while sDBFile goes in as written. WITH
    ''' INIT overwrites earlier backup sets in the file instead of appending. On failure it exits
    ''' with the default False.
    ''' </summary>
    Public Function MDL_BackUp_Dir(ByVal sDBFile As String, ByVal sBakDir As String) As Boolean

        Dim sCommand As String

        Mdl_Mouse_Pointer(1)

        sCommand = "BACKUP DATABASE " & sDBFile & " to DISK = '" & Replace(sBakDir, "'", "''") & "' WITH INIT"

        If Not Mdl_DB_Sql_Command(frm_ST_Load, Con, sCommand, True, "") Then : Exit Function : End If

        Mdl_Mouse_Pointer(0)

        Return True

    End Function

    Public Function MDL_Back_Data(ByVal sDBName As String) As Boolean

        Dim Sdialog As New SaveFileDialog
        Dim Filename As Object
        Dim Dr As DialogResult
        Dim Pa As String

        ' Slashes in MeDate become underscores, and hour and minute are unpadded, so 14:05 ends
        ' the suggested name with "__14-5".
        Filename = sDBName & "_" & Replace(MeDate, "/", "_") & "__" & Now.Hour & "-" & Now.Minute

        Sdialog.CreatePrompt = False
        Sdialog.CheckFileExists = False
        Sdialog.CheckPathExists = True
        Sdialog.OverwritePrompt = True
        Sdialog.FileName = zPath_Back & Filename
        Sdialog.Filter = "Sytetia BackUp File|*.EBak"
        Sdialog.Title = "پشتيبانگيري از اطلاعات"

        Mdl_Chang_Lang(Zen_Noe_Lang.z_English)

        Dr = Sdialog.ShowDialog


        If Dr = Windows.Forms.DialogResult.OK Then

            If MDL_BackUp_Dir(sDBName, Sdialog.FileName) Then

                ' Filename now holds only the name, because Mdl_Zip takes folder and name
                ' separately and saves name & ".EBF", e.g. "Acc.EBak" becomes "Acc.EBak.EBF".
                Filename = System.IO.Path.GetFileName(Sdialog.FileName)
                Pa = System.IO.Path.GetDirectoryName(Sdialog.FileName)

                If zIs_ZipBack Then

                    ' The archive is written beside the backup as <name>.EBF, AES-256 encrypted.
                    ' Only once it is written is the raw backup deleted, so only the archive remains.
                    If Mdl_Zip(Pa, Filename, Zip_Pass, True) Then Kill(Sdialog.FileName)

                End If

                MDL_MsgBox("پشتيبانگيري با موفقيت به اتمام رسيد" & vbCrLf & Sdialog.FileName, Noe_Msgbox.OkOnlyInfo, "پايان پشتيبانگيري")

            End If

        End If

        Mdl_Chang_Lang(Zen_Noe_Lang.z_Farsi)

        Return True


    End Function

    Public Function MDL_BackUp_Auto(ByVal dbName As String) As Boolean


        Dim sPATH As String
        Dim sCommand As String

        Mdl_Mouse_Pointer(1)

        ' Takes MeDate characters 1-4, 6-7 and the last two, assuming separators at positions 5
        ' and 8; a date shaped "yyyy/mm/dd" gives dbName(yyyy_mm_dd).
        sPATH = zPath_Back & dbName & "(" & Mid(Trim(MeDate), 1, 4) & "_" & Mid(Trim(MeDate), 6, 2) & "_" & Right(Trim(MeDate), 2) & ")"

        ' ".Bak" is appended after quote-doubling, inside the SQL literal.
        sCommand = "BACKUP DATABASE " & dbName & " to DISK = '" & Replace(sPATH, "'", "''") & ".Bak' WITH INIT"

        If Not Mdl_DB_Sql_Command(MdiMainForm, Con, sCommand, True, "") Then : Exit Function : End If

        MDL_MsgBox("پشتيبانگيري اتومات با موفقيت به اتمام رسيد", Noe_Msgbox.OkOnlyInfo, "پايان پشتيبانگيري")

        Mdl_Mouse_Pointer(0)

        Return True

    End Function

    Public Function MDL_Restore_Data(ByVal sDBName As String) As Boolean
        Dim Odialog As New OpenFileDialog
        Dim Filename As Object
        Dim Dr As DialogResult
        Dim Name_File As String
        Dim Pa As String
        Dim Done As Boolean

        ' Done becomes True only if the flow reaches the line before AlliError. Any error, or
        ' the GoTo after a declined restore, returns False. Cancelling the dialog returns True.
        On Error GoTo AlliError


        ' The suggested name is only a default; CheckFileExists forces the user to pick an
        ' existing archive.
        Filename = Replace(sDBName, "/", "_") & "__" & Now.Hour & "-" & Now.Minute & ".EBF"

        Odialog.CheckFileExists = True
        Odialog.CheckPathExists = True
        Odialog.DefaultExt = ".EBF"
        Odialog.FileName = zPath_Back & Filename
        Odialog.Filter = "Sytetia BackUp File | *.EBF"
        Odialog.Title = "بازيابي اطلاعات"

        Mdl_Chang_Lang(Zen_Noe_Lang.z_English)

        Dr = Odialog.ShowDialog

        If Dr = Windows.Forms.DialogResult.OK Then

            Name_File = System.IO.Path.GetFileName(Odialog.FileName)
            Pa = System.IO.Path.GetDirectoryName(Odialog.FileName)

            ' Returns the extracted temp path, or Nothing if a name check fails, the user
            ' declines, or an error occurs.
            Filename = Mdl_UnZip(Pa, Name_File, Zip_Pass, False)

            If Filename <> Nothing Then

                ' Returns only when the user declines the warning; the extracted copy is then
                ' removed and the routine returns False.
                If Not MDL_Restore_Dir(sDBName, Filename) Then

                    Kill(Filename)

                    GoTo AlliError

                Else

                    MDL_MsgBox("بازيابي با موفقيت به اتمام رسيد" & vbCrLf & Odialog.FileName, Noe_Msgbox.OkOnlyInfo, "پايان بازيابي اطلاعات")

                End If

                Kill(Filename)

            End If

        End If


        Done = True

AlliError:

        Mdl_Mouse_Pointer(0)
        Mdl_Chang_Lang(Zen_Noe_Lang.z_Farsi)

        Return Done


    End Function

    ''' <summary>
    ''' After confirmation, hides the main form and starts the same executable with "
    ''' -U,code,pass,-R,db,file" appended to its path, then End stops this process. Because fields
    ''' are comma-separated, no value may contain a comma.
    ''' </summary>
    Public Function MDL_Restore_Dir(ByVal sDBFile As String, ByVal sBakDir As String) As Boolean

        Dim User As Object
        Dim cPass As Object

        If MDL_MsgBox("با اين عمل اطلاعات جديد شما پاك خواهد شد آيا مايل به ادامه هستيد؟", Noe_Msgbox.YesNoCrit, "اخطار") <> MsgBoxResult.Yes Then : Exit Function : End If

        Mdl_Mouse_Pointer(0)

        MdiMainForm.Visible = False

        User = " -U," & z_User.Code_User & "," & z_User.Pass_User
        cPass = ",-R," & sDBFile & "," & sBakDir

        Shell(My.Application.Info.DirectoryPath & "\" & My.Application.Info.AssemblyName & User & cPass, AppWinStyle.NormalFocus)

        End

    End Function

    ''' <summary>
    ''' Adds one file at the archive root, with its password set on the entry, using fastest
    ''' compression. AES-256 is used only when is_Encrypt is set. Returns True once saved; otherwise
    ''' it shows the exception text and returns False.
    ''' </summary>
    Public Function Mdl_Zip(ByVal cPatch As String, ByVal cName As String, ByVal cPass As String, ByVal is_Encrypt As Boolean) As Boolean

        Try

            Using fz As New Ionic.Zip.ZipFile

                If is_Encrypt Then

                    fz.Encryption = Ionic.Zip.EncryptionAlgorithm.WinZipAes256

                End If

                fz.CompressionLevel = Ionic.Zlib.CompressionLevel.BestSpeed


                fz.AddFile(cPatch & "\" & cName, "").Password = cPass

                fz.Save(cPatch & "\" & cName & ".EBF")
            End Using
            Return True

        Catch ee As Exception
            MDL_MsgBox(ee.Message, Noe_Msgbox.OkOnlyInfo, "")
        End Try


    End Function


    ''' <summary>
    ''' Only the first entry is read. Its name, split on "_", must start with EHS and MALY, and a
    ''' different third part triggers a company-mismatch prompt. Names with fewer than three parts
    ''' raise an index error, which the handler reports.
    ''' </summary>
    Public Function Mdl_UnZip(ByVal cPatch As String, ByVal cName As String, ByVal cPass As String, ByVal is_Encrypt As Boolean) As String

        On Error GoTo AlliError

        Dim Path As String
        Path = ""

        Dim thePath As String


        Using fz As Ionic.Zip.ZipFile = Ionic.Zip.ZipFile.Read(cPatch & "\" & cName)

            If is_Encrypt Then fz.Encryption = Ionic.Zip.EncryptionAlgorithm.WinZipAes256

            fz.Password = cPass

            Path = fz.Entries(0).FileName

            Dim Apth() As String

            Apth = Split(Path, "_")

            If Apth(0).ToUpper <> "EHS" Then Exit Function

            If Apth(1).ToUpper <> "MALY" Then Exit Function

            If Apth(2) <> Company_Code Then

                If MDL_MsgBox("پشتيبان مربوط به اين شركت نمي باشد؛ آيا مايل به بازيابي اطلاعات هستيد؟", Noe_Msgbox.YesNoCrit, "") <> MsgBoxResult.Yes Then : Exit Function : End If

            End If

            thePath = My.Computer.FileSystem.SpecialDirectories.Temp

            ' The trailing backslash stops a sibling folder such as "Temp2" from passing the
            ' prefix test. Entry names like "..\x" resolve outside temp and are rejected.
            Dim tempRoot As String = System.IO.Path.GetFullPath(thePath).TrimEnd("\"c) & "\"

            If Not System.IO.Path.GetFullPath(System.IO.Path.Combine(thePath, Path)).StartsWith(tempRoot, StringComparison.OrdinalIgnoreCase) Then Exit Function

            fz.Entries(0).Extract(thePath, Ionic.Zip.ExtractExistingFileAction.OverwriteSilently)

        End Using

        Return thePath & "\" & Path

AlliError:
        ' The library's exact password-mismatch text is replaced with a Farsi message, other
        ' errors show as-is, and the function returns Nothing.
        If Err.Description = "The password did not match." Then
            MDL_MsgBox("رمز بازيابي فايل پشتيبان اشتباه است", Noe_Msgbox.OkOnlyInfo, "")
        Else
            MDL_MsgBox(Err.Description, Noe_Msgbox.OkOnlyInfo, "")
        End If


    End Function


End Module
