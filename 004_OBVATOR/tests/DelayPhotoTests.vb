Imports System.Drawing.Imaging
Imports System.IO

''' <summary>
''' 延期待问's question and answer trees, its 订单照片 button and its two grids; 订单照片 → 编辑's turns;
''' 领料审批's 参考单价, 入厂质检's default items, 内返's step grid; each form opened from the main window as the program
''' opens it, driven through its controls, then the database or the form read back.
''' </summary>
<Collection("OBVATOR")>
Public Class DelayPhotoTests
    Private ReadOnly fx As ObvatorFixture
    ''' <summary>
    ''' Per-instance suffix from a new GUID; it ends every order number and name these tests create,
    ''' so lookups by text find only this test's rows.
    ''' </summary>
    Private ReadOnly sfx As String = Guid.NewGuid().ToString("N").Substring(0, 6)

    Public Sub New(ByVal fx As ObvatorFixture)
        Me.fx = fx
    End Sub

    ''' <summary>Runs act on each window of type T that shows while it is alive (a timer ticking inside the modal loop).</summary>
    Private NotInheritable Class Modal(Of T As Form)
        Implements IDisposable
        ''' <summary>
        ''' A Windows Forms timer ticks on the UI thread, so it keeps firing inside the message loop
        ''' of a modal window the test has opened.
        ''' </summary>
        Private WithEvents tmr As New Timer With {.Interval = 100}
        Private ReadOnly act As Action(Of T)

        Public Sub New(ByVal act As Action(Of T))
            Me.act = act
            tmr.Start()
        End Sub

        Private Sub tmr_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmr.Tick
            ' Picks the first visible window of type T on each tick; act runs again on every later
            ' tick while that window stays visible.
            Dim f As T = Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(x) x.Visible)
            If f IsNot Nothing Then act(f)
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            ' Stopping the timer here ends the answering; windows of T shown afterwards are left
            ' alone.
            tmr.Dispose()
        End Sub
    End Class

    ''' <summary>An order with two crowns and a 200×100 photo whose left half is red; returns its ID.</summary>
    Private Function OrderWithPhoto(ByVal fno As String) As Integer
        Dim mid As Integer = fx.Id("insert into Mechanic (FactureNo,HName,DName,PName,AcceptDate,DeliverDate,Finished,NeedSend,IsCancel) " &
                                "values (@p0,'医院','医生','患者',getdate(),getdate(),0,0,0)", fno & sfx)
        ' Two crowns of the same kind and colour on teeth 11 and 12, inserted in one batch that
        ' reuses @p0; the product grid later counts them as one row of 2.
        fx.Query("insert into MDetail (MID,ToothKind,TPosition,Color) values (@p0,'烤瓷冠',11,'A2') insert into MDetail (MID,ToothKind,TPosition,Color) values (@p0,'烤瓷冠',12,'A2')", mid)
        Using bmp As New Drawing.Bitmap(200, 100), g As Drawing.Graphics = Drawing.Graphics.FromImage(bmp), ms As New MemoryStream
            g.Clear(Drawing.Color.White)
            ' Red covers x 0–99 of the 200-pixel width, the left half, on a white ground.
            g.FillRectangle(Drawing.Brushes.Red, 0, 0, 100, 100)
            bmp.Save(ms, ImageFormat.Jpeg)
            ' The JPEG bytes are stored as the order's picture with IsPicture 1.
            fx.Query("insert into MPicture (MID,MPic,MDate,Kind,IsPicture) values (@p0,@p1,getdate(),0,1)", mid, ms.ToArray())
        End Using
        Return mid
    End Function

    Private Function OpenDelayAsk(Optional ByVal fno As String = "") As frmDelayAsk
        fx.Main.mnuDelayOrAsk.PerformClick()
        Dim f As frmDelayAsk = g_frmDelayOrAsk
        ' The order number gets the same suffix the order was created with.
        If fno <> "" Then ProductionTests.Enter(f.txtFactureNo, fno & sfx)
        Return f
    End Function

    Private Shared Function Node(ByVal nodes As TreeNodeCollection, ByVal text As String) As TreeNode
        ' Single throws when no node or more than one node carries the text, so a duplicate name
        ' fails the test here.
        Return nodes.Cast(Of TreeNode)().Single(Function(n) n.Text = text)
    End Function

    ''' <summary>Types text into the node the menu put in edit and ends the edit, as Enter does.</summary>
    Private Shared Sub FinishEdit(ByVal tv As TreeView, ByVal text As String)
        ' While a label is edited the TreeView hosts exactly one TextBox; EndEdit(False) commits
        ' rather than cancels, so the label-edit handlers receive the typed text.
        tv.Controls.OfType(Of TextBox)().Single().Text = text
        tv.SelectedNode.EndEdit(False)
    End Sub

    <Fact>
    Public Sub DelayAsk_TreeMenu_AddsKindsWithTheirQuestionsAndAnswers()
        Dim kind As String = "颜色" & sfx
        Dim f As frmDelayAsk = OpenDelayAsk()
        ' Each frmKindSelect the menu shows gets the current value of kind. The lambda captures
        ' the variable, so the reassignment below changes what the second dialog is given.
        Using New Modal(Of frmKindSelect)(Sub(k)
                                              k.cboKind.Text = kind
                                              k.btnSave.PerformClick()
                                          End Sub)
            f.tsmniAddKind.PerformClick()
            f.tvQuestion.SelectedNode = Node(f.tvQuestion.Nodes, kind)
            f.tsmniAddSecondKind.PerformClick()
            FinishEdit(f.tvQuestion, "比色不清" & sfx)
            ' Tab 1 holds the answer tree; the same menu items now act on tvAnswer.
            f.TabControl1.SelectedIndex = 1
            kind = "回复" & sfx
            f.tsmniAddKind.PerformClick()
            f.tvAnswer.SelectedNode = Node(f.tvAnswer.Nodes, kind)
            f.tsmniAddSecondKind.PerformClick()
            FinishEdit(f.tvAnswer, "按A3做" & sfx)
        End Using
        f.Close()
        ' State is 0 for the question kind and 1 for the answer kind, and ordering by State fixes
        ' the row order compared below.
        Dim rows As DataTable = fx.Query("select k.State,k.AQKindName,c.Content from AskQuesKind k join AskQuesContent c on c.KindID=k.ID where k.AQKindName like @p0 and Isnull(k.IsDelete,0)=0 order by k.State", "%" & sfx)
        Assert.Equal({"0 颜色" & sfx & " 比色不清" & sfx, "1 回复" & sfx & " 按A3做" & sfx}, rows.Rows.Cast(Of DataRow)().Select(Function(r) String.Join(" ", r.ItemArray)).ToArray())
    End Sub

    <Fact>
    Public Sub DelayAsk_TreeMenu_RenamesMovesAndDeletes()
        ' A question kind (State 0) holding one question, both suffixed so the tree lookups below
        ' are unique.
        Dim k1 As Integer = fx.Id("insert into AskQuesKind (AQKindName,State,IsDelete) values (@p0,0,0)", "旧类" & sfx)
        Dim q As Integer = fx.Id("insert into AskQuesContent (KindID,Content) values (@p0,@p1)", k1, "旧问题" & sfx)
        Dim f As frmDelayAsk = OpenDelayAsk()
        Dim tv As TreeView = f.tvQuestion
        tv.SelectedNode = Node(Node(tv.Nodes, "旧类" & sfx).Nodes, "旧问题" & sfx)
        f.tsmniModify.PerformClick()
        FinishEdit(tv, "")                                      '空名称不改
        f.tsmniModify.PerformClick()
        FinishEdit(tv, "新问题" & sfx)
        Using New Modal(Of frmKindSelect)(Sub(k)
                                              k.cboKind.Text = "新类" & sfx
                                              k.btnSave.PerformClick()
                                          End Sub)
            ' The question node is still the selected one, so it is the node whose kind is
            ' changed; the dialog names the new kind.
            f.tsmiModifyKind.PerformClick()
        End Using
        Assert.Equal({"新问题" & sfx}, Node(tv.Nodes, "新类" & sfx).Nodes.Cast(Of TreeNode)().Select(Function(n) n.Text).ToArray())
        tv.SelectedNode = Node(tv.Nodes, "旧类" & sfx)
        ' The old kind, now empty, is removed from the tree; in the table it stays, with IsDelete
        ' set to 1.
        f.tsmniDelete.PerformClick()
        Assert.DoesNotContain("旧类" & sfx, tv.Nodes.Cast(Of TreeNode)().Select(Function(n) n.Text))
        f.Close()
        ' The question keeps its ID q, carries the new text and points at the new kind.
        Assert.Equal({"新问题" & sfx, "新类" & sfx}, fx.Query("select c.Content,k.AQKindName from AskQuesContent c join AskQuesKind k on k.ID=c.KindID where c.ID=@p0", q).Rows(0).ItemArray)
        Assert.Equal(1, CInt(fx.Query("select IsDelete from AskQuesKind where ID=@p0", k1).Rows(0)(0)))
    End Sub

    <Fact>
    Public Sub DelayAsk_AnOrder_ShowsItsStepsAndProductsInTheGridsColumns()
        Dim mid As Integer = OrderWithPhoto("G")
        fx.Query("insert into MProcedure (MID,DName,DProcedure,EName,FTime,IsFinished) values (@p0,'生产部',@p1,'王工',getdate(),1)", mid, "车瓷" & sfx)
        ' An internal redo for the order names the same process; the step grid is expected to show
        ' 1 in its 内返 column.
        fx.Query("insert into InternalRedoDetail (InternalRedoID,ProcessName) values (@p0,@p1)", fx.Id("insert into Internalredo (OrderID) values (@p0)", mid), "车瓷" & sfx)
        Dim f As frmDelayAsk = OpenDelayAsk("G")
        Assert.Equal(5, f.dgvProcedureDetail.Columns.Count)
        Dim r As DataGridViewRow = f.dgvProcedureDetail.Rows(0)
        Assert.Equal({"生产部", "车瓷" & sfx, "王工", "1"}, {r.Cells("部门").Value, r.Cells("工序").Value, r.Cells("制作人").Value, r.Cells("内返").Value})
        ' Only non-empty is checked, as the finish time comes from getdate().
        Assert.NotEqual("", r.Cells("完成时间").Value)
        r = f.dgvFnoDetail.Rows(0)
        ' The two MDetail rows from OrderWithPhoto appear as one product row with quantity 2.
        Assert.Equal({"烤瓷冠", "A2", "2"}, {r.Cells("义齿").Value, r.Cells("牙色").Value, r.Cells("数量").Value.ToString()})
        f.Close()
    End Sub

    <Fact>
    Public Sub DelayAsk_OrderPhotoButton_ShowsTheOrdersPhotos()
        OrderWithPhoto("P")
        Dim f As frmDelayAsk = OpenDelayAsk("P")
        f.btnPicture.PerformClick()
        Dim p As frmPicture = g_frmPicture
        ' The photo window opened by the button carries the order number typed in 延期待问 and has
        ' loaded an image.
        Assert.Equal("P" & sfx, p.txtDD.Text)
        Assert.NotNull(p.picOne.Image)
        p.Close()
        f.Close()
    End Sub

    <Fact>
    Public Sub PictureEdit_TurnedClockwise_AfterItWasDrawn()
        OrderWithPhoto("T")
        fx.Main.mnuOrderPicture.PerformClick()
        Dim p As frmPicture = g_frmPicture
        ProductionTests.Enter(p.txtDD, "T" & sfx)
        Raise(p.picOne, "OnClick", EventArgs.Empty)
        Dim widths As New List(Of String)
        Using New Modal(Of frmPictureEdit)(Sub(ed)
                                               ' Each paint goes onto a bitmap the size of the
                                               ' editor; ComboBox1 is read after each paint, before
                                               ' and after the clockwise turn.
                                               Using bmp As New Drawing.Bitmap(ed.Width, ed.Height), g As Drawing.Graphics = Drawing.Graphics.FromImage(bmp)
                                                   Raise(ed, "OnPaint", New PaintEventArgs(g, ed.ClientRectangle))
                                                   widths.Add(ed.ComboBox1.Text)
                                                   ed.顺时针旋转ToolStripMenuItem.PerformClick()
                                                   Raise(ed, "OnPaint", New PaintEventArgs(g, ed.ClientRectangle))
                                                   widths.Add(ed.ComboBox1.Text)
                                               End Using
                                               ' Closing ends the editor's modal loop, so btnEdit's
                                               ' click returns.
                                               ed.Close()
                                           End Sub)
            p.btnEdit.PerformClick()
        End Using
        p.Close()
        '显示宽度：200×100 的照片转成 100×200
        Assert.Equal({"200", "100"}, widths)
    End Sub

    <Fact>
    Public Sub PictureEdit_OpenedAgainAndAgain_KeepsItsListAndButtonsOnTheScreen()
        OrderWithPhoto("E")
        fx.Main.mnuOrderPicture.PerformClick()
        Dim p As frmPicture = g_frmPicture
        ProductionTests.Enter(p.txtDD, "E" & sfx)
        Raise(p.picOne, "OnClick", EventArgs.Empty)
        Dim off As New List(Of String)
        Using New Modal(Of frmPictureEdit)(Sub(ed)
                                               ' GroupBox1 and pnlMenu are mapped to screen
                                               ' coordinates; if either falls outside the primary
                                               ' screen, the editor's bounds are recorded.
                                               If Not {ed.GroupBox1, ed.pnlMenu}.All(Function(c) Screen.PrimaryScreen.Bounds.Contains(ed.RectangleToScreen(c.Bounds))) Then off.Add(ed.Bounds.ToString())
                                               ed.Close()
                                           End Sub)
            '每次编辑都是新窗口
            For i As Integer = 1 To 20
                ' Twenty openings in a row; off must stay empty after all of them.
                p.btnEdit.PerformClick()
            Next
        End Using
        p.Close()
        Assert.Empty(off)
    End Sub

    <Fact>
    Public Sub Booking_ReferencePrice_IsTheItemsPrice()
        Dim ware As String = "参考瓷块" & sfx, dept As String = "参考部" & sfx
        Dim pjid As Integer = fx.Id("insert into PJ (Name,Type,Kind,Unit,Price,Num,IsDelete) values (@p0,'A2','瓷块','块',12.5,10,0)", ware)
        ' The request names the item by PJID; PJ's price of 12.5 is what the grid is expected to
        ' show as its reference price.
        fx.Query("insert into NeedBooking (PJID,PName,WareName,WareType,Num,RealNum,Person,Phone,BDate,Saled) values (@p0,@p1,@p2,'A2',3,3,'申领人','13800000000',getdate(),1)", pjid, dept, ware)
        fx.Main.mnuBooking.PerformClick()
        Dim b As frmBooking = g_frmBooking
        b.tvSet.SelectedNode = Node(b.tvSet.Nodes(0).Nodes, dept)
        Assert.Equal(12.5D, CDec(b.dgvResult.Rows(0).Cells("参考单价").Value))
        b.Close()
    End Sub

    <Fact>
    Public Sub IncomingQC_AFailedItem_IsKeptWithItsContent()
        Dim mid As Integer = OrderWithPhoto("Q")
        fx.Main.MnuInQC.PerformClick()
        Dim f As frmIncomingQC = g_frmIncomingQc
        Using dlg As New Dialogs("OK")
            ProductionTests.Enter(f.txtFactureNo, "Q" & sfx)
            ' A click on the NotQua cell of row 1 marks that default item failed; only that row is
            ' expected among the unqualified details read below.
            Raise(f.dgvQC, "OnCellClick", New DataGridViewCellEventArgs(f.dgvQC.Columns("NotQua").Index, 1))
            f.btnCR.PerformClick()
            Assert.Equal({"订单【Q" & sfx & "】让步接收！"}, dlg.Texts)
        End Using
        ' The failed row's content is read before the form closes, to compare with the stored
        ' detail.
        Dim failed As String = f.dgvQC.Rows(1).Cells("QCCont").Value
        f.Close()
        '入厂质检查询（011 IQCAService）按 QCContent 读出质检内容
        Assert.Equal({failed}, fx.Query("select c.Content from TB_IncomingQC q join TB_IncomingQCDetail d on d.INQCID=q.ID join StanderKindContent c on c.ID=d.QCContent " &
                                        "where q.MID=@p0 and d.IsQualified=0", mid).Rows.Cast(Of DataRow)().Select(Function(r) r(0)).ToArray())
    End Sub

    <Fact>
    Public Sub InnerRedo_StepGrid_DrawsItsColumnHeaders()
        ' The toolbar button is raised through tlbMain's ButtonClick, the way the main window
        ' opens 内返; the new form is the last such MDI child.
        Raise(fx.Main.tlbMain, "OnButtonClick", New ToolBarButtonClickEventArgs(fx.Main.tlbInnerReDo))
        Dim f As frmNewInnerRedo = fx.Main.MdiChildren.OfType(Of frmNewInnerRedo)().Last()
        Dim grid As DataGridView = f.dgwOrder
        ' This is column 0's header cell, row -1 being the header row; False takes the whole cell
        ' rectangle.
        Dim cell As Drawing.Rectangle = grid.GetCellDisplayRectangle(0, -1, False)
        Dim drawn As Boolean
        Using bmp As New Drawing.Bitmap(grid.Width, grid.Height), g As Drawing.Graphics = Drawing.Graphics.FromImage(bmp)
            Raise(grid, "OnPaint", New PaintEventArgs(g, grid.ClientRectangle))
            '“工序”表头边框以内有与底色不同的点，即画出了标题
            Dim back As Drawing.Color = bmp.GetPixel(cell.Left + 3, cell.Top + 3)
            ' The scan keeps 3 pixels inside each edge, clear of the border lines; any pixel
            ' differing from the sampled one counts as drawn header text.
            drawn = (From x In Enumerable.Range(cell.Left + 3, cell.Width - 6) From y In Enumerable.Range(cell.Top + 3, cell.Height - 6) Where bmp.GetPixel(x, y) <> back).Any()
        End Using
        f.Close()
        Assert.True(drawn)
    End Sub
End Class
