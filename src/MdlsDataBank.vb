Imports System.Data.SqlClient
Imports System.Windows.Forms
Module MdlsDataBank

    Public db_Name As String = "EHS_MAP"

    Public db_UserName As String = "sa"

    Public db_Password As String = "YOUR_DB_PASSWORD"

    Public db_InstanceName As String = "Sytetia"

    ''' <summary>
    ''' This is the login part of the connection string. It is built only in Mdl_DB_Open_First and
    ''' reused by MDL_Atach_DataBase, so attaching needs an open attempt to have run first.
    ''' </summary>
    Private Sql_Pass As String

    Public db_strCon As String

    ''' <summary>
    ''' db_ServerName is the Data Source in both the catalog connection and the master connection
    ''' used for attaching.
    ''' </summary>
    Public db_ServerName As String

    ''' <summary>
    ''' db_Patch is the prefix of the .MDF and .LDF paths built when a database is attached.
    ''' </summary>
    Public db_Patch As String

    Public Con As SqlClient.SqlConnection

    ''' <summary>
    ''' Opens Conect against dbDataBase on db_ServerName with SQL Server login credentials. Conect
    ''' is ByRef and is replaced by a new connection. It returns True once the connection is open.
    ''' If the open fails because the database cannot be opened, it attaches the database files and
    ''' starts again from the label above. Any other failure, or a failed attach, is reported, and
    ''' the function then ends with the Boolean default False.
    ''' </summary>
    Public Function Mdl_DB_Open_First(ByRef Conect As SqlConnection, ByVal dbDataBase As String, ByVal xDbs_File As String, ByVal xDbs_Dir As String) As Boolean
        '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
OnError_Handler:
        On Error GoTo ErrorHandler
        '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
        Sql_Pass = ";User ID='" & db_UserName & "';Password='" & db_Password & "';Integrated Security=False"

        ' Sql_Pass starts with a semicolon, so it can be appended straight after the catalog name.
        db_strCon = "Data Source=" & db_ServerName & ";Initial Catalog=" & dbDataBase & Sql_Pass

        Conect = New SqlConnection(db_strCon)

        Conect.Open()

        Return True
ErrorHandler:
        ' Only error 5 with the text "Cannot open database" leads to an attach. Every other error
        ' goes straight to the report below.
        If Err.Number = 5 And Left(Err.Description, 20) = "Cannot open database" Then
            ' The pool keeps the failed open for a while: cleared, the retry reaches the attached database.
            If MDL_Atach_DataBase(dbDataBase, xDbs_File, xDbs_Dir) Then SqlConnection.ClearPool(Conect) : GoTo OnError_Handler

        End If

        Mdl_MSGX(frm_ST_Load, "Mdl_D_Open_First", True)

    End Function

    ''' <summary>
    ''' Attaches the data and log files through the master catalog. The statement attaches only when
    ''' no database named aDbName exists, so calling it for an already attached database still
    ''' succeeds. It returns True after showing a success message, and False when the command fails
    ''' or an error is reported.
    ''' </summary>
    Public Function MDL_Atach_DataBase(ByVal aDbName As String, ByVal xDbs_File As String, ByVal xDbs_Dir As String) As Boolean
        '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
        On Error GoTo ErrorHandler
        '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++

        Dim Con_ As New SqlClient.SqlConnection("Data Source=" & db_ServerName & ";Initial Catalog=Master" & Sql_Pass)
        Dim strCon As String

        Con_.Open()

        Dim db_Mdf_File, db_Ldf_File As String
        ' For example, db_Patch "D:\Data\", xDbs_Dir "EHS\" and xDbs_File "Main" give
        ' "D:\Data\EHS\Main_Data.MDF" and "D:\Data\EHS\Main_log.LDF". The pieces are joined with
        ' no separator added, so db_Patch and xDbs_Dir must end in a backslash.
        db_Mdf_File = db_Patch & xDbs_Dir & xDbs_File & "_Data.MDF"
        db_Ldf_File = db_Patch & xDbs_Dir & xDbs_File & "_log.LDF"

        ' Single quotes are doubled so that names or paths containing an apostrophe stay inside
        ' their N'...' literals.
        strCon = "IF not EXISTS (SELECT name FROM master.dbo.sysdatabases WHERE name = '" & Replace(aDbName, "'", "''") & "') " _
                    & " exec sp_attach_db @dbname = N'" & Replace(aDbName, "'", "''") & "'," _
                    & "@filename1 = N'" & Replace(db_Mdf_File, "'", "''") & "', @filename2 = N'" & Replace(db_Ldf_File, "'", "''") & "'"

        ' Mdl_DB_Sql_Command has already reported the failure, so here the master connection is
        ' closed and the function leaves with False.
        If Not Mdl_DB_Sql_Command(frm_ST_Load, Con_, strCon) Then Con_.Close() : Exit Function
        Con_.Close()

        MDL_MsgBox("بانك اطلاعاتي با موفقيت متصل شد")

        Return True
