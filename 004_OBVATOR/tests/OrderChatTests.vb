Imports System.Reflection
Imports ChatBoxProject

''' <summary>
''' 在线沟通 (frmOrderCommunication, opened by mnuTranOrders), the chat about an order with its doctor through
''' 003's ChatBox: an order taken over from a web order (Mechanic.FontColor = web order id) with an unread doctor message,
''' and a move from such an order to one of the same doctor that has none (listed for its open question).
''' </summary>
<Collection("OBVATOR")>
Public Class OrderChatTests
    Private ReadOnly fx As ObvatorFixture
    ''' <summary>
    ''' A fixed name with no suffix, so the first test removes its Mechanic, DoctorMessage and
    ''' SkilledWorkerMessage rows by this name when it ends.
    ''' </summary>
    Private Const Hospital As String = "沟通测试医院"
    ''' <summary>
    ''' Stored both as the order's FontColor and as the doctor message's NewOrderID. The reply is
    ''' expected to come back with it as its NewOrderID.
    ''' </summary>
    Private Const WebOrder As String = "9001"
    Private ReadOnly sfx As String = Guid.NewGuid().ToString("N").Substring(0, 6)
    ''' <summary>
    ''' Non-public instance members reached by reflection: the chat box's rtbBottom and btnSend, the
    ''' form's cbMain and _dgvFactureNo, and DataGridView.OnCellClick.
    ''' </summary>
    Private Const Flags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance

    Public Sub New(ByVal fx As ObvatorFixture)
        Me.fx = fx
    End Sub

    ''' <summary>
    ''' Makes the first row whose col cell equals value the current cell, then invokes the protected
    ''' OnCellClick so the form's click handler runs. DoEvents lets posted work finish. First throws
    ''' if no row matches.
    ''' </summary>
    Private Shared Sub Click(ByVal grid As DataGridView, ByVal col As String, ByVal value As String)
        Dim row As DataGridViewRow = grid.Rows.Cast(Of DataGridViewRow)().First(Function(r) CStr(r.Cells(col).Value) = value)
        grid.CurrentCell = row.Cells(col)
        GetType(DataGridView).GetMethod("OnCellClick", Flags).Invoke(grid, New Object() {New DataGridViewCellEventArgs(row.Cells(col).ColumnIndex, row.Index)})
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Writes into the box's private input box and clicks its private send button, then pumps
    ''' messages so the send handler's effects are visible.
    ''' </summary>
    Private Shared Sub Send(ByVal box As ChatBox, ByVal text As String)
        CType(GetType(ChatBox).GetField("rtbBottom", Flags).GetValue(box), RichTextBox).Text = text
        CType(GetType(ChatBox).GetField("btnSend", Flags).GetValue(box), Button).PerformClick()
        Application.DoEvents()
    End Sub

    <Fact>
    Public Sub Chat_SendsToDoctorOfOrder_RefusedBeforeOrderIsPicked()
        ' The order gets web order 9001 through FontColor and a deliver date five days after
        ' today.
        fx.Query("insert into Mechanic (FactureNo,HName,DName,PName,AcceptDate,DeliverDate,FontColor) values ('C0001',@p0,'王医生','沟通患者',getdate(),getdate()+5,@p1)", Hospital, WebOrder)
        ' State 0, sent a day ago: the single message the box must list once this order is picked.
        fx.Query("insert into DoctorMessage (NewOrderID,Hospital,Doctor,SendContent,SendTime,State) values (@p0,@p1,'王医生','颜色请用A3',getdate()-1,0)", WebOrder, Hospital)
        ' Reads back only the reply's web order, hospital, sender and text, so the row can be
        ' compared field by field.
        Dim sent As String = "select NewOrderID,Hospital,WorkName,AnserContent from SkilledWorkerMessage where Hospital=@p0"
        Using dlg As New Dialogs()
            fx.Main.mnuTranOrders.PerformClick()
            Application.DoEvents()
            Dim frm As frmOrderCommunication = g_frmOrderCommunication
            Try
                Dim box As ChatBox = CType(GetType(frmOrderCommunication).GetField("cbMain", Flags).GetValue(frm), ChatBox)
                'no order picked yet: the box refuses to send
                Dim before As Object = fx.Query("select count(*) from SkilledWorkerMessage").Rows(0)(0)
                ' With no order picked, the send must add no SkilledWorkerMessage row and the box
                ' keeps no data source.
                Send(box, "未选订单")
                Assert.Equal(before, fx.Query("select count(*) from SkilledWorkerMessage").Rows(0)(0))
                Assert.Null(box.DataSource)

                ' The hospital must be picked first, because that fills the order grid. The grid
                ' is a private field, so it is taken by reflection.
                Click(frm.dgvCustomLst, "医院", Hospital)
                Click(CType(GetType(frmOrderCommunication).GetField("_dgvFactureNo", Flags).GetValue(frm), DataGridView), "订单号", "C0001")
                Assert.Equal({"颜色请用A3"}, box.DataSource.Select(Function(m) m.Text).ToArray())
                Send(box, "已按A3色制作")
                ' Single() fails the test if the reply was stored twice or not at all.
                Dim r As DataRow = fx.Query(sent, Hospital).Rows.Cast(Of DataRow)().Single()
                ' The sender stored is gUserName, the logged-in user.
                Assert.Equal({WebOrder, Hospital, gUserName, "已按A3色制作"}, r.ItemArray.Select(Function(v) v.ToString()).ToArray())
                Assert.Equal({"颜色请用A3", "已按A3色制作"}, box.DataSource.Select(Function(m) m.Text).ToArray())
                Assert.Empty(dlg.Texts)
            Finally
                ' Cleanup order: the form first, then the replies, the doctor messages and the
                ' orders under the fixed hospital name.
                frm.Close()
                fx.Query("delete from SkilledWorkerMessage where Hospital=@p0", Hospital)
                fx.Query("delete from DoctorMessage where Hospital=@p0", Hospital)
                fx.Query("delete from Mechanic where HName=@p0", Hospital)
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub Chat_OrderWithoutWebOrderPickedAfterOneWithIt_ShowsAndSendsNothing()
        ' The hospital gets the suffix so it is unique to this test. It uses a second web order
        ' id, distinct from WebOrder.
        Dim otherHospital As String = "换单医院" & sfx, otherWebOrder As String = "9102"
        fx.Query("insert into Mechanic (FactureNo,HName,DName,PName,AcceptDate,DeliverDate,FontColor) values (@p0,@p1,'李医生','网单患者',getdate(),getdate()+5,@p2)", "CW" & sfx, otherHospital, otherWebOrder)
        ' The same doctor's second order has no FontColor, so no web order. Its ID is kept for the
        ' question row and for the cleanup.
        Dim mid As Integer = fx.Id("insert into Mechanic (FactureNo,HName,DName,PName,AcceptDate,DeliverDate) values (@p0,@p1,'李医生','问询患者',getdate(),getdate()+5)", "CQ" & sfx, otherHospital)
        ' An open question (AQState 0) on the second order, which is what lists it.
        fx.Query("insert into AskQues (MID,AcceptTime,AQState) values (@p0,getdate(),0)", mid)
        fx.Query("insert into DoctorMessage (NewOrderID,Hospital,Doctor,SendContent,SendTime,State) values (@p0,@p1,'李医生','请加急',getdate()-1,0)", otherWebOrder, otherHospital)
        Using dlg As New Dialogs()
            fx.Main.mnuTranOrders.PerformClick()
            Application.DoEvents()
            Dim frm As frmOrderCommunication = g_frmOrderCommunication
            Try
                Dim box As ChatBox = CType(GetType(frmOrderCommunication).GetField("cbMain", Flags).GetValue(frm), ChatBox)
                Dim orders As DataGridView = CType(GetType(frmOrderCommunication).GetField("_dgvFactureNo", Flags).GetValue(frm), DataGridView)
                Click(frm.dgvCustomLst, "医院", otherHospital)
                Click(orders, "订单号", "CW" & sfx)
                Assert.Equal({"请加急"}, box.DataSource.Select(Function(m) m.Text).ToArray())
                '没有网单的订单：聊天框清空，发不出去
                Click(orders, "订单号", "CQ" & sfx)
                ' After switching to the order without a web order, the send must not be stored
                ' under the previous order's web order or hospital, and the box must empty.
                Send(box, "这句不该记到网单下")
                Assert.Equal(0, fx.Query("select ID from SkilledWorkerMessage where NewOrderID=@p0 or Hospital=@p1", otherWebOrder, otherHospital).Rows.Count)
                Assert.Empty(box.DataSource)
                Assert.Empty(dlg.Texts)
            Finally
                frm.Close()
                fx.Query("delete from SkilledWorkerMessage where NewOrderID=@p0 or Hospital=@p1", otherWebOrder, otherHospital)
                fx.Query("delete from DoctorMessage where Hospital=@p0", otherHospital)
                fx.Query("delete from AskQues where MID=@p0", mid)
            End Try
        End Using
    End Sub
End Class
