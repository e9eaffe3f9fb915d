Partial Public Class ReportSearchTests
#Region "义齿材料统计 frmMMaterial"
    <Fact>
    Public Sub MMaterial_SumsThePeriodsMaterialPerDoctor_AndShowsARowsRecords()
        ' The day is set well in the past so that this period holds only these orders.
        Dim day As Date = Today.AddDays(-140)
        Dim m1 As Integer = NewOrder("MM1", "材料医院", day, "烤瓷冠", 100, 11)
        Dim m2 As Integer = NewOrder("MM2", "材料医院", day.AddDays(1), "烤瓷冠", 100, 21)
        ' MM3 is dated three days before the period, so its 9 is left out. The period takes in MM1
        ' and MM2: 2.5 + 1.5 = 4.
        Dim m3 As Integer = NewOrder("MM3", "材料医院", day.AddDays(-3), "烤瓷冠", 100, 31)
        For Each m As Object() In {New Object() {m1, 2.5}, New Object() {m2, 1.5}, New Object() {m3, 9}}
            ' Every material row has inputDate = day, which lies inside the period. So MM3's row
            ' is left out only because of its order's date.
            fx.Query("insert into BInMaterial (MID,ProName,MName,MCount,MSub,inputDate) values (@p0,'烤瓷冠',@p1,@p2,10,@p3)", m(0), "金" & sfx, m(1), day)
        Next
        fx.Main.mnuMMaterial.PerformClick()
        Dim f As frmMMaterial = g_frmMMaterial
        f.cboTimeKind.SelectedIndex = 0
        f.dtpStart.Value = day
        f.dtpEnd.Value = day.AddDays(1)
        f.cboHName.Text = "材料医院" & sfx
        f.btnSearch.PerformClick()
        ' Exactly one row is expected, because the two counted orders share hospital, doctor and
        ' material.
        Dim r As DataGridViewRow = f.dgvResult.Rows.Cast(Of DataGridViewRow)().Single()
        ' The amount is formatted with "0.#", so a decimal 4.0 compares as "4".
        Assert.Equal({"材料医院" & sfx, "医生", "金" & sfx, "4"}, {CStr(r.Cells(0).Value), CStr(r.Cells(1).Value), CStr(r.Cells(2).Value), CDec(r.Cells(3).Value).ToString("0.#")})
        '双击该行：明细窗列出两单的材料记录
        Dim detail As New List(Of String)
        Dim w As frmMCountDetail = Nothing
        ' Dialogs is created without an answer, and no message box may appear while the detail
        ' opens.
        Using dlg As New Dialogs()
            '明细窗的 Load 逐行 DoEvents，计时器可能在装完前就关窗：关窗后再读它的表格
            OnModal(Of frmMCountDetail)(Sub(x)
                                            w = x
                                            w.Close()
                                        End Sub, Sub() Raise(f.dgvResult, "OnCellDoubleClick", New DataGridViewCellEventArgs(0, 0)))
            Assert.Empty(dlg.Texts)
        End Using
        ' Row 0 of msgDetail is the header, and rows with an empty column 1 are skipped. Columns
        ' 1, 5 and 6 give the order number, material and count, so only the period's two orders
        ' come back.
        For i As Integer = 1 To w.msgDetail.Rows - 1
            If w.msgDetail.TextMatrix(i, 1) <> "" Then detail.Add(w.msgDetail.TextMatrix(i, 1) & " " & w.msgDetail.TextMatrix(i, 5) & " " & CDec(w.msgDetail.TextMatrix(i, 6)).ToString("0.#"))
        Next
        Assert.Equal({"MM1" & sfx & " 金" & sfx & " 2.5", "MM2" & sfx & " 金" & sfx & " 1.5"}, detail)
        '结束日期早于开始日期：不统计
        f.dtpEnd.Value = day.AddDays(-1)
        Using dlg As New Dialogs("OK")
            f.btnSearch.PerformClick()
            Assert.Equal({"结束日期不能早于开始日期！"}, dlg.Texts)
        End Using
        f.Close()
    End Sub
#End Region