ErrorHandler:
        Con_.Close()
        Mdl_MSGX(frm_ST_Load, "MDL_Atach_DataBase")
        Return False
    End Function

    ''' <summary>
    ''' Runs queryString on cCon and fills the table named Name_Adabtor ("DB" by default) in
    ''' db_dataSet. The adapter is handed back through db_Adaptor only on success, so the caller can
    ''' reuse it and its SelectCommand. On failure the error is reported and the result is False.
    ''' </summary>
    Public Function Mdl_DB_Open_Data(ByVal Meform As Form, ByVal db_dataSet As DataSet _
                      , ByVal cCon As SqlConnection, ByVal queryString As String, Optional ByRef db_Adaptor As SqlDataAdapter = Nothing, Optional ByVal Name_Adabtor As String = "DB") As Boolean
        '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
        On Error GoTo ErrorHandler
        '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
        Dim db_sqlDataAdapter As SqlDataAdapter

        db_sqlDataAdapter = New SqlDataAdapter

        db_sqlDataAdapter.SelectCommand = New SqlCommand(queryString, cCon)

        ' Fill opens and closes cCon itself when cCon is closed. Filling into a table name that
        ' already exists adds rows to that table instead of replacing it.
        db_sqlDataAdapter.Fill(db_dataSet, Name_Adabtor)
        db_Adaptor = db_sqlDataAdapter

        Return True
ErrorHandler:
        Mdl_MSGX(Meform, "Mdl_DB_Open_Data")
        Return False
    End Function

    Public Function Mdl_MsgBox_Delete(ByVal MeForm As Form, ByVal NameTable As String, ByVal NameField As String, _
                               ByVal Val_Data As String, ByVal Con_ As SqlConnection, Optional ByVal AndSql As String = "", _
                               Optional ByVal Matn As String = "") As Boolean

        ' In VB a string compared with Nothing is also equal when it is "", so both an omitted and
        ' a blank Matn get the default question.
        If Matn = Nothing Then Matn = "آيا مايل به حذف كد " & Val_Data & " هستيد"

        Dim cmd As SqlClient.SqlCommand

        ' The error handler is armed only after the user answers Yes. Declining reaches Exit
        ' Function and returns False.
        If MDL_MsgBox(Matn, Noe_Msgbox.YesNoCrit, "حذف") = MsgBoxResult.Yes Then

            cmd = New SqlClient.SqlCommand
            '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
            On Error GoTo ErrorHandler
            '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++

            cmd.CommandText = "Delete From " & NameTable & " Where " & NameField & " =" & Val_Data & AndSql

            ' For NameTable Person, NameField Code, Val_Data 12 and AndSql " And Kind=2", the text
            ' is "Delete From Person Where Code =12 And Kind=2". Val_Data is not quoted, so a text
            ' key must arrive with its own quotes.
            cmd.Connection = Con_

            cmd.ExecuteNonQuery()

            Return True

        End If
        Exit Function
ErrorHandler:
        Mdl_MSGX(MeForm, "Mdl_MsgBox_Delete")
    End Function

    ''' <summary>
    ''' Runs one non-query statement. Mode_New is set to True only after it succeeds. On failure the
    ''' error is reported, the result is False and Mode_New is left as it was.
    ''' </summary>
    Public Function Mdl_DB_SaveNewData(ByVal MeForm As Form, ByVal strSql As String, ByVal Conect As SqlConnection, ByRef Mode_New As Boolean) As Boolean

        Dim Cmd As SqlClient.SqlCommand

        Cmd = New SqlClient.SqlCommand
        '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
        On Error GoTo ErrorHandler
        '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++

        Cmd.CommandText = strSql
        Cmd.Connection = Conect

        Cmd.ExecuteNonQuery()

        Mode_New = True

        Return True
ErrorHandler:
        Mdl_MSGX(MeForm, "Mdl_D_SaveNewData")
    End Function

    ''' <summary>
    ''' Appends the text of the first column of every row to Combox. Existing items are kept, so
    ''' calling it twice lists each value twice.
    ''' </summary>
    Public Sub Mdl_DB_FillComboBox(ByVal Meform As Form, ByVal Combox As ComboBox, ByVal Sqlcom As String _
                     , ByVal Conect As SqlConnection)

        '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
        On Error GoTo ErrorHandler
        '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++

        Dim i As Integer
        Dim Table_DC As DataSet = New DataSet

        Mdl_DB_Open_Data(Meform, Table_DC, Conect, Sqlcom)

        For i = 0 To Table_DC.Tables(0).Rows.Count - 1

            Combox.Items.Add(Table_DC.Tables(0).Rows(i).Item(0).ToString)

        Next
        Exit Sub
ErrorHandler:
        Mdl_MSGX(Meform, "Mdl_D_FillComboBox")
    End Sub

    ''' <summary>
    ''' Returns True when strSql runs. On failure, isMSGError and xError are passed to Mdl_MSGX
    ''' together with the error, and the result is False.
    ''' </summary>
    Public Function Mdl_DB_Sql_Command(ByVal MeForm As Form, ByVal Conect As SqlConnection, ByVal strSql As String, Optional ByVal isMSGError As Boolean = True, Optional ByRef xError As String = "") As Boolean

        Dim Cmd As SqlClient.SqlCommand

        Cmd = New SqlClient.SqlCommand
        '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
        On Error GoTo ErrorHandler
        '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++

        Cmd.CommandText = strSql

        Cmd.Connection = Conect

        Cmd.ExecuteNonQuery()

        Return True
ErrorHandler:
        Mdl_MSGX(MeForm, "Mdl_Sql_Command", isMSGError, xError)
    End Function

    ''' <summary>
    ''' Returns the first cell of the first row as a string. It returns Nothing when the query fails
    ''' or yields no rows.
    ''' </summary>
    Public Function MDL_DB_Find_Data(ByVal Meform As Form, ByVal Con_ As SqlConnection, ByVal SqlString As String) As Object
        '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
        On Error GoTo ErrorHandler
        '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++

        Dim Fint_Data_Table As DataSet
        Dim Fint_Find_Info As Object = Nothing

        Fint_Data_Table = New DataSet

        If Mdl_DB_Open_Data(Meform, Fint_Data_Table, Con_, SqlString) Then
            If Fint_Data_Table.Tables(0).Rows.Count > 0 Then

                ' A NULL cell comes back as an empty string, because DBNull.ToString gives "".
                Return Fint_Data_Table.Tables(0).Rows(0).Item(0).ToString

            End If
        End If

        Return Fint_Find_Info
ErrorHandler:
        Mdl_MSGX(Meform, "Mdl_D_FindData")
        Return Fint_Find_Info
    End Function

    ''' <summary>
    ''' Returns column 0 of the first row and writes columns 1 to 5 into fld1 to fld5. Columns the
    ''' query does not have leave their ByRef arguments untouched. For example, a three-column
    ''' result sets fld1 and fld2 only. This function has no error handler of its own.
    ''' </summary>
    Public Function Mdl_DB_Find_Dual_Data(ByVal Meform As Form, ByVal Con_ As SqlConnection, ByVal SqlString As String, _
                Optional ByRef fld1 As Object = Nothing, Optional ByRef fld2 As Object = Nothing, Optional ByRef fld3 As Object = Nothing, Optional ByRef fld4 As Object = Nothing, Optional ByRef fld5 As Object = Nothing) As Object
        Dim Fint_Data_Table As DataSet
        Dim Fint_Find_Info As Object = Nothing

        Fint_Data_Table = New DataSet

        If Mdl_DB_Open_Data(Meform, Fint_Data_Table, Con_, SqlString) Then
            With Fint_Data_Table.Tables(0)
                If .Rows.Count > 0 Then
                    Fint_Find_Info = MDL_Null_Load(.Rows(0).Item(0))
                    If .Rows(0).Table.Columns.Count > 1 Then fld1 = MDL_Null_Load(Fint_Data_Table.Tables(0).Rows(0).Item(1))
                    If .Rows(0).Table.Columns.Count > 2 Then fld2 = MDL_Null_Load(Fint_Data_Table.Tables(0).Rows(0).Item(2))
                    If .Rows(0).Table.Columns.Count > 3 Then fld3 = MDL_Null_Load(Fint_Data_Table.Tables(0).Rows(0).Item(3))
                    If .Rows(0).Table.Columns.Count > 4 Then fld4 = MDL_Null_Load(Fint_Data_Table.Tables(0).Rows(0).Item(4))
                    If .Rows(0).Table.Columns.Count > 5 Then fld5 = MDL_Null_Load(Fint_Data_Table.Tables(0).Rows(0).Item(5))
                End If
            End With
        End If

        Return Fint_Find_Info
    End Function

    Public Function Mdl_DB_Max_Data(ByVal Meform As Form, ByVal Con_ As SqlConnection, ByVal Sql_Table As String, ByVal Sql_Filde As String, Optional ByVal isMin As Integer = 1) As Long

        ' When the query fails, MDL_DB_Find_Data gives Nothing, and CLng(Nothing) is 0.
        Mdl_DB_Max_Data = CLng(MDL_DB_Find_Data(Meform, Con_, "Select isNull(Max(" & Sql_Filde & "),0) From " & Sql_Table))
        Mdl_DB_Max_Data += 1
        ' The next key is Max + 1. For example, a maximum of 41 gives 42. An empty table gives 0 +
        ' 1 = 1, which is replaced by isMin, so numbering can start at a chosen value.
        If Mdl_DB_Max_Data = 1 Then Mdl_DB_Max_Data = isMin

    End Function

    ''' <summary>
    ''' Loads SqlStr_SMA into a table named "SMA". It then assigns that table to the grid's
    ''' DataSource through a temporary Binding, which is removed again.
    ''' </summary>
    Public Function Mdl_DB_SMA(ByVal MeForm As Form, ByRef DGW As DataGridView, ByVal Con_ As SqlConnection, ByVal SqlStr_SMA As String) As Boolean
        '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
        On Error GoTo ErrorHandler
        '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++


        Dim SMA As DataSet = New DataSet
        If Mdl_DB_Open_Data(MeForm, SMA, Con_, SqlStr_SMA, , "SMA") = False Then Return False

        ' An existing binding is dropped first, so that the new binding is the one at index 0 when
        ' RemoveAt(0) runs.
        If DGW.DataBindings.Count > 0 Then DGW.DataBindings.RemoveAt(0)
        DGW.DataBindings.Add(New System.Windows.Forms.Binding _
                        ("DataSource", SMA, "SMA"))
        DGW.DataBindings.RemoveAt(0)

        Return True
ErrorHandler:
        Mdl_MSGX(MeForm, "Mdl_D_SMA")
    End Function

End Module
