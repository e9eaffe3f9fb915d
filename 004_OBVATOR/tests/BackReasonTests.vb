''' <summary>
''' 外返分析 (frmBackReason) opened from the main window: the period, grouping and picked items set on its controls,
''' 查询 clicked, the result read from its grid. The orders are the test's own (names carry the test's suffix).
''' </summary>
<Collection("OBVATOR")>
Public Class BackReasonTests
    Private ReadOnly fx As ObvatorFixture
    Private ReadOnly sfx As String = Guid.NewGuid().ToString("N").Substring(0, 6)

    Public Sub New(ByVal fx As ObvatorFixture)
        Me.fx = fx
    End Sub

    ''' <summary>A finished (4) or open (0) outer redo order of hospital hname + suffix accepted on day, one tooth of the
    ''' product per position; dname Nothing leaves the doctor empty. Returns its ID.</summary>
    Private Function RedoOrder(ByVal fno As String, ByVal hname As String, ByVal dname As String, ByVal day As Date, ByVal finished As Integer,
                               ByVal product As String, ByVal ParamArray positions() As Integer) As Integer
        Dim mid As Integer = fx.Id("insert into Mechanic (FactureNo,HName,Area,DName,PName,SendMan,AcceptDate,DeliverDate,FinishDate,Finished,ReDoKind,NeedSend," &
                                   "TryState,IsCancel,IsFree,IsPersonal,MQuality,Sub) values (@p0,@p1,'地区',@p2,'患者','业务员',@p3,@p3,@p3,@p4,0,0,0,0,0,0,'',100)",
                                   fno & sfx, hname & sfx, If(dname, CObj(DBNull.Value)), day, finished)
        For Each pos As Integer In positions
            fx.Query("insert into MDetail (MID,ToothKind,TPosition,Color,Price) values (@p0,@p1,@p2,'A2',100)", mid, product, pos)
        Next
        Return mid
    End Function

    ''' <summary>Opens 外返分析 from the menu (its 明细 item when detail), the period set to the one day.</summary>
    Private Function OpenBackReason(ByVal detail As Boolean, ByVal day As Date) As frmBackReason
        If blnBackReason Then g_frmBackReason.Close()
        If detail Then fx.Main.mnuInterOuterRedoDetailSearch.PerformClick() Else fx.Main.mnuInterOuterRedoSearch.PerformClick()
        If blnReProS Then g_frmReProS.Close()
        Dim f As frmBackReason = g_frmBackReason
        f.radDates.Checked = True
        f.dtpStart.Value = day
        f.dtpEnd.Value = day
        Return f
    End Function

    ''' <summary>The grouping (按原因/按客户/按产品) and, under 部分, just the given items.</summary>
    Private Shared Sub Pick(ByVal f As frmBackReason, ByVal grouping As RadioButton, ByVal ParamArray picks() As String)
        grouping.Checked = True
        f.radPart.Checked = True
        f.lstPart.Items.AddRange(picks)
    End Sub

    ''' <summary>The data rows (the trailing blank row left out), columns 1 to cols joined by spaces.</summary>
    Private Shared Function Rows(ByVal f As frmBackReason, ByVal cols As Integer) As String()
        Return Enumerable.Range(1, f.msgResult.Rows - 2).Select(Function(r) String.Join(" ", Enumerable.Range(1, cols).Select(Function(c) f.msgResult.TextMatrix(r, c)))).ToArray()
    End Function

    <Fact>
    Public Sub Detail_AnOrderWithoutADoctor_IsListed()
        Dim day As Date = Today.AddDays(-263)
        Dim mid As Integer = RedoOrder("BN1", "无医生医院", Nothing, day, 4, "烤瓷冠", 11)
        fx.Query("insert into MReason (MID,Reason) values (@p0,@p1)", mid, "边缘不密合" & sfx)
        Dim f As frmBackReason = OpenBackReason(True, day)
        Pick(f, f.radReason, "边缘不密合" & sfx)
        Using dlg As New Dialogs("OK")
            f.cmdSearch.PerformClick()
            Assert.Empty(dlg.Texts)
        End Using
        Assert.Equal({"边缘不密合" & sfx & " 无医生医院" & sfx & "  BN1" & sfx}, Rows(f, 4))
        f.Close()
    End Sub

    <Fact>
    Public Sub ByProduct_AProductWithoutFinishedRedos_LeavesTheHeaderAndRowsAlone()
        Dim day As Date = Today.AddDays(-264)
        Dim crown As String = "返工冠" & sfx, bridge As String = "未完桥" & sfx
        Dim m1 As Integer = RedoOrder("BP1", "产品返工医院", "医生", day, 4, crown, 11)
        fx.Query("insert into ReDoPos (MID,Pos) values (@p0,'11')", m1)
        RedoOrder("BP2", "产品返工医院", "医生", day, 0, crown, 12)
        Dim m3 As Integer = RedoOrder("BP3", "产品返工医院", "医生", day, 0, bridge, 21)
        fx.Query("insert into ReDoPos (MID,Pos) values (@p0,'21')", m3)
        Dim f As frmBackReason = OpenBackReason(False, day)
        Pick(f, f.radProducts, crown, bridge)
        f.cmdSearch.PerformClick()
        '只有返工冠有已完成的返工：一行，共 2 颗中返工 1 颗
        Assert.Equal({"义齿产品 返工订单数量 返工牙齿数量 总牙数 比例/%"}, {String.Join(" ", Enumerable.Range(1, 5).Select(Function(c) f.msgResult.TextMatrix(0, c)))})
        Assert.Equal({crown & " 1 1 2 50.00"}, Rows(f, 5))
        Assert.Equal("共1条记录。", f.lblCount.Text)
        f.Close()
    End Sub

    <Fact>
    Public Sub ByClientSummary_DoubleClick_ListsThatProductsRedoOrders()
        Dim day As Date = Today.AddDays(-265)
        Dim mid As Integer = RedoOrder("BC1", "客户返工医院", "医生", day, 4, "客户返工冠" & sfx, 11)
        fx.Query("update MDetail set Remark='返工' where MID=@p0", mid)
        Dim f As frmBackReason = OpenBackReason(False, day)
        Pick(f, f.radClient, "客户返工医院" & sfx)
        f.cmdSearch.PerformClick()
        Assert.Equal({"客户返工医院" & sfx & " 客户返工冠" & sfx}, Rows(f, 2))
        If blnSPro Then g_frmSPro.Close()
        f.msgResult.Row = 1
        Using dlg As New Dialogs("OK")
            Raise(f.msgResult, "OnDoubleClick", EventArgs.Empty)
            Assert.Empty(dlg.Texts)
        End Using
        Assert.True(blnSPro)
        Assert.Equal({mid}, g_frmSPro.dgwDetail.Rows.Cast(Of DataGridViewRow)().Where(Function(r) Not r.IsNewRow).Select(Function(r) CInt(r.Cells("ID").Value)).ToArray())
        g_frmSPro.Close()
        f.Close()
    End Sub
End Class
