''' <summary>
''' Handles start-up and holds shared helpers. Main loads settings, opens the database and runs the
''' schema updater, then shows the splash dialog before the main MDI form. Permission checks read
''' one digit per right from the shared User_Level string, and the calendar helper passes its result
''' back through the shared Taghvim_Date field. The remaining helpers build random temporary object
''' names and turn stored image bytes into a Bitmap.
''' </summary>
Module Mdls_Maps

    Public Taghvim_Date As String
    Public User_Level As String

    Public Enum Zen_Noe_Form
        Tablo = 0
        Taghvim = 1
        Moshtary = 2
        Ejare = 3
        UserHa = 4
    End Enum

    Public Enum Noe_User_Level
        F_Tablo = 1
        F_Moshtary = 2
        F_Ejare = 3
        F_Rpt_Tablo = 4
        F_Rpt_Ejare = 5
        F_Back = 6
        F_User = 7
        IS_Edit = 8
        IS_Delete = 9
        IS_BGN = 10
    End Enum

    Function Mdl_User_Level(ByVal Noe_Level As Noe_User_Level) As Boolean
        Dim Valid_ As Integer
        ' The enum value is a 1-based position in User_Level, so IS_Edit = 8 reads the eighth
        ' character and only "1" grants the right. If the string is too short, Mid gives an empty
        ' character and Val gives 0, so the right is denied with a message.
        Valid_ = Val(Mid(User_Level, Noe_Level, 1))
        Mdl_User_Level = (Valid_ = 1)
        If Mdl_User_Level = True Then
            Exit Function
        Else
            If Noe_Level = Noe_User_Level.IS_BGN Then
                MDL_MsgBox("شما اجازه استفاده از اين نرم افزار را نداريد", Noe_Msgbox.OkOnlyExcl, "سطح دسترسي كاربران")
            Else
                MDL_MsgBox("شما اجازه دسترسي به اين قسمت را نداريد", Noe_Msgbox.OkOnlyExcl, "سطح دسترسي كاربران")
            End If
        End If
    End Function

    Sub Main()
        ' Isme is set before the updater runs, so the updater's older-program warning is skipped
        ' at start-up.
        Isme = True
        If Mdl_Setting_File_Load() = False Then
            End
        End If
        If Mdl_DB_Open_First(Con, db_Name, db_Name, "\") = False Then
            End
        End If
        Mdl_Setting_Update_Master()
        If frm_Splash.ShowDialog() = DialogResult.Yes Then Application.Run(MdiMainForm)

    End Sub

    Function Mdl_Setting_File_Load() As Boolean
        Mdl_Dir_LoadDir()
        ComputerName = My.Computer.Name
        db_ServerName = Mdl_Dir_Server()
        MeDate = Mdl_Date_Load(Now)
        Return (db_ServerName <> vbNullString)
    End Function

    Function Mdl_TMP_Name(ByVal Name_Form As String, Optional ByVal IsTable As Boolean = True) As String
        Randomize()
        Dim New_Name As Double
        ' The random product's text is cut to five characters, appended to ID_SYS and read back as
        ' a number. The "#" prefix makes SQL Server treat the name as a local temporary table.
        New_Name = ID_SYS & Left((Rnd() * 13601 * Rnd() * 112), 5)
        Mdl_TMP_Name = IIf(IsTable = True, "#", "") & "TMP_" & Name_Form & "_" & Math.Round(New_Name)
    End Function

    Function MDL_Taghvim(ByVal Meform As Form, ByVal Date_V As String)
        ' Taghvim_Date is cleared first, so an empty result comes back when the calendar form
        ' leaves the shared field unset.
        Taghvim_Date = vbNullString
        MDL_Form_Load(Meform, frm_Taghvim, 0, Date_V, True)
        MDL_Taghvim = Taghvim_Date
    End Function

    Function Load_Image(ByVal cData As Object) As Image
        Dim Rimg As Image = Nothing
        Dim mstream As System.IO.MemoryStream
        If IsDBNull(cData) Then
            Exit Function
        End If
        Dim arrImage As Byte() = CType(cData, Byte())
        If cData Is Nothing Then
            Exit Function
        End If
        If arrImage.Length > 0 Then
            mstream = New System.IO.MemoryStream(arrImage, True)
            mstream.Write(arrImage, 0, arrImage.Length)
            Dim Tmp_Bmp As New Bitmap(mstream)
            ' Copying into a second Bitmap detaches the image from the stream, which GDI+ keeps in
            ' use for a stream-based Bitmap. This lets the stream be closed.
            Rimg = New Bitmap(Tmp_Bmp)
            Tmp_Bmp.Dispose()
            mstream.Close()
        End If
        Return Rimg
    End Function

End Module
