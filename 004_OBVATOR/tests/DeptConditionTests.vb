Imports System.Reflection

''' <summary>
''' 生产进度监控 (frmDeptCondition) opened from the main window: a production line ticked, a step row of the left grid
''' clicked, the orders and product totals read from the right grids.
''' </summary>
<Collection("OBVATOR")>
Public Class DeptConditionTests
    Private ReadOnly fx As ObvatorFixture
    Private ReadOnly sfx As String = Guid.NewGuid().ToString("N").Substring(0, 6)

    Public Sub New(ByVal fx As ObvatorFixture)
        Me.fx = fx
    End Sub

    ''' <summary>
    ''' Each grid row, with the new-row placeholder skipped, becomes its visible cell values joined
    ''' by single spaces; a cell without a value adds an empty string.
    ''' </summary>
    Private Shared Function GridRows(ByVal g As DataGridView) As String()
        Return g.Rows.Cast(Of DataGridViewRow)().Where(Function(r) Not r.IsNewRow).
            Select(Function(r) String.Join(" ", r.Cells.Cast(Of DataGridViewCell)().Where(Function(c) c.Visible).Select(Function(c) c.Value & ""))).ToArray()
    End Function

    <Fact>
    Public Sub NotArrived_TheNeverScannedRow_ListsThoseOrders()
        '生产线（车瓷，提前 2 天提醒）做这种冠
        Dim line As Integer = fx.Id("insert into NewDept (DName,IsExist) values (@p0,0)", "未扫描线" & sfx)
        ' The step warns 2 days ahead; DProduct ties the crown product to it, and NewDeptProcedure
        ' puts it on the line.
        Dim dept As Integer = fx.Id("insert into Dept (Name,IsExist,RemindDays) values (@p0,0,2)", "车瓷" & sfx)
        fx.Query("insert into DProduct (DID,PName) values (@p0,@p1)", dept, "冠" & sfx)
        fx.Query("insert into NewDeptProcedure (NewDID,PID,NDName) values (@p0,@p1,@p2)", line, dept, "未扫描线" & sfx)
        '三天前收的单，还没有扫描过任何工序
        Dim mid As Integer = fx.Id("insert into Mechanic (FactureNo,HName,Area,DName,PName,SendMan,AcceptDate,DeliverDate,Finished,NeedSend,TryState,IsCancel,IsFree,IsPersonal,MQuality,Sub) " &
                                   "values (@p0,'进度医院','地区','医生','患者','业务员',@p1,@p2,0,0,0,0,0,0,'',200)", "NS" & sfx, Today.AddDays(-3), Today)
        For Each pos As Integer In {11, 12}
            fx.Query("insert into MDetail (MID,ToothKind,TPosition,Color,Price) values (@p0,@p1,@p2,'A2',100)", mid, "冠" & sfx, pos)
        Next
        fx.Main.mnuDeptWork.PerformClick()
        Dim f As frmDeptCondition = g_frmDeptCondition
        Using dlg As New Dialogs()
            f.tvDept.Nodes.Cast(Of TreeNode)().First(Function(n) n.Text = "未扫描线" & sfx).Checked = True
            f.rdbNotArrive.Checked = True
            ' One order with two crowns, and the total row with the same counts.
            Assert.Equal({"** 1 2", "合计 1 2"}, GridRows(f.dgvProduce))
            Dim row As DataGridViewRow = f.dgvProduce.Rows(0)
            ' CurrentCell is set to the row before the protected OnCellClick is invoked by
            ' reflection, which raises the grid's CellClick for row 0, column 0.
            f.dgvProduce.CurrentCell = row.Cells(0)
            GetType(DataGridView).GetMethod("OnCellClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f.dgvProduce, {New DataGridViewCellEventArgs(0, 0)})
            Assert.Equal({"NS" & sfx}, f.dgvDetail.Rows.Cast(Of DataGridViewRow)().Where(Function(r) Not r.IsNewRow).Select(Function(r) CStr(r.Cells("单号").Value)).ToArray())
            '产品归类：同一行的产品与颗数
            f.TabControl1.SelectedIndex = 1
            ' The product tab lists the crown with its count of 2 teeth; the leading space comes
            ' from an empty first visible cell.
            Assert.Equal({" 冠" & sfx & " 2"}, GridRows(f.dgvTotalCount))
            ' No message box appeared during the whole run.
            Assert.Empty(dlg.Texts)
        End Using
        f.Close()
    End Sub
End Class
