Imports System.Reflection
Imports ChatBoxProject

''' <summary>
''' 在线沟通 (frmOrderCommunication, opened by mnuTranOrders): moving from an order taken over from a web order to
''' one of the same doctor that has none (listed for its open question).
''' </summary>
<Collection("OBVATOR")>
Public Class OrderChatSwitchTests
    Private ReadOnly fx As ObvatorFixture
    Private ReadOnly sfx As String = Guid.NewGuid().ToString("N").Substring(0, 6)
    Private Const Flags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance

    Public Sub New(ByVal fx As ObvatorFixture)
        Me.fx = fx
    End Sub

    Private Shared Sub Click(ByVal grid As DataGridView, ByVal col As String, ByVal value As String)
        Dim row As DataGridViewRow = grid.Rows.Cast(Of DataGridViewRow)().First(Function(r) CStr(r.Cells(col).Value) = value)
        grid.CurrentCell = row.Cells(col)
        GetType(DataGridView).GetMethod("OnCellClick", Flags).Invoke(grid, New Object() {New DataGridViewCellEventArgs(row.Cells(col).ColumnIndex, row.Index)})
        Application.DoEvents()
    End Sub

    <Fact>
    Public Sub Chat_OrderWithoutWebOrderPickedAfterOneWithIt_ShowsAndSendsNothing()
        Dim hospital As String = "换单医院" & sfx, webOrder As String = "9102"
        fx.Query("insert into Mechanic (FactureNo,HName,DName,PName,AcceptDate,DeliverDate,FontColor) values (@p0,@p1,'李医生','网单患者',getdate(),getdate()+5,@p2)", "CW" & sfx, hospital, webOrder)
        Dim mid As Integer = fx.Id("insert into Mechanic (FactureNo,HName,DName,PName,AcceptDate,DeliverDate) values (@p0,@p1,'李医生','问询患者',getdate(),getdate()+5)", "CQ" & sfx, hospital)
        fx.Query("insert into AskQues (MID,AcceptTime,AQState) values (@p0,getdate(),0)", mid)
        fx.Query("insert into DoctorMessage (NewOrderID,Hospital,Doctor,SendContent,SendTime,State) values (@p0,@p1,'李医生','请加急',getdate()-1,0)", webOrder, hospital)
        Using dlg As New Dialogs()
            fx.Main.mnuTranOrders.PerformClick()
            Application.DoEvents()
            Dim frm As frmOrderCommunication = g_frmOrderCommunication
            Try
                Dim box As ChatBox = CType(GetType(frmOrderCommunication).GetField("cbMain", Flags).GetValue(frm), ChatBox)
                Dim orders As DataGridView = CType(GetType(frmOrderCommunication).GetField("_dgvFactureNo", Flags).GetValue(frm), DataGridView)
                Click(frm.dgvCustomLst, "医院", hospital)
                Click(orders, "订单号", "CW" & sfx)
                Assert.Equal({"请加急"}, box.DataSource.Select(Function(m) m.Text).ToArray())
                '没有网单的订单：聊天框清空，发不出去
                Click(orders, "订单号", "CQ" & sfx)
                CType(GetType(ChatBox).GetField("rtbBottom", Flags).GetValue(box), RichTextBox).Text = "这句不该记到网单下"
                CType(GetType(ChatBox).GetField("btnSend", Flags).GetValue(box), Button).PerformClick()
                Application.DoEvents()
                Assert.Equal(0, fx.Query("select ID from SkilledWorkerMessage where NewOrderID=@p0 or Hospital=@p1", webOrder, hospital).Rows.Count)
                Assert.Empty(box.DataSource)
                Assert.Empty(dlg.Texts)
            Finally
                frm.Close()
                fx.Query("delete from SkilledWorkerMessage where NewOrderID=@p0 or Hospital=@p1", webOrder, hospital)
                fx.Query("delete from DoctorMessage where Hospital=@p0", hospital)
                fx.Query("delete from AskQues where MID=@p0", mid)
            End Try
        End Using
    End Sub
End Class
