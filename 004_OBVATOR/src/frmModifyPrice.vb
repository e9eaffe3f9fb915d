''' <summary>
''' Lets a user review and change the unit prices on one order, identified by MID, and save the
''' changes. On load, the grid is filled with product rows from mdetail and precious-metal rows from
''' binmaterial; each row keeps its starting price in the OldPrice column. Editing a price
''' recomputes that row's 小计 and then the total in txtSub. Saving compares each row with OldPrice,
''' builds one batch of UPDATE statements, sends it through UpdateDate, logs the change text and
''' closes the form.
''' </summary>
Public Class frmModifyPrice
    ''' <summary>
    ''' Order id used by every query here; Load reads it, so it must be set before the form loads.
    ''' </summary>
    Public MID As Integer = 0

    Private Sub frmModifyPrice_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            AddFNoInfotoDgw(MID)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
       
    End Sub

    Private Sub AddFNoInfotoDgw(ByVal MID As Integer)
        Dim strSQL As String = ""
        Dim dt As DataTable = New DataTable()
        Dim i As Integer = 0
        ' The first part groups mdetail by Toothkind and Price with BID 0; the second gives one
        ' row per binmaterial entry, with unit price MSub/MCount (for example 300/3 gives 100).
        ' Ordering by BID puts BID 0 rows before rows with larger IDs.
        strSQL = " select Toothkind,Price,count(d.id) Num,sum(Price) SuMP,m.Sub,0 BID  from mechanic m join mdetail d on m.id =d.mid " & _
                    " where m.id =" & MID & " group by Toothkind ,Price,m.Sub"
        strSQL = strSQL & " union " & _
                      " select b.MName,Cast(Msub/MCount as float),MCount Num,MSub SuMP,m.Sub,B.ID BID " & _
                     " from mechanic m join mdetail d on m.id =d.mid   " & _
                      " join binmaterial b on m.id=b.mid and  d.toothkind=b.ProName and d.Material=b.MName " & _
                     " where m.id =" & MID & " group by MName ,MCount,MSub,m.Sub,B.ID  Order by BID "
        dt = DataS(strSQL)
        If dt.Rows.Count > 0 Then
            ' i is still 0 here, so both totals come from the first row; txtOldSub keeps the
            ' loaded total for the save comparison.
            txtSub.Text = dt.Rows(i).Item("Sub")
            txtOldSub.Text = dt.Rows(i).Item("Sub")
            For i = 0 To dt.Rows.Count - 1 Step 1
                If dt.Rows(i).Item("BID") = 0 Then
                    ' Values follow the column order; the second Price fills OldPrice, and BID 0
                    ' marks a product row, which gets its picture from MPic.
                    dgwDetail.Rows.Add(dt.Rows(i).Item("Toothkind"), dt.Rows(i).Item("Price"), dt.Rows(i).Item("Num"), dt.Rows(i).Item("SuMP"), MPic(MID, dt.Rows(i).Item("Toothkind"), ""), dt.Rows(i).Item("Price"), dt.Rows(i).Item("BID"))
                Else
                    dgwDetail.Rows.Add(dt.Rows(i).Item("Toothkind"), dt.Rows(i).Item("Price"), dt.Rows(i).Item("Num"), dt.Rows(i).Item("SuMP"), New Bitmap(120, 24), dt.Rows(i).Item("Price"), dt.Rows(i).Item("BID"))
                End If
                dgwDetail.Rows(i).Height = 32
                ' For metal rows Toothkind holds MName, so the range lookup uses the material
                ' name.
                If isRangePrice(MID, dt.Rows(i).Item("Toothkind")) Then
                    dgwDetail.Rows(i).ReadOnly = True
                    dgwDetail.Rows(i).DefaultCellStyle.BackColor = Color.Aqua
                    Label2.Visible = True
                End If
            Next
        End If
        ' After the loop i equals the row count, or 0 if nothing loaded, so this targets the row
        ' just past the last one added.
        dgwDetail.Rows(i).ReadOnly = True
        dgwDetail.Rows(i).Cells("牙位").Value = New Bitmap(120, 24)
        dt.Dispose()
    End Sub

    Private Function isRangePrice(ByVal MID As Integer, ByVal strToothKind As String) As Boolean
        Dim strSQL As String = ""
        Dim dt As DataTable = New DataTable()
        Dim bolRangeCheck As Boolean = False
      
        ' Nulls become 0, so a missing bound counts as no range; no matching Pvalue row returns
        ' False.
        strSQL = "select Isnull(MinNum,0) MinNum,Isnull(MaxNum,0) MaxNum from Pvalue " & _
                 " where HID=(select id from hospital where name=(select HName from Mechanic Where id =" & MID & "))  " & _
                  " and PName='" & Replace(strToothKind, "'", "''") & "' "
        dt = DataS(strSQL)
        If dt.Rows.Count > 0 Then
            If dt.Rows(0).Item("MinNum") > 0 Or dt.Rows(0).Item("MaxNum") > 0 Then
                bolRangeCheck = True
            Else
            End If
        Else
        End If
        Return bolRangeCheck
    End Function
    Private Sub getsumPrice()
        Dim i As Integer = 0
        Dim sumPrice As Double = 0
        For i = 0 To Me.dgwDetail.RowCount - 1 Step 1
            ' Cells that are not numeric, such as an empty 小计, are skipped rather than counted as
            ' zero.
            If IsNumeric(dgwDetail.Rows(i).Cells("小计").Value) Then
                sumPrice = sumPrice + dgwDetail.Rows(i).Cells("小计").Value
            End If
           
        Next
        txtSub.Text = sumPrice
    End Sub

    Private Sub btnColse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnColse.Click
        Me.Close()
    End Sub

    Private Sub dgwDetail_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgwDetail.CellContentClick

    End Sub

    Private Sub dgwDetail_CellEndEdit(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgwDetail.CellEndEdit
        Try
            If Me.dgwDetail.CurrentCell Is Nothing Then
                Exit Sub
            End If
            If Me.dgwDetail.CurrentCell.Value Is Nothing Then
                Exit Sub
            End If
            ' A non-numeric entry is reset to OldPrice before the subtotal is recomputed, so 小计
            ' stays numeric.
            If Not (IsNumeric(dgwDetail.CurrentCell.Value)) Then
                MsgBox("请输入正确的单价！")
                dgwDetail.CurrentCell.Value = dgwDetail.CurrentRow.Cells("OldPrice").Value
            End If
            ' Example: price 50 and 数量 4 give a 小计 of 200, and then the total is summed again.
            dgwDetail.CurrentRow.Cells("小计").Value = dgwDetail.CurrentCell.Value * dgwDetail.CurrentRow.Cells("数量").Value
            getsumPrice()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            Dim strsql As String = ""
            Dim remark As String = ""
            Dim i As Integer = 0
            For i = 0 To Me.dgwDetail.RowCount - 1 Step 1
                ' Rows without a type are skipped.
                If dgwDetail.Rows(i).Cells("义齿类型").Value Is Nothing Then
                    GoTo nextpp
                End If
                If dgwDetail.Rows(i).Cells("单价").Value <> dgwDetail.Rows(i).Cells("OldPrice").Value Then
                    If dgwDetail.Rows(i).Cells("BID").Value = 0 Then
                        remark = remark + "  产品：" & dgwDetail.Rows(i).Cells("义齿类型").Value & "的单价由" & dgwDetail.Rows(i).Cells("OldPrice").Value & "改为" & dgwDetail.Rows(i).Cells("单价").Value
                        ' Rows are matched by type and old price within the order, so every detail
                        ' row of that group takes the new price.
                        strsql = strsql + " Update Mdetail Set Price=" & dgwDetail.Rows(i).Cells("单价").Value & " where ToothKind='" & Replace(dgwDetail.Rows(i).Cells("义齿类型").Value.ToString(), "'", "''") & "' and Price=" & dgwDetail.Rows(i).Cells("OldPrice").Value & " and MID =" & MID
                    Else
                        remark = remark + "  贵金：" & dgwDetail.Rows(i).Cells("义齿类型").Value & "的单价由" & dgwDetail.Rows(i).Cells("OldPrice").Value & "改为" & dgwDetail.Rows(i).Cells("单价").Value
                        remark = remark + " 金额由" & dgwDetail.Rows(i).Cells("OldPrice").Value * dgwDetail.Rows(i).Cells("数量").Value & "改为" & dgwDetail.Rows(i).Cells("小计").Value
                        ' Metal rows store the new subtotal in MSub, not the unit price.
                        strsql = strsql + " Update binmaterial Set MSub=" & dgwDetail.Rows(i).Cells("小计").Value & " where ID=" & dgwDetail.Rows(i).Cells("BID").Value & "  and MID =" & MID
                    End If
                End If
nextpp:
            Next
            If txtSub.Text <> txtOldSub.Text Then
                ' Exit here happens before anything is sent, so no row change is saved either.
                If Not IsNumeric(txtSub.Text) Then
                    MsgBox("请输入正确的订单总金额！")
                    Exit Sub
                End If
                remark = remark + "  订单总价由" & txtOldSub.Text & "改为" & txtSub.Text
                strsql = strsql + " Update Mechanic Set Sub=" & txtSub.Text & " where ID =" & MID
            End If
            ' All statements go in one string; the log is written only when UpdateDate returns
            ' more than 0.
            If strsql <> "" Then
                If (UpdateDate(strsql) > 0) Then
                    SaveBLog("修改", MID, "", "订单统计界面修改价格 " & remark, "")
                    showMSG("保存成功！", msgStyle.sysOK)
                End If
            Else
                showMSG("未做修改无需保存！", msgStyle.sysOK)
            End If
            ' The form closes even when UpdateDate returns 0.
            Me.Close()

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
End Class
