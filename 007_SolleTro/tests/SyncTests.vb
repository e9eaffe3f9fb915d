Imports System.IO
Imports System.Reflection
Imports Xunit

' Drives frmTongBu as a user would: the remote server comes from regedit.xml beside the program, the local one is typed
' in, and the update file is fetched from the folder that the test's App.config names (UpdateAddress).
Public Class SyncTests
    Implements IClassFixture(Of StandIn), IDisposable

    ''' <summary>
    ''' The class fixture is shared by every test in this class and outlives each test instance. It
    ''' gives the server address and password.
    ''' </summary>
    Private ReadOnly sql As StandIn
    ''' <summary>
    ''' Tests write regedit.xml here, carrying the update SQL. Dispose deletes it.
    ''' </summary>
    Private ReadOnly update As String = Configuration.ConfigurationManager.AppSettings("UpdateAddress")
    ''' <summary>
    ''' Open writes the remote server into files(0). files(1) is expected to receive the local
    ''' connection after a successful connection test.
    ''' </summary>
    Private ReadOnly files() As String = {Path.Combine(Application.StartupPath, "regedit.xml"), Path.Combine(Application.StartupPath, "drarolio.xml")}
    ''' <summary>
    ''' Holds the bytes both files had before the test. Dispose writes them back, or deletes a file
    ''' that did not exist before.
    ''' </summary>
    Private ReadOnly saved As New Dictionary(Of String, Byte())
    Private form As frmTongBu

    Public Sub New(ByVal sql As StandIn)
        Me.sql = sql
        For Each f As String In files
            If File.Exists(f) Then saved(f) = File.ReadAllBytes(f)
        Next
        ' The databases are built only once per server, and std's presence stands for both. std is
        ' the remote schema: goods with price, orders, and a view with name. clinic is the older
        ' local one that the sync must bring up to date.
        If sql.Query("master", "select count(*) from sysdatabases where name = 'std'").Rows(0)(0) = 0 Then
            sql.Query("master", "CREATE DATABASE std")
            sql.Query("std", "CREATE TABLE goods (id int IDENTITY(1, 1) PRIMARY KEY, name varchar(20) NOT NULL, price decimal(10, 2) NULL DEFAULT (0))")
            sql.Query("std", "CREATE TABLE orders (no int NOT NULL, goods int NULL, made datetime NULL)")
            sql.Query("std", "CREATE VIEW v_goods AS SELECT id, name FROM goods")
            sql.Query("master", "CREATE DATABASE clinic")
            sql.Query("clinic", "CREATE TABLE goods (id int IDENTITY(1, 1) PRIMARY KEY, name varchar(20) NOT NULL)")
            ' This row lets the update SQL's effect show up as price 5 once the price column has
            ' been added.
            sql.Query("clinic", "INSERT INTO goods (name) VALUES ('pen')")
            sql.Query("clinic", "CREATE VIEW v_goods AS SELECT id FROM goods")
        End If
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The form is closed before the files it reads are restored.
        If form IsNot Nothing Then form.Close()
        File.Delete(Path.Combine(update, "regedit.xml"))
        For Each f As String In files
            If saved.ContainsKey(f) Then File.WriteAllBytes(f, saved(f)) Else File.Delete(f)
        Next
    End Sub

    ' Opens the window with the remote server of regedit.xml and the local server typed in.
    Private Sub Open(ByVal remotePassword As String, ByVal localPassword As String)
        ' The server element holds address, database, user and password joined by "%".
        File.WriteAllText(files(0), "<?xml version=""1.0"" encoding=""utf-8""?><regedit><server>" & sql.Server & "%std%sa%" & remotePassword & "</server></regedit>")
        form = New frmTongBu
        form.Show()
        Find("txtlocaIP").Text = sql.Server
        Find("txtlocaname1").Text = "clinic"
        Find("txtlocaname2").Text = "sa"
        Find("txtlocapassword").Text = localPassword
    End Sub

    Private Function Find(ByVal name As String) As Control
        ' The search covers nested containers. Indexing (0) throws when no control has that name.
        Return form.Controls.Find(name, True)(0)
    End Function

    ' Clicks a button and closes every message box it shows; returns their texts.
    Private Function Click(ByVal name As String) As List(Of String)
        Dim texts As New List(Of String)
        ' The nested non-public form type used for message boxes is looked up by reflection, so
        ' open boxes can be recognised among Application.OpenForms.
        Dim boxType As Type = GetType(MessageBox).GetNestedType("MessageBoxForm", BindingFlags.NonPublic)
        Dim t As New Timer With {.Interval = 50}
        ' The Tick handler runs on the UI thread while the click's message box is modal. Each tick
        ' records the text of one box and closes it.
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms
                                   If f.GetType() Is boxType Then
                                       texts.Add(CStr(boxType.GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)))
                                       f.Close()
                                       Exit For
                                   End If
                               Next
                           End Sub
        t.Start()
        CType(Find(name), Button).PerformClick()
        ' Boxes shown after PerformClick returns are not collected.
        t.Stop()
        t.Dispose()
        Return texts
    End Function

    Private Function Columns(ByVal table As String) As String()
        ' Columns are returned in colid order, so assertions check their order as well as their
        ' names.
        Return sql.Query("clinic", "select c.name from syscolumns c join sysobjects o on o.id = c.id where o.name = @p0 order by c.colid", table).
            Rows.Cast(Of DataRow)().Select(Function(r) CStr(r(0))).ToArray()
    End Function

    <Fact>
    Public Sub SyncGivesTheLocalDatabaseTheRemoteSchemaAndRunsTheUpdateSql()
        ' The update folder may not exist on a fresh run.
        Directory.CreateDirectory(update)
        File.WriteAllText(Path.Combine(update, "regedit.xml"), "<?xml version=""1.0"" encoding=""utf-8""?><regedit><server>x</server>" &
                          "<sql>UPDATE goods SET price = 5 WHERE name = 'pen'</sql></regedit>")
        Open(StandIn.Password, StandIn.Password)
        ' A successful connection test shows one box and records the local server, database, user
        ' and password, joined with "/", in files(1).
        Assert.Equal({"数据库连接成功!"}, Click("btntake1"))
        Assert.Contains(sql.Server & "/clinic/sa/" & StandIn.Password, File.ReadAllText(files(1)))
        Assert.Equal({"数据库 clinic 更新成功！"}, Click("btnOther"))

        ' After the sync, clinic has std's orders table, its goods columns in std's order, the
        ' update SQL's price on the pen row, and a v_goods view that returns std's columns.
        Assert.Equal({"no", "goods", "made"}, Columns("orders"))
        Assert.Equal({"id", "name", "price"}, Columns("goods"))
        Assert.Equal(5D, CDec(sql.Query("clinic", "select price from goods where name = 'pen'").Rows(0)(0)))
        Assert.Equal({"id", "name"}, sql.Query("clinic", "select * from v_goods").Columns.Cast(Of DataColumn)().Select(Function(c) c.ColumnName))
    End Sub

    <Fact>
    Public Sub AWrongPasswordIsRefusedAtTheConnectionTest()
        ' The wrong remote password must be refused first. The form is then closed so Open can
        ' build a fresh one for the local check.
        Open("wrong", StandIn.Password)
        Assert.Equal({"数据源连接失败!"}, Click("btntake1"))
        form.Close()
        Open(StandIn.Password, "wrong")
        Assert.Equal({"本地数据库连接失败!"}, Click("btntake1"))
        ' A failed test must leave files(1) existing exactly when it existed before the test.
        Assert.Equal(saved.ContainsKey(files(1)), File.Exists(files(1)))
        ' After a failed connection test, the sync button shows no message at all.
        Assert.Empty(Click("btnOther"))
    End Sub
End Class
