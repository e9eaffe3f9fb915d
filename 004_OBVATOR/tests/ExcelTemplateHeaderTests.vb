Imports System.IO
Imports Microsoft.Office.Interop

''' <summary>订单统计 (frmSPro) 自定义导出 through an Excel template: a header field written into a cell that holds its label; products in columns.</summary>
<Collection("OBVATOR")>
Public Class ExcelTemplateHeaderTests
    Private ReadOnly fx As ObvatorFixture
    ''' <summary>
    ''' Six hex characters from a new GUID, appended to every name this class inserts, so its
    ''' lookups in the shared test database match only its own rows.
    ''' </summary>
    Private ReadOnly sfx As String = Guid.NewGuid().ToString("N").Substring(0, 6)

    Public Sub New(ByVal fx As ObvatorFixture)
        Me.fx = fx
    End Sub

    <Fact>
    Public Sub Export_HeaderFieldInALabelledCell_FollowsTheLabelOnce()
        Dim hname As String = "标签医院" & sfx
        fx.Query("insert into Hospital (Name,Area) values (@p0,'华东')", hname)
        ' A single order for the new hospital, accepted and due today. The id that fx.Id hands
        ' back becomes the MID of its one detail line.
        Dim mid As Integer = fx.Id("insert into Mechanic (FactureNo,HName,DName,PName,AcceptDate,DeliverDate,Finished,NeedSend,TryState,IsCancel,IsFree,Sub) values (@p0,@p1,'医生','患者',@p2,@p2,0,0,0,0,0,100)",
                                   "HL1" & sfx, hname, Today)
        fx.Query("insert into MDetail (MID,ToothKind,TPosition,Color,Price) values (@p0,'烤瓷冠','11','A2',100)", mid)
        '模板文件：第1行第1格写着"客户："，医院字段就填在这一格；第2行列名
        Dim file As String = Path.Combine(Path.GetTempPath(), "hdr" & sfx & ".xls")
        Dim book As Excel.Workbook = New Excel.Application().Workbooks.Add()
        Dim sheet As Excel.Worksheet = book.Worksheets(1)
        sheet.Cells(1, 1) = "客户："
        sheet.Cells(2, 1) = "单号"
        book.SaveAs(file)
        ' The template is stored as bytes in the database. The export also writes a copy beside
        ' the program, named after the template, and that copy is removed at the end of the test.
        Dim fid As Integer = fx.Id("insert into ExcelFormwork (FormworkName,FormworkFile,formworkkind,FKind,ToothKind) values (@p0,@p1,0,0,0)", "表头" & sfx, IO.File.ReadAllBytes(file))
        ' The next free xmid is max+1, or 1 when tb_xm is empty, because isnull turns the null max
        ' into 0.
        Dim hospital As Integer = CInt(fx.Query("select isnull(max(xmid),0)+1 from tb_xm").Rows(0)(0))
        ' The new field reads Mechanic.HName, so the hospital name is what the header cell
        ' receives.
        fx.Query("insert into tb_xm (xmid,xmname,xmdata,lxid) values (@p0,@p1,'Mechanic.HName',1)", hospital, "医院" & sfx)
        Dim fno As Integer = CInt(fx.Query("select xmid from tb_xm where xmname='订单编号'").Rows(0)(0))
        ' X is the row and Y the column, as the assertions show. FieldKind 1 at (1,1) puts the
        ' field in the cell that already holds "客户：", while the FieldKind 0 order number goes to
        ' the detail row 3, column 1.
        fx.Query("insert into ExcelFormworkDetail (FID,FieldID,FieldKind,X,Y,ColKind) values (@p0,@p1,1,1,1,0)", fid, hospital)
        fx.Query("insert into ExcelFormworkDetail (FID,FieldID,FieldKind,X,Y,ColKind) values (@p0,@p1,0,3,1,0)", fid, fno)
        Dim result As Excel.Worksheet = Export(hname, "表头" & sfx)
        ' The label stays in front and the name is added once after it. With the field at (1,1),
        ' the cell reads "客户：" followed by the hospital name.
        Assert.Equal("客户：" & hname, CStr(result.Cells(1, 1).Value))
        Assert.Equal("HL1" & sfx, CStr(result.Cells(3, 1).Value))
        IO.File.Delete(file)
        IO.File.Delete(Path.Combine(Application.StartupPath, "表头" & sfx & ".xls"))
    End Sub

    ''' <summary>订单统计 as the user runs it: the hospital's orders searched, the template chosen, 自定义导出; the sheet it shows.</summary>
    Private Function Export(ByVal hname As String, ByVal template As String) As Excel.Worksheet
        ' An open 订单统计 window is closed first, so the menu click below builds a fresh window with
        ' the new hospital and template in its lists.
        If blnSPro Then g_frmSPro.Close()
        fx.Main.mnuSPro.PerformClick()
        Dim f As frmSPro = g_frmSPro
        f.cboHName.SelectedItem = hname
        f.cboTimeKind.SelectedIndex = 0
        f.radDates.Checked = True
        f.btnSearch.PerformClick()
        f.cmbMBname.SelectedItem = template
        ' The cutoff is one second early so that a file written in the same second still passes
        ' the write-time filter below.
        Dim start As Date = Now.AddSeconds(-1)
        ' Each message box is answered with OK and its text is collected. Exactly the one "file
        ' created" message is expected.
        Using dlg As New Dialogs("OK")
            f.btnZDYExport.PerformClick()
            Assert.Equal({"文件创建成功,准备导出"}, dlg.Texts.ToArray())
        End Using
        f.Close()
        ' RaiseIdle lets idle-time work run after the window closes, before the test looks for the
        ' workbook the export opened.
        Application.RaiseIdle(EventArgs.Empty)
        ' The shown workbook is the newest file in %TEMP%\Excel that was written since the cutoff.
        Dim shown As String = Directory.GetFiles(Path.Combine(Path.GetTempPath(), "Excel")).Where(Function(x) IO.File.GetLastWriteTime(x) >= start).
            OrderBy(Function(x) IO.File.GetLastWriteTime(x)).Last()
        ' The shown file is reopened in another Excel instance so that its cell values can be
        ' read.
        Return New Excel.Application().Workbooks.Open(shown).Worksheets(1)
    End Function

    <Fact>
    Public Sub Export_ProductsInColumns_HeadsAColumnPerProductWithItsCount()
        Dim hname As String = "分列医院" & sfx
        fx.Query("insert into Hospital (Name,Area) values (@p0,'华东')", hname)
        Dim mid As Integer = fx.Id("insert into Mechanic (FactureNo,HName,DName,PName,AcceptDate,DeliverDate,Finished,NeedSend,TryState,IsCancel,IsFree,Sub) values (@p0,@p1,'医生','患者',@p2,@p2,0,0,0,0,0,100)",
                                   "PC1" & sfx, hname, Today)
        fx.Query("insert into MDetail (MID,ToothKind,TPosition,Color,Price) values (@p0,@p1,'11','A2',100)", mid, "分列冠" & sfx)
        '产品分列导出，列头在第2行（产品名称那一格空着，由导出按订单的产品填）；明细在第3行：第1列单号，第4列起各产品的数量
        Dim file As String = Path.Combine(Path.GetTempPath(), "col" & sfx & ".xls")
        Dim book As Excel.Workbook = New Excel.Application().Workbooks.Add()
        Dim sheet As Excel.Worksheet = book.Worksheets(1)
        sheet.Cells(2, 1) = "单号"
        book.SaveAs(file)
        ' Unlike the header template, this one sets ToothKind=1 and IsHaveLine=2. The assertions
        ' below check the products-in-columns layout that this template produces.
        Dim fid As Integer = fx.Id("insert into ExcelFormwork (FormworkName,FormworkFile,formworkkind,FKind,ToothKind,IsHaveLine) values (@p0,@p1,0,0,1,2)",
                                   "分列" & sfx, IO.File.ReadAllBytes(file))
        ' Each triple holds a field name, its column Y and its ColKind, all in detail row 3. The
        ' order number goes in column 1 with ColKind 0, and the product name in column 4 with
        ' ColKind 1.
        For Each c As Object() In {New Object() {"订单编号", 1, 0}, New Object() {"产品名称", 4, 1}}
            Dim xmid As Integer = CInt(fx.Query("select xmid from tb_xm where xmname=@p0", c(0)).Rows(0)(0))
            fx.Query("insert into ExcelFormworkDetail (FID,FieldID,FieldKind,X,Y,ColKind) values (@p0,@p1,0,3,@p2,@p3)", fid, xmid, c(1), c(2))
        Next
        Dim result As Excel.Worksheet = Export(hname, "分列" & sfx)
        ' The product's name heads column 4 in row 2, and row 3 column 4 holds its count. The
        ' count is 1 because the order has one detail line.
        Assert.Equal("分列冠" & sfx, CStr(result.Cells(2, 4).Value))
        Assert.Equal("PC1" & sfx, CStr(result.Cells(3, 1).Value))
        Assert.Equal("1", CStr(result.Cells(3, 4).Value))
        IO.File.Delete(file)
        IO.File.Delete(Path.Combine(Application.StartupPath, "分列" & sfx & ".xls"))
    End Sub
End Class
