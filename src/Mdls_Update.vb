''' <summary>
''' Brings the database schema up to the level this program expects and records that level. The
''' Setting table is created with one row on first run and holds an encrypted date marker and an
''' encrypted program version, both decrypted with the shared Update_Enc key. Each dated block runs
''' only when the stored marker is older, so the blocks must stay in ascending order, and a database
''' several steps behind receives every later change in sequence. Afterwards the marker is advanced,
''' and the stored version is compared with the running assembly version either to warn or to record
''' the newer one.
''' </summary>
Module Mdls_Update

    ''' <summary>
    ''' This key is passed to both the encryption and the decryption of UPD11 and UPV12, so values
    ''' already stored can only be read back with the same key.
    ''' </summary>
    Public Update_Enc As String = "&*#$SDG"
    Public Update_Date As String

    Function Mdl_Setting_Update_Master() As Boolean
        Dim Dates_, Ver_, Thisver As String

        Dates_ = "1389/01/01"
        Ver_ = "1.00.000.0000"
        ' object_id yields nothing when the Setting table is absent, so the table and its seed row
        ' are created only on a database that has never been updated. The seed stores the earliest
        ' marker, so every block below then runs.
        If Mdl_DB_Find_Data(frm_ST_LOAD, Con, "select xtype from dbo.sysobjects where id = object_id(N'[dbo].[Setting]')") = Nothing Then
            Mdl_DB_Sql_Command(frm_ST_LOAD, Con, "CREATE TABLE [dbo].[Setting]([Code_Set] [int] NOT NULL,[Titr_Report] [varchar](100) COLLATE Arabic_CI_AS NOT NULL,	[UPD11] [varchar](50) COLLATE Arabic_CI_AS NOT NULL,	[UPV12] [varchar](50) COLLATE Arabic_CI_AS NOT NULL,	[Date_Set] [datetime] NOT NULL,[Back_Dir] [varchar](200) NOT NULL,[Back_Auto] [bit] NOT NULL,	[Back_Client] [bit] NOT NULL,	[Back_Sub] [bit] NOT NULL,	[Back_Enc] [bit] NOT NULL,	[Back_Pass] [varchar](200) NOT NULL,Is_Graphic bit Not Null, CONSTRAINT [PK_Setting] PRIMARY KEY CLUSTERED ([Code_Set] ASC )WITH (IGNORE_DUP_KEY = OFF) ON [PRIMARY] ) ON [PRIMARY]", True, "")
            Mdl_DB_Sql_Command(frm_ST_LOAD, Con, "Insert into Setting (Code_Set,Titr_Report,UPD11,UPV12,Date_Set,Back_Dir,Back_Auto,Back_Client,Back_Sub,Back_Enc,Back_Pass,Is_Graphic) values  " & _
          "( 1,'شركت نمونه','" & Replace(Mdl_EncryptStr(Dates_, Update_Enc), "'", "''") & "','" & Replace(Mdl_EncryptStr(Ver_, Update_Enc), "'", "''") & "',getdate(),'E:\Sytetia\Back UP',1,1,1,0,'',1)", True, "")
        End If
        ' Both encrypted columns are queried together. The date arrives as the return value, and
        ' Ver_ is passed along for the version before both are decrypted.
        Dates_ = Mdl_DB_Find_Dual_Data(frm_ST_LOAD, Con, "Select UPD11,UPV12 From Setting", Ver_, Nothing, Nothing, Nothing, Nothing)
        Dates_ = Mdl_DecryptStr(Dates_, Update_Enc)
        Ver_ = Mdl_DecryptStr(Ver_, Update_Enc)
        ' Markers are fixed-width year/month/day text, so plain string comparison matches date
        ' order; any change in padding or separators would break that ordering.
        If Dates_ < "1389/11/01" Then
            Mdl_DB_Sql_Command(frm_ST_LOAD, Con, "Alter Table M_Tablo Alter Column Code_User int Not Null", True, "")
            Mdl_DB_Sql_Command(frm_ST_LOAD, Con, "ALTER TABLE [dbo].[M_Tablo]  WITH CHECK ADD  CONSTRAINT [FK_M_Tablo_M_Malek] FOREIGN KEY([Code_M_Malek]) REFERENCES [dbo].[M_Malek] ([Code_M_Malek]) ON UPDATE CASCADE ; ALTER TABLE [dbo].[M_Tablo] CHECK CONSTRAINT [FK_M_Tablo_M_Malek]", True, "")
            Mdl_DB_Sql_Command(frm_ST_LOAD, Con, "ALTER TABLE [dbo].[M_Tablo]  WITH CHECK ADD  CONSTRAINT [FK_M_Tablo_M_Mantaghe] FOREIGN KEY([Code_M_Mantaghe]) REFERENCES [dbo].[M_Mantaghe] ([Code_M_Mantaghe]) ON UPDATE CASCADE ;ALTER TABLE [dbo].[M_Tablo] CHECK CONSTRAINT [FK_M_Tablo_M_Mantaghe]", True, "")
            Mdl_DB_Sql_Command(frm_ST_LOAD, Con, "ALTER TABLE [dbo].[M_Tablo]  WITH CHECK ADD  CONSTRAINT [FK_M_Tablo_M_Noe] FOREIGN KEY([Code_M_Noe]) REFERENCES [dbo].[M_Noe] ([Code_M_Noe]) ON UPDATE CASCADE; ALTER TABLE [dbo].[M_Tablo] CHECK CONSTRAINT [FK_M_Tablo_M_Noe]", True, "")
            Mdl_DB_Sql_Command(frm_ST_LOAD, Con, "ALTER TABLE [dbo].[M_Tablo]  WITH CHECK ADD  CONSTRAINT [FK_M_Tablo_User_Setting] FOREIGN KEY([Code_User]) REFERENCES [dbo].[User_Setting] ([Code_User]) ON UPDATE CASCADE; ALTER TABLE [dbo].[M_Tablo] CHECK CONSTRAINT [FK_M_Tablo_User_Setting]", True, "")
        End If
        If Dates_ < "1390/01/24" Then
            Mdl_DB_Sql_Command(frm_ST_LOAD, Con, "CREATE TABLE [dbo].[M_BGN]([BGN] [smallint] NOT NULL,[Name_BGN] [varchar](50) NOT NULL CONSTRAINT [PK_M_BGN] PRIMARY KEY CLUSTERED ([BGN] ASC)WITH (PAD_INDEX  = OFF, STATISTICS_NORECOMPUTE  = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS  = ON, ALLOW_PAGE_LOCKS  = ON) ON [PRIMARY]) ON [PRIMARY]", True, "")
            Mdl_DB_Sql_Command(frm_ST_LOAD, Con, "Alter Table M_Tablo Alter Column BGN smallint Not Null", True, "")
            Mdl_DB_Sql_Command(frm_ST_LOAD, Con, "Insert into M_BGN Values(1,'فعال')", True, "")
            Mdl_DB_Sql_Command(frm_ST_LOAD, Con, "Insert into M_BGN Values(2,'جمع آوري')", True, "")
            Mdl_DB_Sql_Command(frm_ST_LOAD, Con, "ALTER TABLE [dbo].[M_Tablo] WITH CHECK ADD  CONSTRAINT [FK_M_Tablo_M_BGN] FOREIGN KEY([BGN]) REFERENCES [dbo].[M_BGN] ([BGN]) ON UPDATE CASCADE", True, "")
        End If
        If Dates_ < "1390/02/18" Then
            ' The column is added as nullable, filled with 1 and then made NOT NULL, because
            ' existing rows would reject a NOT NULL column that has no default.
            Mdl_DB_Sql_Command(frm_ST_LOAD, Con, "Alter Table M_Ejare Add Code_M_Noe smallint Null", True, "")
            Mdl_DB_Sql_Command(frm_ST_LOAD, Con, "Update M_Ejare Set Code_M_Noe = 1", True, "")
            Mdl_DB_Sql_Command(frm_ST_LOAD, Con, "Alter Table M_Ejare Alter Column Code_M_Noe smallint NOT Null", True, "")
            Mdl_DB_Sql_Command(frm_ST_LOAD, Con, "ALTER TABLE [dbo].[M_Ejare] WITH CHECK ADD  CONSTRAINT [FK_M_Ejare_M_Noe] FOREIGN KEY([Code_M_Noe]) REFERENCES [dbo].[M_Noe] ([Code_M_Noe]) ON UPDATE CASCADE", True, "")
        End If
        If Dates_ < "1390/03/08" Then
            Mdl_DB_Sql_Command(frm_ST_LOAD, Con, "Create PROCEDURE [dbo].[AutoBack] AS declare @SQL_ nvarchar(250), @Name varchar (25) set @Name = dbo.MiladiTOShamsi (GETDATE()) set @Name = 'RENBEBEX_MAP_' + replace (@Name,'/','_') SET @SQL_= N'Backup DataBase RENBEBEX_MAP To Disk=''F:\Back UP\' + @Name + '.bak''' exec sp_executesql @SQL_", True, "")
            ' The command text is whatever the loading form's Label1 holds.
            Mdl_DB_Sql_Command(frm_ST_LOAD, Con, frm_ST_LOAD.Label1.Text, True, "")
        End If
        If Dates_ < "1390/04/18" Then
            ' Only IS_M is initialised here; Code_M_Mantaghe stays null for existing users.
            Mdl_DB_Sql_Command(frm_ST_LOAD, Con, "Alter Table User_Setting Add IS_M tinyint, Code_M_Mantaghe smallint Null", True, "")
            Mdl_DB_Sql_Command(frm_ST_LOAD, Con, "Update User_Setting Set IS_M =0", True, "")
        End If
        If Dates_ < "1390/05/10" Then
            Mdl_DB_Sql_Command(frm_ST_LOAD, Con, "Alter Table User_Setting Add IS_Noe tinyint, Code_M_Noe smallint Null", True, "")
            Mdl_DB_Sql_Command(frm_ST_LOAD, Con, "Update User_Setting Set IS_Noe =0", True, "")
        End If
        If Dates_ < "1390/05/15" Then
            Mdl_DB_Sql_Command(frm_ST_LOAD, Con, "Alter Table M_Ejare_D Add Date_TJ Varchar(10)", True, "")
            ' Each detail row takes Date_E from its parent M_Ejare row, matched on Code_E.
            Mdl_DB_Sql_Command(frm_ST_LOAD, Con, "Update M_Ejare_D Set Date_TJ =Date_E From M_Ejare Where M_Ejare.Code_E = M_Ejare_D.Code_E", True, "")
        End If
        ' This must equal the newest block's threshold, because a lower value makes that block run
        ' again on every start.
        Dates_ = "1390/05/15"
        ' UPV12 keeps the version with its dots and is compared part by part; a value stored
        ' without dots cannot be read as a version and counts as older.
        Thisver = My.Application.Info.Version.ToString
        Dim Stored As Version = Nothing
        Version.TryParse(Ver_, Stored)
        ' A stored version lower than the running one gives a negative result and rewrites both
        ' the marker and the version. A higher stored version gives a positive result and may
        ' prompt.
        Select Case If(Stored, New Version).CompareTo(My.Application.Info.Version)
            Case Is > 0
                ' Sub Main sets Isme to True beforehand, so the prompt appears only when this is
                ' called with Isme False. Any answer but Yes ends the program.
                If Isme = False Then
                    If MDL_MsgBox("نسخه نرم افزار شما قديمي تر از بانك اطلاعاتي شماست آيا ادامه مي دهيد؟", Noe_Msgbox.YesNoExcl, "اخطار نسخه نرم افزار") <> MsgBoxResult.Yes Then
                        End
                    End If
                End If
            Case Is < 0
                ' Doubling single quotes keeps the encrypted text valid inside the SQL literal.
                ' The statement has no WHERE, so it updates every Setting row, normally the single
                ' seeded one.
                Mdl_DB_Sql_Command(frm_ST_LOAD, Con, "Update Setting Set UPD11 ='" & Replace(Mdl_EncryptStr(Dates_, Update_Enc), "'", "''") & "',Date_Set = GETDATE(),UPV12 = '" & Replace(Mdl_EncryptStr(Thisver, Update_Enc), "'", "''") & "' ", True, "")
            Case 0
                Mdl_DB_Sql_Command(frm_ST_LOAD, Con, "Update Setting Set UPD11 ='" & Replace(Mdl_EncryptStr(Dates_, Update_Enc), "'", "''") & "' ", True, "")
        End Select
    End Function

End Module
