''' <summary>
''' Keeps each user's shortcut buttons and the table of known forms. MDL_Short_Load_Data fills
''' zShort from the user's User_ShortCut rows, MDL_Short_Save_Data replaces those rows with the
''' named zShort entries, and MDL_Short_Obj places one button on a form from a ZE_Short_Key.
''' Short_z_Obj pairs form names with captions and shortcut IDs, and SC_ZObU holds the current
''' user's codes, which the login fills.
''' </summary>
Module MdlsShorcut

    Public Structure ZE_Short_Key

        Dim Name As String
        Dim cWidth As Long
        Dim cHeight As Long
        Dim cTop As Long
        Dim cLeft As Long
        Dim cColor As System.Drawing.Color
        Dim HotKey As String
        Dim Caption As String
        Dim Operation As String
        Dim Pic As Image


    End Structure

    Public Structure ZE_Short_Form
        Dim zName As String
        Dim zCaption As String
        Dim zID_Sc As Integer
    End Structure

    Public SC_ZCount As Integer

    ''' <summary>
    ''' Indices 0 to 250. The caption lookups in MdlUser stop at U_sc_Count.
    ''' </summary>
    Public Short_z_Obj(250) As ZE_Short_Form

    Public SC_ZObU() As String
    Public zShort() As ZE_Short_Key

    Public Const U_sc_Count As Integer = 103
    Public xShort As ZE_Short_Key

    Public Sub MDL_Short_Obj(ByVal MeForm As Object, ByVal xMind As Windows.Forms.Button, ByVal bShort As ZE_Short_Key)

        ' The button is added to MeForm's Controls before it is styled. MeForm is late-bound, so
        ' it must have a Controls collection.
        MeForm.Controls.Add(xMind)
        With xMind
            .Show()
            .Name = bShort.Name
            .UseVisualStyleBackColor = My.Settings.cmd_Visual_Style
            .FlatStyle = Windows.Forms.FlatStyle.Flat
            .BackColor = bShort.cColor
            .Top = bShort.cTop
            .Left = bShort.cLeft
            .Text = bShort.Caption
            .Width = bShort.cWidth
            .Height = bShort.cHeight
            .BackgroundImage = bShort.Pic
            .BackgroundImageLayout = ImageLayout.Stretch
        End With

    End Sub
    Public Function MDL_Short_Load_Data(ByVal Meform As Form, ByVal cUser As Long) As Boolean
        Dim cDs As New DataSet
        ' Each call resets zShort to 41 empty slots, even when the query fails or returns no rows.
        ' Slot 0 stays unused, and rows go to slots 1 to 40.
        ReDim zShort(40)


        If Not Mdl_DB_Open_Data(Meform, cDs, Con, "Select * from User_ShortCut Where Code_User = '" & cUser & "'", Nothing, "DB") Then Exit Function

        If cDs.Tables(0).Rows.Count = 0 Then Exit Function

        For i As Integer = 0 To cDs.Tables(0).Rows.Count - 1

            zShort(i + 1).Name = cDs.Tables(0).Rows(i)("USH_Name").ToString
            zShort(i + 1).cWidth = cDs.Tables(0).Rows(i)("cWidth").ToString
            zShort(i + 1).cHeight = cDs.Tables(0).Rows(i)("cHeight").ToString
            zShort(i + 1).cTop = cDs.Tables(0).Rows(i)("cTop").ToString
            zShort(i + 1).cLeft = cDs.Tables(0).Rows(i)("cLeft").ToString
            ' Colors are stored as Win32 integers, the same form that ToWin32 writes in
            ' MDL_Short_Save_Data.
            zShort(i + 1).cColor = System.Drawing.ColorTranslator.FromWin32(cDs.Tables(0).Rows(i)("cColor"))
            zShort(i + 1).HotKey = cDs.Tables(0).Rows(i)("HotKey").ToString
            zShort(i + 1).Caption = cDs.Tables(0).Rows(i)("Caption").ToString
            zShort(i + 1).Operation = cDs.Tables(0).Rows(i)("Operation").ToString
        Next

        Return True

    End Function

    Public Function MDL_Short_Save_Data(ByVal Meform As Form, ByVal cUser As Long) As Boolean

        Dim CoStri As String = Nothing

        ' All of the user's rows are deleted first. If that fails, nothing is inserted and False
        ' is returned.
        If Mdl_DB_Sql_Command(Meform, Con, "delete from User_ShortCut Where Code_User = '" & cUser & "'", True, "") Then

            For i As Integer = 1 To UBound(zShort)
                If Len(zShort(i).Name) > 0 Then
                    ' Single quotes in text fields are doubled, while sizes, positions and the
                    ' color go in unquoted. Entries with an empty Name are skipped.
                    CoStri &= vbCrLf & " insert into User_ShortCut (Code_User,USH_Name,cWidth,cHeight,cTop,cLeft,cColor,HotKey,Caption,Operation) values (" & cUser & ",'" & Replace(zShort(i).Name, "'", "''") & "'," & zShort(i).cWidth & "," & zShort(i).cHeight & "," & zShort(i).cTop & "," & zShort(i).cLeft & "," & System.Drawing.ColorTranslator.ToWin32(zShort(i).cColor) & ",'" & Replace(zShort(i).HotKey, "'", "''") & "','" & Replace(zShort(i).Caption, "'", "''") & "','" & Replace(zShort(i).Operation, "'", "''") & "')"
                End If
            Next

            If Not Mdl_DB_Sql_Command(Meform, Con, CoStri, True, "") Then Exit Function

        Else
            Exit Function
        End If

        Return True

    End Function

End Module
