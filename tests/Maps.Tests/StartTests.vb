''' <summary>The start (settings, attach, upgrade), the login and the main window.</summary>
Public Class StartTests

    <Fact>
    Public Sub FirstStartAttachesUpgradesAndLogsIn()
        NewDatabase()
        Assert.Contains("بانك اطلاعاتي با موفقيت متصل شد", Messages)
        Ui(Sub()
               Assert.Equal("1390/05/15", Mdl_DecryptStr(Sql("Select UPD11 From Setting"), Update_Enc))
               Assert.Equal(2, CInt(Sql("Select count(*) From M_BGN")))
               ' The foreign keys that the upgrade added refuse a board of an unknown type.
               Assert.False(Mdl_DB_Sql_Command(Nothing, Con, "Insert into M_Tablo values(1,9,9,9,9,'x',1,1,1,1)", False))
               ' The next start runs no block again: a second CREATE TABLE M_BGN would fail.
               Mdl_Setting_Update_Master()
               Assert.Empty(Errors)
               ' A version stored without its dots by an older program (0.9.9.9) is older: the start writes its own.
               Sql("Update Setting Set UPV12 = '" & Replace(Mdl_EncryptStr("999", Update_Enc), "'", "''") & "'")
               Mdl_Setting_Update_Master()
               Assert.Equal(Maps.My.MyProject.Application.Info.Version.ToString, Mdl_DecryptStr(Sql("Select UPV12 From Setting"), Update_Enc))
               Assert.False(Mdl_UserCheck(Nothing, 1, "wrong"))
               Assert.True(Mdl_UserCheck(Nothing, 1, "1234"))
               Assert.Equal("1111111111", User_Level)
           End Sub)
    End Sub

End Class
