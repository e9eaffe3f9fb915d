Imports System.IO
Imports Xunit

' More of SyncTests, with its stand-in, window and helpers.
Partial Public Class SyncTests

    ' A table that only the remote database has is made in the local one with its own key and sizes.
    <Fact>
    Public Sub SyncMakesAMissingTableWithItsKeyAndSizes()
        Directory.CreateDirectory(update)
        File.WriteAllText(Path.Combine(update, "regedit.xml"), "<?xml version=""1.0"" encoding=""utf-8""?><regedit><server>x</server><sql></sql></regedit>")
        sql.Query("std", "CREATE TABLE parts (code nvarchar(10) NOT NULL PRIMARY KEY, price money NULL)")
        Open(StandIn.Password, StandIn.Password)
        Click("btntake1")
        Assert.Equal({"数据库 clinic 更新成功！"}, Click("btnOther"))

        Assert.Equal(20, CInt(sql.Query("clinic", "select c.length from syscolumns c join sysobjects o on o.id = c.id where o.name = 'parts' and c.name = 'code'").Rows(0)(0)))
        Assert.Equal(1, CInt(sql.Query("clinic", "select count(*) from sysobjects where xtype = 'PK' and parent_obj = object_id('parts')").Rows(0)(0)))
    End Sub
End Class