#Region "流程监控 frmNewControl"
    <Fact>
    Public Sub Control_OrderNumberShowsThatOrdersSteps()
        Dim mid As Integer = NewOrder("CT1", "流程医院", Today, "烤瓷冠", 100, 11)
        ' The first step is finished and has an FTime. The second has neither, and the grid
        ' reports the two as 完成 and 未完成.
        fx.Query("insert into MProcedure (MID,DProcedure,DName,EName,STime,FTime,IsFinished) values (@p0,'模型','模型部','技师',getdate(),getdate(),1)", mid)
        fx.Query("insert into MProcedure (MID,DProcedure,DName,EName,STime,IsFinished) values (@p0,'车瓷','瓷部','技师',getdate(),0)", mid)
        fx.Main.mnuControl.PerformClick()
        Dim f As frmNewControl = g_frmControl
        ' Entering the order number fills dgvProduce with that order's steps, in the order they
        ' were inserted.
        ProductionTests.Enter(f.txtFNo, "CT1" & sfx)
        Assert.Equal({"模型 完成", "车瓷 未完成"}, f.dgvProduce.Rows.Cast(Of DataGridViewRow)().Select(Function(r) r.Cells("工序").Value & " " & r.Cells("状态").Value).ToArray())
        Using dlg As New Dialogs("OK")
            ' An order number no order has gives this message.
            ProductionTests.Enter(f.txtFNo, "CT0" & sfx)
            Assert.Equal({"订单号无效！"}, dlg.Texts)
        End Using
        f.Close()
        ' Closing the form must clear blnControl.
        Assert.False(blnControl)
    End Sub
#End Region

#Region "内/外返分析、内/外返查询"
    <Fact>
    Public Sub InterOuterRedo_OpensTheHalvesTheRightsAllow_DetailSearchListsTheOuterRedos()
        Dim day As Date = Today.AddDays(-150)
        Dim mid As Integer = NewOrder("OR1", "外返医院", day, "烤瓷冠", 100, 11)
        ' The order's Mechanic row gets Finished=4 and ReDoKind=0. Its MReason row carries the
        ' reason as text rather than through OReasonID.
        fx.Query("update Mechanic set Finished=4,ReDoKind=0 where ID=@p0", mid)
        fx.Query("insert into MReason (MID,Reason) values (@p0,@p1)", mid, "颜色不符" & sfx)
        If blnBackReason Then g_frmBackReason.Close()      '返工订单统计的测试经同一菜单项打开过它
        Dim purview As String = gUserPurview
        Try
            '外返汇总（43）无权：只开内返
            gUserPurview = purview.Remove(43, 1).Insert(43, "0")
            fx.Main.mnuInterOuterRedoSearch.PerformClick()
            Assert.False(blnBackReason)
            Assert.True(blnReProS)
            g_frmReProS.Close()
        Finally
            ' The full rights come back even if an assertion above fails, so the steps below run
            ' with the original rights.
            gUserPurview = purview
        End Try
        ' The search covers the one day and filters on this one reason. Rows 1 to Rows - 2 are
        ' read, which skips the header row and the grid's last row, and columns 1 to 4 are joined
        ' with spaces.
        Dim search = Function(f As frmBackReason) As String()
                         f.radDates.Checked = True
                         f.dtpStart.Value = day
                         f.dtpEnd.Value = day
                         f.radReason.Checked = True
                         f.lstAll.Items.Clear()
                         f.lstAll.Items.Add("颜色不符" & sfx)
                         f.radAll.Checked = True
                         f.cmdSearch.PerformClick()
                         Return Enumerable.Range(1, f.msgResult.Rows - 2).Select(Function(r) String.Join(" ", Enumerable.Range(1, 4).Select(Function(c) f.msgResult.TextMatrix(r, c)))).ToArray()
                     End Function
        ' With full rights the same menu item opens both forms.
        fx.Main.mnuInterOuterRedoSearch.PerformClick()
        Assert.True(blnReProS)
        ' The line holds the reason, the hospital, then two counts of 1 for the single order.
        Assert.Equal({"颜色不符" & sfx & " 外返医院" & sfx & " 1 1"}, search(g_frmBackReason))
        g_frmBackReason.Close()
        g_frmReProS.Close()
        '内/外返查询：外返以显示明细列出每单
        fx.Main.mnuInterOuterRedoDetailSearch.PerformClick()
        ' The detail menu opens frmBackReason with 显示明细 already checked, so the columns turn into
        ' doctor and order number.
        Assert.True(g_frmBackReason.chkShowDetail.Checked)
        Assert.Equal({"颜色不符" & sfx & " 外返医院" & sfx & " 医生 OR1" & sfx}, search(g_frmBackReason))
        g_frmBackReason.Close()
        g_frmReProS.Close()
    End Sub
#End Region
End Class
