''' <summary>
''' Logs a user in and decides which forms that user may open. Mdl_UserCheck checks the user code
''' and encrypted password against User_Setting, fills the shared z_User record and its edit and
''' delete flags, and splits the level string into three-character codes kept in SC_ZObU.
''' Mdl_User_FormS then compares a form's ID, found by name in Short_z_Obj through ID_Obj, with
''' those codes, so a login must run first. The MDL_SC_Find pair maps between form names and
''' captions in the same table.
''' </summary>
Module MdlUser

    ''' <summary>
    ''' When True, Mdl_User_FormS allows every form without checking the user's shortcut codes.
    ''' </summary>
    Public Isme As Boolean

    Public Structure ZS_User

        Dim Code_User As Long
        Dim Name_User As String
        Dim Pass_User As String
        Dim DateSart_User As Date
        Dim Level_User As Integer
        Dim Delete_User As Boolean
        Dim Edit_User As Boolean
        Dim Code_Mantaghe As Integer
        Dim Code_Noe As Integer

    End Structure

    Public Enum ZS_User_Levle

        zUser_Admin = 1

        zUser_ModirMaly = 2

        zUser_Hesabdar = 3

        zUser_Karbar = 4

    End Enum

    Public z_User As ZS_User

    Public Function Mdl_UserCheck(ByVal Meform As System.Windows.Forms.Form, ByVal zUser As Long, ByVal zPass As String) As Boolean

        Dim oPass As String = Nothing

        Dim xLevel As String = Nothing
        Dim xPLW As String = Nothing

        ' The password is compared only in encrypted form, so ID_S must hold values made with the
        ' same MdlsLock.PasEncript key.
        oPass = MdlsLock.Mdl_EncryptStr(zPass, MdlsLock.PasEncript)
        ' The first selected column becomes the return value, and the other five are passed in
        ' Select-list order as Name_User, xLevel, xPLW, Code_Mantaghe and Code_Noe.
        z_User.Code_User = MdlsDataBank.Mdl_DB_Find_Dual_Data(Meform, MdlsDataBank.Con, _
        "Select Code_User,Name_User,EN_H,PLW,Code_M_Mantaghe,Code_M_Noe From User_Setting Where Code_User =" & zUser & " And ID_S ='" & oPass & "'", _
        z_User.Name_User, xLevel, xPLW, z_User.Code_Mantaghe, z_User.Code_Noe)

        ' For a Long, Nothing equals 0, so a zero code means no matching row and the function
        ' returns its default False.
        If z_User.Code_User = Nothing Then Exit Function


        User_Level = xLevel

        ' When the IS_BGN level check fails, End closes the whole application instead of returning
        ' False.
        If Not Mdls_Maps.Mdl_User_Level(Noe_User_Level.IS_BGN) Then End

        ' The IS_Edit and IS_Delete digits of the settings string are flags. Any non-zero digit
        ' turns on edit or delete.
        z_User.Edit_User = If(Val(Mid(xPLW, Noe_User_Level.IS_Edit, 1)) = 0, False, True)
        z_User.Delete_User = If(Val(Mid(xPLW, Noe_User_Level.IS_Delete, 1)) = 0, False, True)
        z_User.Level_User = 2

        '' is Shortcut 
        ReDim SC_ZObU(0)
        ' Len / 3 is a Double rounded on assignment. For example, 9 characters give 2, so the
        ' codes start at positions 1, 4 and 7. An empty string gives -1, and SC_ZObU keeps its one
        ' empty slot.
        Dim Count_Obj As Integer = (Len(xLevel) / 3) - 1
        If Count_Obj >= 0 Then
            ReDim SC_ZObU(Count_Obj)
            SC_ZObU(0) = Mid(xLevel, 1, 3)
            For O As Integer = 1 To Count_Obj
                SC_ZObU(O) = Mid(xLevel, (O * 3) + 1, 3)
            Next
        End If

        MDL_User_Log(1)
        Return True
    End Function

    ''' <summary>
    ''' Codes are read with Val, so "012" matches ID 12. A form unknown to ID_Obj gets 0, which
    ''' equals Nothing, so only Isme can allow it.
    ''' </summary>
    Public Function Mdl_User_FormS(ByVal FormNew As String) As Boolean
        Dim cUser As Boolean = Isme
        Dim xFormid As Object = ID_Obj(FormNew)
        If xFormid <> Nothing And Not Isme Then
            For i As Object = LBound(SC_ZObU) To UBound(SC_ZObU)
                If Val(SC_ZObU(i)) = xFormid Then
                    cUser = True
                End If
            Next
        End If
        Return cUser
    End Function

    Public Function Mdl_User_Form_Load(ByVal FormNew As Object) As Boolean
        Mdl_User_Form_Load = Mdl_User_FormS(FormNew.Name)
        If Mdl_User_Form_Load = False Then
            Exit Function
        End If
    End Function

    ''' <summary>
    ''' Scans all 251 entries and returns the first matching zID_Sc, or 0 when no name matches.
    ''' </summary>
    Public Function ID_Obj(ByVal Nf As String) As Integer

        For i As Object = LBound(Short_z_Obj) To UBound(Short_z_Obj)
            If Nf = Short_z_Obj(i).zName Then
                ID_Obj = Short_z_Obj(i).zID_Sc
                Exit For
            End If
        Next

    End Function

    Public Function MDL_Mdi_Load_R(ByVal Index As Integer, ByVal xCMD As Object) As Boolean

    End Function
    ''' <summary>
    ''' Scans only indices 0 to U_sc_Count and returns Nothing when no name matches.
    ''' </summary>
    Public Function MDL_SC_Find(ByVal xTag As String) As String

        MDL_SC_Find = Nothing
        For i As Object = 0 To U_sc_Count
            If xTag = Short_z_Obj(i).zName Then
                MDL_SC_Find = Short_z_Obj(i).zCaption
                Exit For
            End If
        Next

    End Function

    ''' <summary>
    ''' The reverse of MDL_SC_Find: returns the form name for a caption, over the same index range,
    ''' and Nothing when no caption matches.
    ''' </summary>
    Public Function MDL_SC_Find_Index(ByVal xCaption As String) As String

        MDL_SC_Find_Index = Nothing
        For i As Object = 0 To U_sc_Count
            If xCaption = Short_z_Obj(i).zCaption Then
                MDL_SC_Find_Index = Short_z_Obj(i).zName
                Exit For
            End If
        Next

    End Function

    Public Sub MDL_User_Log(ByVal Noe As Integer)

        Dim CoStri As String = "INSERT INTO sysUse" & _
                               " (ID_U, DTF, Name_Com, Name_Pr,Noe)" & _
                               " VALUES (" & z_User.Code_User & ",'" & _
                               MdlsDate.Mdl_Date_Load(Now) & "','" & My.Computer.Name & "','" & Noe & _
                               ")"

    End Sub

    Public Function Mdl_TryUser() As Boolean

        End

    End Function

End Module
