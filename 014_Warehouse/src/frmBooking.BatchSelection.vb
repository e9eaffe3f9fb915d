' Chooses the stock batches an outgoing quantity of one item is drawn from and writes them into
' lstPostil as repeating groups of four entries: batch number, quantity to take, source row ID and
' Kind (0 for inbound detail rows, 1 for return rows). One query gathers candidates with remaining
' stock from both sources. With one candidate it takes everything from it; with several it either
' opens a selection dialog or fills greedily, depending on a system setting.
Imports WarehouseMe.Data

Partial Public Class frmBooking
    Inherits System.Windows.Forms.Form

#Region "返回满足出库需求的批号的列表"
    ''' <summary>
    ''' 返回满足出库需求的批号的列表
    ''' </summary>
    ''' <param name="PJID">项目</param>
    ''' <param name="Formula">转换数量</param>
    ''' <param name="OutNum">计划出库数量</param>
    ''' <param name="lstPostil">满足出库需求的批号的列表</param>
    Private Sub returnSelectLst(ByVal PJID As Integer, ByVal Formula As Integer, _
                                 ByVal OutNum As Double, ByRef lstPostil As ArrayList)
        Dim dtTemp As New DataTable
        Dim sqlTemp As String = ""
        Dim i As Integer = 0
        Dim sum As Double = 0
        Dim sumNum As Double = 0
        Dim intPjNum As Integer
        intPjNum = GetFirstRecord("select Value2  from SystemSet where Kind ='IntPjNum'", 1, 0)
        ' A factor of zero or less is treated as 1, so the stock division in the SQL never divides
        ' by zero or flips sign.
        If Formula <= 0 Then
            Formula = 1
        End If

        sumNum = OutNum

        ' The caller's list is emptied first, so it comes back empty when no stock is found or the
        ' dialog is closed.
        lstPostil.Clear()

        ' Stock is expressed in the outgoing unit by dividing CurrentNum by Formula; the 出库数量
        ' column starts at 0.0.
        sqlTemp = "SELECT ISNULL(PostilNumber,'') '批号' ,0.0 '出库数量' " & _
                                     ",Convert(Decimal(16,2),CurrentNum/" & Formula & ")  '库存' " & _
                                     ",EndUseDateTime '有效期',BD.ID,'入库单' '类型',0 as Kind" & _
                                     " FROM BDetail BD WHERE BD.PJID = " & PJID & _
                                     " AND CurrentNum > 0"
        sqlTemp &= " union " & _
                   "Select (Select isnull(PostilNumber,'') From Detail Where Detail.ID=OutRefundingDetail.DID ) '批号',0.0 '出库数量' ," & _
                   "Convert(Decimal(16,2),CurrentNum/" & Formula & " ) '库存' ,  "
        sqlTemp &= " (Select EndUseDateTime From Detail Where Detail.ID=OutRefundingDetail.DID ) '有效期',ID, '退库单' as '类型' "
        sqlTemp &= " ,1 as Kind from OutRefundingDetail " & _
                   "Where Exists (Select ID from Detail where PJID=" & PJID & " and Detail.ID=OutRefundingDetail.DID ) and CurrentNum > 0 "
        dtTemp = GetDataResult(sqlTemp).Tables(0)
        If dtTemp.Rows.Count > 0 Then
            ' A single candidate receives the whole OutNum, without comparing it to that row's
            ' stock.
            If dtTemp.Rows.Count = 1 Then
                lstPostil.Add(dtTemp.Rows(0)("批号"))
                lstPostil.Add(OutNum)
                lstPostil.Add(dtTemp.Rows(0)("ID"))
                lstPostil.Add(dtTemp.Rows(0)("Kind"))
            Else
                ' When the IntPjNum setting is 1, the user picks the batches, and their list is
                ' used only if the dialog reports it was not closed.
                If (intPjNum = 1) Then
                    Dim frm As New frmPsotilSelect()
                    frm.dtPostil = dtTemp
                    frm.Name = dgvResult.CurrentRow.Cells("申请物品").Value
                    frm.Type = dgvResult.CurrentRow.Cells("规格").Value
                    frm.UnitID = dgvResult.CurrentRow.Cells("UnitID").Value
                    frm.PJID = PJID
                    frm.TotalNum = dgvResult.CurrentRow.Cells("实发").Value
                    frm.ShowDialog()
                    If frm.StrClose = False Then
                        lstPostil = frm.LstPostil
                    End If
                    Exit Sub
                Else
                    sum = 0
                    ' Greedy fill in query order: OutNum 10 over stocks 4, 3, 8 yields 4, 3, then
                    ' 3 and stops at zero. If stock runs out first, every row is taken whole and
                    ' sumNum stays above zero.
                    For i = 0 To dtTemp.Rows.Count - 1
                        sum = dtTemp.Rows(i)("库存")
                        If sum < sumNum Then
                            lstPostil.Add(dtTemp.Rows(i)("批号"))
                            lstPostil.Add(dtTemp.Rows(i)("库存"))
                            lstPostil.Add(dtTemp.Rows(i)("ID"))
                            lstPostil.Add(dtTemp.Rows(i)("Kind"))
                            sumNum = sumNum - sum
                        Else
                            lstPostil.Add(dtTemp.Rows(i)("批号"))
                            lstPostil.Add(sumNum)
                            lstPostil.Add(dtTemp.Rows(i)("ID"))
                            lstPostil.Add(dtTemp.Rows(i)("Kind"))
                            sumNum = 0
                        End If
                        If sumNum <= 0 Then
                            Exit For
                        End If
                    Next
                End If
            End If
        Else
            MsgBox("没有入库记录，不能进行出库！")
            Exit Sub
        End If

    End Sub
#End Region

End Class
