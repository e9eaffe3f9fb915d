' Saves the hospital's product price grid and handles the form's buttons, combo boxes and tree
' menu. saveProductPrice walks the dgvPrice rows and fills in missing quantity and price range
' bounds. For each row it runs a Delete, Update or Insert on PValue, chosen by IsHospitalP and the
' Operate cell's tooltip, and logs each change through SaveOperatLog. If no row produced SQL and
' strOKind is "添加", it seeds PValue from Product and PJ in one batch. The other handlers delete or
' reset the current hospital through HID and InitAll, cascade the region combos, run a
' data-maintenance batch, and move hospitals under the selected tree node to a new area.
Imports System.Windows.Forms.CheckBox
Imports System.ComponentModel

Partial Public Class frmHospitalDef
  Inherits System.Windows.Forms.Form

  '记录治疗操作按了 新建按钮 或 修改按钮  ，如果按新建，则按钮为添加操作；否则是修改操作
  '可以从保存按钮的参数的action中得知其是修改或者添加；

  '保存治疗价格  1.添加 2.删除
  Private Function saveProductPrice() As Integer
    Dim intRsRow As Integer = 0  '记录数量
    Dim Price As Double    '实价
    Dim RPrice As Double     '报价
    Dim remark2 As String  '备注

    Dim strSQL As String = ""  '记录数据库操作SQL
    Dim intFlag As Integer = 0   '标志
    Dim ProductName As String  '诊疗项目或者贵金属名称
    Dim MinNum2 As Integer  '起始数量
    Dim MaxNum2 As Integer  '截止数量
    Dim MinRNum2 As Integer  '起始数量 报价
    Dim MaxRNum2 As Integer  '截止数量 报价
    Dim MinPrice2 As Double    '起始价格   实价
    Dim MaxPrice2 As Double     '截至价格
    Dim MinRPrice2 As Double    '起始价格   报价
    Dim MaxRPrice2 As Double     '截至价格      报价
    Dim ProductID As Integer  '产品ID
    Dim strOtherName As String  '更多名称

    ' Each row is checked on its own. A row is skipped when its EidtCol cell is Nothing or not
    ' numeric, or when its Product cell is empty.
    For intRsRow = 0 To dgvPrice.Rows.Count - 1
      If dgvPrice.Rows(intRsRow).Cells("EidtCol").Value IsNot Nothing Then
        If IsNumeric(dgvPrice.Rows(intRsRow).Cells("EidtCol").Value) = False Then
          Continue For
        End If
        If dgvPrice.Rows(intRsRow).Cells("Product").Value Is Nothing OrElse dgvPrice.Rows(intRsRow).Cells("Product").Value.ToString().Trim() = "" Then Continue For
        ' A Price or RPrice that is not numeric becomes 0. That 0 then feeds the range defaults
        ' below, so for example MaxPrice2 = 16 * 0.
        If IsNumeric(dgvPrice.Rows(intRsRow).Cells("Price").Value) Then
          Price = dgvPrice.Rows(intRsRow).Cells("Price").Value
        Else
          Price = 0
        End If
        If IsNumeric(dgvPrice.Rows(intRsRow).Cells("RPrice1").Value) Then
          RPrice = dgvPrice.Rows(intRsRow).Cells("RPrice1").Value
        Else
          RPrice = 0
        End If

        ProductName = dgvPrice.Rows(intRsRow).Cells("Product").Value.ToString()
        ProductID = dgvPrice.Rows(intRsRow).Cells("PID").Value

        strOtherName = dgvPrice.Rows(intRsRow).Cells("OtherName").Value.ToString()

        ' IIf evaluates both branches; both are harmless here. The numeric string it returns is
        ' converted to Integer on assignment, so "3" gives 3 and "abc" gives 0.
        MinNum2 = IIf(IsNumeric(dgvPrice.Rows(intRsRow).Cells("MinNum2").Value.ToString), _
                      dgvPrice.Rows(intRsRow).Cells("MinNum2").Value.ToString, 0)

        MaxNum2 = IIf(IsNumeric(dgvPrice.Rows(intRsRow).Cells("MaxNum2").Value.ToString), _
                      dgvPrice.Rows(intRsRow).Cells("MaxNum2").Value.ToString, 0)

        MinPrice2 = IIf(IsNumeric(dgvPrice.Rows(intRsRow).Cells("MinPrice2").Value.ToString), _
                      dgvPrice.Rows(intRsRow).Cells("MinPrice2").Value.ToString, 0)
        MaxPrice2 = IIf(IsNumeric(dgvPrice.Rows(intRsRow).Cells("MaxPrice2").Value.ToString), _
                      dgvPrice.Rows(intRsRow).Cells("MaxPrice2").Value.ToString, 0)

        MinRNum2 = IIf(IsNumeric(dgvPrice.Rows(intRsRow).Cells("MinRNum12").Value.ToString), _
                      dgvPrice.Rows(intRsRow).Cells("MinRNum12").Value.ToString, 0)

        MaxRNum2 = IIf(IsNumeric(dgvPrice.Rows(intRsRow).Cells("MaxRNum12").Value.ToString), _
                      dgvPrice.Rows(intRsRow).Cells("MaxRNum12").Value.ToString, 0)

        MinRPrice2 = IIf(IsNumeric(dgvPrice.Rows(intRsRow).Cells("MinRPrice12").Value.ToString), _
                      dgvPrice.Rows(intRsRow).Cells("MinRPrice12").Value.ToString, 0)
        MaxRPrice2 = IIf(IsNumeric(dgvPrice.Rows(intRsRow).Cells("MaxRPrice12").Value.ToString), _
                      dgvPrice.Rows(intRsRow).Cells("MaxRPrice12").Value.ToString, 0)

        ' Bounds are completed only when at least one quantity bound is set, so a row with all
        ' four counts at 0 keeps its price bounds as read. Example: MinNum2=2, MaxNum2=0, Price=50
        ' gives MaxNum2=16 and MaxPrice2=800. MinPrice2 becomes 50 only if it was 0, and it is set
        ' to Price, not MinNum2*Price.
        If MinNum2 > 0 Or MaxNum2 > 0 Or MinRNum2 > 0 Or MaxRNum2 > 0 Then
          If MinNum2 > 0 And MaxNum2 = 0 Then
            MaxNum2 = 16
            MaxPrice2 = 16 * Price
            If MinPrice2 = 0 Then MinPrice2 = Price
          End If

          ' The quoted-price range (R fields) follows the same defaults as the real-price range,
          ' but based on RPrice.
          If MinRNum2 > 0 And MaxRNum2 = 0 Then
            MaxRNum2 = 16
            MaxRPrice2 = 16 * RPrice
            If MinRPrice2 = 0 Then MinRPrice2 = RPrice
          End If

          ' This block cannot fire after the one above, because that one leaves MinNum2 > 0.
          ' Example: MinNum2=0, MaxNum2=10, Price=50 gives MinNum2=1 and MinPrice2=50, whatever
          ' MinPrice2 held before. MaxPrice2 becomes 800 (16*Price, not MaxNum2*Price) only if it
          ' was 0.
          If MinNum2 = 0 And MaxNum2 > 0 Then
            MinNum2 = 1
            MinPrice2 = 1 * Price
            If MaxPrice2 = 0 Then MaxPrice2 = 16 * Price
          End If

          If MinRNum2 = 0 And MaxRNum2 > 0 Then
            MinRNum2 = 1
            MinRPrice2 = 1 * RPrice
            If MaxRPrice2 = 0 Then MaxRPrice2 = 16 * RPrice
          End If
        End If


        strSQL = ""
        ' The hospital name from txtName prefixes every log entry written for this row.
        remark2 = txtName.Text
        ' IsHospitalP = 1 marks a row already stored for this hospital, which can be deleted or
        ' updated. Other rows are inserted only when the tooltip is "add". Any other tooltip
        ' leaves strSQL empty, so nothing runs for that row. The comparisons are case-sensitive.
        If dgvPrice.Rows(intRsRow).Cells("IsHospitalP").Value = 1 Then
          If dgvPrice.Rows(intRsRow).Cells("Operate").ToolTipText.ToString = "Delete" Then
            ' The key includes IsMaterial, so the same PID stored once as a product and once as a
            ' material is treated as two separate rows.
            strSQL = " Delete from Pvalue Where HID=" & HID & " and PID=" & ProductID & _
                     " and Isnull(IsMaterial,0) =" & dgvPrice.Rows(intRsRow).Cells("IsMaterial").Value
            '删除产品通用方法：SaveOperatLog
            SaveOperatLog("Hospital", "删除", remark2 & " 删除产品：" & ProductName, HID)
          Else
            ' Single quotes in the names are doubled before they are embedded. Numbers are
            ' concatenated with their default string form. IsMaterial is also in the WHERE clause,
            ' so setting it here leaves it unchanged.
            strSQL = " Update PValue set" & _
                     " PName='" & ProductName.Replace("'", "''") & _
                     "',POtherName='" & strOtherName.Replace("'", "''") & _
                     "',Price=" & Price & _
                     ",RPrice=" & RPrice & "," & _
                     " minNum=" & MinNum2 & _
                     ",minPrice=" & MinPrice2 & _
                     ",maxNum=" & MaxNum2 & _
                     ",maxPrice=" & MaxPrice2 & _
                       " ,minRNum=" & MinRNum2 & _
                      " ,minRPrice=" & MinRPrice2 & _
                      " ,maxRNum=" & MaxRNum2 & _
                      " ,maxRPrice=" & MaxRPrice2 & _
                      " ,IsMaterial=" & dgvPrice.Rows(intRsRow).Cells("IsMaterial").Value & _
                      " Where HID=" & HID & " And PID=" & ProductID & _
                      " and Isnull(IsMaterial,0) =" & dgvPrice.Rows(intRsRow).Cells("IsMaterial").Value

            saveOperatLog("Hospital", "修改", remark2 & " 产品名称：" & ProductName & " 实价：" & Price & " 报价 " & RPrice & " 实价价格区间：起始数量" & MinNum2 & ",起始价格" & MinPrice2 & "，上限数量" & MaxNum2 & "， 上限价格" & MaxPrice2 & _
                          " 报价价格区间：起始数量" & MinRNum2 & ",起始价格" & MinRPrice2 & "，上限数量" & MaxRNum2 & "， 上限价格" & MaxRPrice2, HID)
          End If
        Else
          If dgvPrice.Rows(intRsRow).Cells("Operate").ToolTipText.ToString = "add" Then
            ' Remark is always inserted as an empty string.
            strSQL = " Insert Into PValue(HID ,PID ,PName ," & _
                                        "POtherName ,Price,RPrice  ," & _
                                        " minNum ,minPrice ,maxNum ,maxPrice ,minRNum ,minRPrice ,maxRNum ,maxRPrice ,IsMaterial,Remark)  " & _
                     "VALUES (" & HID & "," & ProductID & ",'" & ProductName.Replace("'", "''") & "'" & _
                      ",'" & strOtherName.Replace("'", "''") & "'," & Price & ", " & RPrice & "," & MinNum2 & "," & MinPrice2 & ", " & MaxNum2 & "," & MaxPrice2 & "," & MinRNum2 & "," & MinRPrice2 & "," & MaxRNum2 & "," & MaxRPrice2 & "," & dgvPrice.Rows(intRsRow).Cells("IsMaterial").Value & ",'') "
            SaveOperatLog("Hospital", "添加", remark2 & " 产品名称：" & ProductName & " 实价：" & Price & " 报价 " & RPrice & " 实价价格区间：起始数量" & MinNum2 & ",起始价格" & MinPrice2 & "，上限数量" & MaxNum2 & "， 上限价格" & MaxPrice2 & _
                          " 报价价格区间：起始数量" & MinRNum2 & ",起始价格" & MinRPrice2 & "，上限数量" & MaxRNum2 & "， 上限价格" & MaxRPrice2, HID)
          End If
        End If

        ' Each row's statement runs right away, one call per row. intFlag records that at least
        ' one row produced SQL, which blocks the seeding step below.
        If strSQL.Trim() <> "" Then
          intFlag = 1
          UpdateDate(strSQL)
        End If
      End If
    Next

    ' Runs only in add mode when the grid produced nothing. It copies every Product with IsInvalid
    ' unset (IsMaterial 0) and every PJ row with IsMaterial=1 (IsMaterial 1) into PValue, with
    ' RPrice 0 and IsCard 0. Each copy is paired with an OperatLog insert, and all four statements
    ' go to UpdateDate as one batch.
    If intFlag = 0 And strOKind = "添加" Then
      strSQL = "Insert into PValue (HID,PName,Price,Type,RPrice,IsCard,PID,POtherName,IsMaterial) " & _
                        " Select " & HID & ",Name,Price,Type,0,0,ID,Name,0 from Product Where Isnull(IsInvalid,0)=0 "
      '添加 的同时需要记录日志
      strSQL &= "  insert into OperatLog (EName,Dept,InterFace,Kind,Content,OTime,HID) " & _
        " select '" & gUserName.Replace("'", "''") & "','" & gUserDept.Replace("'", "''") & "','Hospital','添加', '新建医院自动添加 产品名称:'+name+' 实价：'+ Cast(price as varchar(10)) +' 报价：0',getdate()," & HID & _
        "  from Product Where Isnull(IsInvalid,0)=0 "
      '添加 贵金属
      strSQL &= "Insert into PValue (HID,PName,Price,Type,RPrice,IsCard,PID,POtherName,IsMaterial) " & _
                        " Select " & HID & ",Name,Price,Type,0,0,ID,Name,1 from PJ Where Isnull(IsMaterial,0)=1 "
      '贵金属 日志
      strSQL &= "  insert into OperatLog (EName,Dept,InterFace,Kind,Content,OTime,HID) " & _
        " select '" & gUserName.Replace("'", "''") & "','" & gUserDept.Replace("'", "''") & "','Hospital','添加', '新建医院自动添加 贵金名称:'+name+' 实价：'+ Cast(price as varchar(10)) +' 报价：0',getdate()," & HID & _
        "  from PJ Where Isnull(IsMaterial,0)=1 "
      UpdateDate(strSQL)
    End If
    ' The result is 1 on every path, so it does not show whether anything was saved.
    Return 1
  End Function

  Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
    Dim dtResult As DataTable
    Dim strSQL As String
    Try
      dtResult = New DataTable
      strSQL = ""
      ' When the hospital name appears in mechanic.hname, the hospital row is only flagged
      ' IsExist=1 instead of deleted. Its Doctor and PValue rows are deleted in both cases, in the
      ' same batch.
      If HID > 0 Then
        dtResult = DataS("Select id from mechanic where hname='" & txtName.Text.Trim().Replace("'", "''") & "'")
        If dtResult.Rows.Count > 0 Then
          strSQL = " Update Hospital Set IsExist=1 Where ID=" & HID
        Else
          strSQL = " Delete From Hospital where ID=" & HID
        End If
        strSQL &= " Delete From Doctor Where HID=" & HID
        strSQL &= " Delete From PValue Where HID=" & HID
        If strSQL <> "" Then
          UpdateDate(strSQL)
        End If
      End If
      ' The log entry and success message run whether or not HID > 0.
      saveOperatLog("Hospital", "删除", "删除：" & txtName.Text, HID)
      showMSG("删除成功！", msgStyle.sysOK)
      ' HID is cleared before InitAll(0) so the form reloads with no hospital selected.
      HID = 0
      InitAll(0)
    Catch ex As Exception
      MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
      WriteErrLogFile("frmHospitalDef", "btnDelete_Click", Err.Description)
    End Try
  End Sub

  Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
    Try
      ' Clears the current hospital, tree selection and name before InitAll(1) prepares the form
      ' for a new entry.
      HID = 0
      trvHosList.SelectedNode = Nothing
      txtName.Text = ""
      InitAll(1)
    Catch ex As Exception
      MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
      WriteErrLogFile("frmHospitalDef", "btnNew_Click", Err.Description)
    End Try
  End Sub

  Private Sub cboProvince_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboProvince.SelectedIndexChanged
    Try
      ' Changing the province reloads the dependent city list. Changing the city reloads the
      ' county/district list.
      initCityInfo()
    Catch ex As Exception
      MsgBox(ex.Message)
    End Try

  End Sub



  Private Sub cboCity_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboCity.SelectedIndexChanged
    Try
      initXianOrQuInfo()
    Catch ex As Exception
      MsgBox(ex.Message)
    End Try
  End Sub


  ''' <summary>
  '''修改医院的数量合格率字段以及  费率；
  ''' </summary>
  ''' <param name="sender"></param>
  ''' <param name="e"></param>
  ''' <remarks></remarks>
  Private Sub Label3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label3.Click
    Try
      Dim SQLStr As String = ""
      Dim Rtn As Integer = 0
      Dim tab As New DataTable
      ' Among PValue rows sharing HID and PName, only the lowest ID is kept. Example: IDs 5 and 9
      ' with the same HID and PName leave 5 and delete 9.
      SQLStr = " delete pvalue  where exists ( select cc from (select hid,pname,min(ID) cc  from pvalue " & _
               "                                 group by Hid,pname  having count(pname)>1) aa " & _
               "                 Where aa.HID =PValue.HID and aa.PName =PValue.PName  and aa.cc<>PValue.ID ) "

      ' Non-material rows are relinked to Product by name and type, and material rows to PJ by
      ' name. The delete of rows still lacking a PID runs after both relinks, so rows matched by
      ' name survive.
      SQLStr &= "  update Pv set pv.PID=p.ID,pv.IsMaterial=0 " & _
                        " from pvalue pv join Product p on pv.PName=p.Name and P.Type=pv.type " & _
                        " where Isnull(PV.PID, 0) <> p.ID and isnull(IsMaterial,0)=0 "

      SQLStr &= " update Pv set pv.PID=p.ID,pv.IsMaterial=1 " & _
                    " from pvalue pv join PJ p on pv.PName=p.Name and Isnull(p.IsMaterial,0) =1 " & _
                    " where Isnull(pv.PID,0)<>p.ID "

      SQLStr &= " delete from Pvalue  " & _
                " where Isnull(PID,0)=0 "

      ' A blank POtherName is filled from PName.
      SQLStr &= " update PValue set POtherName =PName where Isnull(POtherName,'') =''  "

      ' These lookups run now, before the batch executes. A positive result from GetFirstRecord
      ' counts as already present, so only missing PayKind values are appended as DataDictionary
      ' inserts.
      tab = DataS("select distinct PayKind  from Hospital where ISNULL(PayKind,'')<>''")
      If tab.Rows.Count > 0 Then
        For Rtn = 0 To tab.Rows.Count - 1
          If GetFirstRecord("Select ID from DataDictionary Where DataKind='结算类型' and DataRemark='" & tab.Rows(Rtn).Item(0).ToString().Replace("'", "''") & "' ", 1, 0) > 0 Then
          Else
            SQLStr += " Insert Into DataDictionary (DataKind ,DataRemark ) Values('结算类型','" & tab.Rows(Rtn).Item(0).ToString().Replace("'", "''") & "') "
          End If
        Next
      End If

      ' Missing CusKind values are added the same way, under '客户类型'.
      tab = DataS("select distinct CusKind  from Hospital where ISNULL(CusKind,'')<>''")
      If tab.Rows.Count > 0 Then
        For Rtn = 0 To tab.Rows.Count - 1
          If GetFirstRecord("Select ID from DataDictionary Where DataKind='客户类型' and DataRemark='" & tab.Rows(Rtn).Item(0).ToString().Replace("'", "''") & "' ", 1, 0) > 0 Then
          Else
            SQLStr += " Insert Into DataDictionary (DataKind ,DataRemark ) Values('客户类型','" & tab.Rows(Rtn).Item(0).ToString().Replace("'", "''") & "') "
          End If
        Next
      End If



      ' DeductPercent is set to the ID of the defArea row whose province, city and district match
      ' the hospital.
      SQLStr += " update h set h.DeductPercent=D.ID " & _
                " from hospital h join defArea d on h.Area=d.Province and H.City=D.City and h.County=d.District " & _
                " where cast(h.DeductPercent as int)<>D.ID "

      ' Rtn is reused to hold UpdateDate's result, which the message reports as a row count.
      Rtn = UpdateDate(SQLStr)
      showMSG("执行结果为：" & Rtn & "行", msgStyle.sysOK)
    Catch ex As Exception
      MsgBox(ex.Message)
    End Try
  End Sub

  Private Sub btnDefine_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDefine.Click
    ' The dialog is modal, so base data is reloaded only after it closes.
    frmSystemData.ShowDialog()
    IntiBaseDefData()

  End Sub

  Private Sub tsmiModify_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiModify.Click
    Try
      Dim frmD As New frmArea()

      frmD.ShowDialog()
      ' exampleArea is read after the dialog closes. If any of its three parts is Nothing, nothing
      ' is changed.
      Dim exAear As frmArea.Area = frmD.exampleArea
      If IsNothing(exAear.XianOrQu) = True Or IsNothing(exAear.City) = True Or IsNothing(exAear.Province) = True Then
        Return
      End If
      Dim strSQL As String = ""
      ' The WHERE clause depends on the node's depth. A node with a grandparent matches on
      ' province, city and county taken from its own text and its ancestors' texts. Any other node
      ' named "其它" matches hospitals with an empty Area. Every remaining node matches Area to its
      ' own text.
      If trvHosList.SelectedNode.Parent IsNot Nothing AndAlso trvHosList.SelectedNode.Parent.Parent IsNot Nothing Then
        strSQL = "Update Hospital Set Area='" & exAear.Province.Replace("'", "''") & "' " & _
                 ",City='" & exAear.City.Replace("'", "''") & "'," & _
                 "County='" & exAear.XianOrQu.Replace("'", "''") & "' " & _
                 "Where Area='" & trvHosList.SelectedNode.Parent.Parent.Text.Replace("'", "''") & "' and City='" & trvHosList.SelectedNode.Parent.Text.Replace("'", "''") & _
                 "' and County='" & trvHosList.SelectedNode.Text.Replace("'", "''") & "' "
      Else
        If trvHosList.SelectedNode.Text = "其它" Then
          strSQL = "Update Hospital Set Area='" & exAear.Province.Replace("'", "''") & "' " & _
                   ",City='" & exAear.City.Replace("'", "''") & "'," & _
                    "County='" & exAear.XianOrQu.Replace("'", "''") & "' " & _
                   "Where Isnull(Area,'')=''"
        Else
          strSQL = "Update Hospital Set Area='" & exAear.Province.Replace("'", "''") & "' " & _
                  ",City='" & exAear.City.Replace("'", "''") & "'," & _
                   "County='" & exAear.XianOrQu.Replace("'", "''") & "' " & _
                  "Where Area='" & trvHosList.SelectedNode.Text.Replace("'", "''") & _
                  "'"
        End If

      End If
      If strSQL.Trim() <> "" Then
        UpdateDate(strSQL)
        showMSG("变更成功！", msgStyle.sysOK)
        ' The tree is rebuilt after the update so the moved hospitals appear under their new
        ' nodes.
        SetTreeNode(trvHosList, "", "")
      End If
    Catch ex As Exception
      MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
      WriteErrLogFile("frmHospitalDef", "tsmiModify_Click", Err.Description)
    End Try
  End Sub

  Private Sub trvHosList_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles trvHosList.KeyUp

  End Sub
End Class
