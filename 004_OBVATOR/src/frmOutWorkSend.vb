' Drives a form that sends dental work orders out to a partner company for processing. Picking a
' company in lstCompany fills dgvMechanicList with orders that have NeedSend = 0, no unfinished
' OutWorkSend row and at least one product the company handles, and fills dgvOutWorkList with
' per-product counts. Ticking an order adds its products, and any half-products linked to them, as
' nodes in trvHalfPro. Saving walks the ticked orders and writes one OutWorkSend header per order,
' then one OutWorkSendDetail row per ticked product or half-product, then the price total onto the
' header. intNodeCount is shared by the tree-building handler and the code that clears the tree,
' and must equal the top-level node count whenever nodes are added.
Imports BusinessLogic.common
Imports BusinessLogic.Mechanic
Imports DentalLibrary
Public Class frmOutWorkSend
    '记录trvHalfPro当前节点的数量
    Private intNodeCount As Integer = 0
    ''' <summary>
    ''' Preloads the product summary for the first company only; the order grid stays empty until a
    ''' company is clicked.
    ''' </summary>
    Private Sub frmOutWorkSend_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        On Error GoTo errHandler
        ' Dividing the spare height by 4 places the form a quarter of the way down sizePForm, and
        ' the width is centered. For example, a height of 800 and a form height of 400 give Top =
        ' 100.
        Me.Top = (sizePForm.Height - Me.Height) / 4
        Me.Left = (sizePForm.Width - Me.Width) / 2


        Call getCompanyList()
        If lstCompany.Items.Count > 0 Then
            ' Items(0)(1) reads the second column of the first list item, which is ID given the
            ' column order in getCompanyList's select.
            Call getProList(lstCompany.Items(0)(1))
        End If
        Call modGlobalFunction.GetImage(dgvMechanicList, dgvMechanicList.Columns("牙位").Index)
        Exit Sub
' Every handler in this form reports the error number, source and description, then logs it under
' the form and method name; the remaining steps of that method are skipped.
errHandler:
        MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" + Err.Description())
        WriteErrLogFile("frmOutWorkSend", "frmOutWorkSend_Load", Err.Description)
    End Sub
    Private Sub frmOutWorkSend_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        On Error GoTo errHandler
        ' Clearing the shared blnOutWorkSend flag is the only work done on close.
        blnOutWorkSend = False

        Exit Sub
errHandler:
        MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" + Err.Description())
        WriteErrLogFile("frmOutWorkSend", "frmOutWorkSend_FormClosed", Err.Description)
    End Sub
    ''' <summary>
    ''' Summarises, per product kind and name, how many detail rows of still-unsent orders match
    ''' products offered by the given company. For example, two pending orders with 3 and 2 detail
    ''' rows of the same tooth kind give 5.
    ''' </summary>
    Private Sub getProList(ByVal intCompanyID As Integer)
        Dim sql As String = ""
        Dim rst As New DataTable
        sql = "select oo.Kind '大类' ,oo.Name '义齿产品',SUM(num) '数量' " & _
              " from  (Select  md.ToothKind ,COUNT(md.ID) Num   " & _
              vbTab & vbTab & "from Mechanic m join MDetail md on m.ID =md.MID  " & _
              vbTab & vbTab & "  " & vbTab & vbTab & "Where NeedSend =0      "
        ' NOT EXISTS drops orders that have an OutWorkSend row with Finished = 0, so an order that
        ' is out and not yet back is not counted again. The company is applied only through the
        ' join on product name.
        sql = sql & " And not exists ( Select ID from OutWorkSend where m.ID=OutWorkSend.MID and OutWorkSend .Finished=0) " & _
              vbTab & vbTab & "  " & vbTab & vbTab & "group by   md.ToothKind " & _
            " ) aa " & _
           "   join ( Select p.Name,owc.ID,daysNUM,p.Kind     " & _
                 " from OutWorkCompanyPro owc" & _
           "    join Product p on owc.proid=p.ID where owc.CompanyID =" & intCompanyID & ") oo  " & _
           "  on oo.Name =aa.ToothKind  " & _
           " group by oo.Kind ,oo.Name "
        rst = DataS(sql)
        ' DataSource is cleared before rebinding so the grid drops the previous table's rows and
        ' columns.
        dgvOutWorkList.DataSource = Nothing
        dgvOutWorkList.DataSource = rst
    End Sub
    '获取合作单位
    Private Sub getCompanyList()
        g_f_FillListBox(DataS("select distinct companyname,ID from OutWorkCompany where Isnull(IsDelete,0)=0"), lstCompany, "companyname", "ID")
    End Sub
    ''' <summary>
    ''' Lists orders that can go to the given company and decorates each grid row with a
    ''' tooth-position image and product names limited to that company's products.
    ''' </summary>
    Private Sub getMechanicList(ByVal intCompanyID As Integer)
        Dim i As Integer = 0
        Dim str As String = ""
        Dim str2 As String = ""
        Dim rst As New DataTable
        ' Inner query aa groups detail rows per order and tooth kind. The join keeps only kinds
        ' the company offers. The outer grouping sums SumPrice over those kinds and sets
        ' ReturnDate to today plus the largest daysNUM; for example, products with 5 and 7 days
        ' give today + 7.
        Dim sql As String
        '查询没有送出过的单子
        sql = "select * from (" & _
                    " select FactureNo  ,HName  ,AcceptDate ,DeliverDate " & _
                 " ,  DATEADD(DAY, max(daysNUM),GETDATE()) ReturnDate," & _
                 " sum(SumPrice) SumPrice ,aa.MID" & _
              " from ( Select M.FactureNo, M.HName,m.AcceptDate ,m.DeliverDate ," & vbTab & vbTab & "md.ToothKind ,COUNT(md.ID) Num,SUM(Price) SumPrice,m.ID MID " & _
              vbTab & vbTab & "from Mechanic m join MDetail md on m.ID =md.MID  " & _
              vbTab & vbTab & "where NeedSend =0" & _
              vbTab & vbTab & "group by M.FactureNo, M.HName,m.AcceptDate ,m.DeliverDate , md.ToothKind,m.ID ) aa " & _
             " join ( Select p.Name,owc.ID,daysNUM    " & _
                 " from OutWorkCompanyPro owc" & _
           "    join Product p on owc.proid=p.ID where owc.CompanyID =" & intCompanyID & ") oo " & _
           " on oo.Name =aa.ToothKind  " & _
           " group by  FactureNo  ,HName  ,AcceptDate ,DeliverDate  , MID" & _
           " ) M1 where not exists ( Select ID from OutWorkSend where M1.MID=OutWorkSend.MID  and OutWorkSend .Finished=0) "
        rst = DataS(sql)

        ' The loop below assumes grid row i is rst row i.
        Call g_f_FillDGV(rst, dgvMechanicList, 7, -1, -1, 1)
        Application.DoEvents()
        dgvMechanicList.Columns("牙位").Width = 150
        ' str2 is an extra WHERE fragment passed to MPos and MtoothKind so they only see tooth
        ' kinds matching this company's products.
        str2 = " and exists ( select owc.ID from OutWorkCompanyPro owc join Product p on owc.proid=p.ID where owc.CompanyID =" & intCompanyID & " And ToothKind =p.Name)  "
        For i = 0 To rst.Rows.Count - 1
            dgvMechanicList.Rows(i).Height = 40
            str = MPos(rst.Rows(i)("MID"), str2)
            ' MPos returns comma-separated positions, which are turned into "/"-separated text
            ' before getToothPositionBmp renders the 牙位 image.
            dgvMechanicList.Rows(i).Cells("牙位").Value = New DentalLibrary.print.ToothPosition().getToothPositionBmp(str.Replace(",", "/"))
            dgvMechanicList.Rows(i).Cells("产品名称").Value = MtoothKind(rst.Rows(i)("MID"), str2)
        Next
        Call modGlobalFunction.GetImage(dgvMechanicList, dgvMechanicList.Columns("牙位").Index)
    End Sub
    ''' <summary>
    ''' Creates one OutWorkSend header per ticked order that has something ticked in trvHalfPro. It
    ''' then adds one OutWorkSendDetail row per ticked product or half-product, and finally writes
    ''' the summed price onto the header.
    ''' </summary>
    Private Sub saveMechanic()
        Dim i As Integer = 0
        Dim j As Integer = 0
        Dim k As Integer = 0
        Dim m As Integer
        Dim a As Integer = 0
        Dim b As Integer = 0
        Dim c As Integer = 0
        Dim d As Integer = 0
        Dim e As Integer = 0
        Dim f As Integer = 0
        Dim str As String = ""
        Dim intCompanyID As Integer
        Dim alMid As New ArrayList
        Dim str1 As String = ""
        Dim str2 As String = ""
        Dim tn As TreeNode
        Dim rst As New DataTable
        Dim sumPrice As Decimal = 0
        Dim rate As Decimal
        Dim strToothKind As String = ""
        Dim strPos As String = ""
        Dim blnFind As Integer = 0
        If lstCompany.SelectedIndex < 0 Then Exit Sub
        intCompanyID = lstCompany.Items(lstCompany.SelectedIndex)(1)
        For i = 0 To dgvMechanicList.Rows.Count - 1
            If IsNothing(dgvMechanicList.Rows(i).Cells("MID").Value) Then Continue For
            If IsDBNull(dgvMechanicList.Rows(i).Cells("MID").Value) Then Continue For
            If dgvMechanicList.Rows(i).Cells("chk").FormattedValue = False Then Continue For
            ' alMid ensures an order listed in two rows still gets only one header.
            If alMid.IndexOf(dgvMechanicList.Rows(i).Cells("MID").Value) >= 0 Then Continue For '重复的单子
            alMid.Add(dgvMechanicList.Rows(i).Cells("MID").Value)
            str2 = " and exists ( select owc.ID from OutWorkCompanyPro owc join Product p on owc.proid=p.ID where owc.CompanyID =" & lstCompany.Items(lstCompany.SelectedIndex)(1) & " And ToothKind =p.Name)  "
            ' Returns one row per tooth kind of the order that the company handles: product ID,
            ' name and detail-row count, used below as columns 0, 1 and 2.
            str1 = "select Product.ID,Product.Name,a.Num from Product,(select ToothKind,Count(ToothKind) Num from MDetail where MID=" & dgvMechanicList.Rows(i).Cells("MID").Value & str2 & " group by ToothKind) a where a.ToothKind=Product.Name"
            rst = DataS(str1)
            blnFind = 0
            ' blnFind becomes 1 when any product of the order has its node, or one of its child
            ' nodes, checked. The Exit For at 131 leaves only the node loop, but blnFind stays 1.
            For j = 0 To rst.Rows.Count - 1
                For Each tn In trvHalfPro.Nodes
                    If rst.Rows(j)(1) = tn.Text Then
                        If tn.Checked Then
                            blnFind = 1
                            Exit For
                        Else
                            For k = 0 To tn.Nodes.Count - 1
                                If tn.Nodes(k).Checked Then
                                    blnFind = 1
                                    Exit For
                                End If
                            Next
                        End If
                    End If
                Next
            Next
            ' An order with nothing ticked in the tree gets no header, no saveOne call and no
            ' details.
            If blnFind = 0 Then Continue For
            ' str keeps the last header insert; after the loop, a non-empty str is the only
            ' success test. Finished = 0 is what the NOT EXISTS filters in the list queries look
            ' for.
            str = " Insert Into OutWorkSend (CompanyID,MID,OutDate,PlanDate,Finished,IsComplete,OutOperateId) " & _
                    " Values (" & intCompanyID & "," & dgvMechanicList.Rows(i).Cells("MID").Value & ",getdate(),'" & dgvMechanicList.Rows(i).Cells("计划返回日期").Value & "',0,1," & gUserDID & ") "
            ' saveOne runs before the header insert, so it has already run if executeSQL then
            ' fails.
            Call saveOne(dgvMechanicList.Rows(i).Cells("MID").Value, gUserDept, gUserName, gUserName, Now, Now, "外加工送出", "", -1, -1, 1, -1, 0, 0, "外加工送出", 0, "", 1, "")
            executeSQL(str)

            ' m is the newest OutWorkSend ID for this MID, taken as the row just inserted. Every
            ' detail row and the final SumPrice update point at it.
            m = GetFirstRecord("select top 1 ID from OutWorkSend where OutWorkSend.MID=" & dgvMechanicList.Rows(i).Cells("MID").Value & " order by ID desc", 1, 0)
            ' Each product row is matched to a top-level node by text. A checked node prices the
            ' whole product from OutWorkCompanyPro, while an unchecked node prices each checked
            ' child from OutWorkHalfPro.
            For k = 0 To rst.Rows.Count - 1
                For Each tn In trvHalfPro.Nodes
                    If rst.Rows(k)(1) = tn.Text Then '选中要外送的产品
                        If tn.Checked Then
                            rate = GetFirstRecord("select top 1 Price from OutWorkCompanyPro where OutWorkCompanyPro.ProID=" & tn.Tag & " and OutWorkCompanyPro.CompanyID=" & lstCompany.Items(lstCompany.SelectedIndex)(1) & "", 1, 0)
                            ' sumPrice adds rate times count; for example, a rate of 120 and a
                            ' count of 3 add 360.
                            sumPrice += rate * rst.Rows(k)(2)
                            strToothKind = " and exists ( select owc.ID from OutWorkCompanyPro owc join Product p on owc.proid=p.ID where owc.CompanyID =" & lstCompany.Items(lstCompany.SelectedIndex)(1) & " And ToothKind =p.Name) and ToothKind='" & SqlText(rst.Rows(k)(1)) & "'"
                            ' strPos holds positions for this tooth kind only, because
                            ' strToothKind adds a ToothKind filter.
                            strPos = MPos(dgvMechanicList.Rows(i).Cells("MID").Value, strToothKind)
                            ' e and f are reset per product so values from an earlier product do
                            ' not carry over.
                            e = 0
                            f = 0
                            ' intJ is raised by 2 in the body plus 1 by Next, so each pass reads
                            ' one position every three characters. For "11,52,60", indices 0, 3
                            ' and 6 are read: "5" followed by "2" gives e = 9, and "6" followed by
                            ' "0" gives f = 0. A later match overwrites an earlier one.
                            For intJ As Integer = 0 To strPos.Length - 1
                                If strPos.Substring(intJ, 1) = "5" Then
                                    If strPos.Substring(intJ + 1, 1) = "0" Then
                                        e = 0
                                    Else
                                        e = 9
                                    End If
                                End If
                                If strPos.Substring(intJ, 1) = "6" Then
                                    If strPos.Substring(intJ + 1, 1) = "0" Then
                                        f = 0
                                    Else
                                        f = 9
                                    End If
                                End If
                                intJ = intJ + 2
                            Next
                            ' a to d come from the scalar functions dbo.getPosA to dbo.getPosD for
                            ' this order and tooth kind, and are stored as ProPosA to ProPosD.
                            a = GetFirstRecord("select dbo.getPosA(" & dgvMechanicList.Rows(i).Cells("MID").Value & ",'" & SqlText(rst.Rows(k)(1)) & "')", 1, 0)
                            b = GetFirstRecord("select dbo.getPosB(" & dgvMechanicList.Rows(i).Cells("MID").Value & ",'" & SqlText(rst.Rows(k)(1)) & "')", 1, 0)
                            c = GetFirstRecord("select dbo.getPosC(" & dgvMechanicList.Rows(i).Cells("MID").Value & ",'" & SqlText(rst.Rows(k)(1)) & "')", 1, 0)
                            d = GetFirstRecord("select dbo.getPosD(" & dgvMechanicList.Rows(i).Cells("MID").Value & ",'" & SqlText(rst.Rows(k)(1)) & "')", 1, 0)
                            ' ProKind 1 here and 0 in the half-product branch record which price
                            ' table Price came from. ProID is the node's Tag, the product ID.
                            executeSQL("insert into OutWorkSendDetail(OutWorkSendID,ProID,ProNum,ProPosA,ProPosB,ProPosC,ProPosD,ProPosUp,ProPosDown,Price,ProKind)" & _
                                        " Values(" & m & "," & tn.Tag & "," & rst.Rows(k)(2) & "," & a & "," & b & "," & c & "," & d & "," & e & "," & f & "," & rate & ",1)")
                        Else '选中半成品
                            ' Each checked child gets its own detail row with the product's count
                            ' and positions. trvHalfPro_AfterCheck normally leaves at most one
                            ' child checked.
                            For l As Integer = 0 To tn.Nodes.Count - 1
                                If tn.Nodes(l).Checked Then
                                    ' The child's Tag is the OutWorkHalfPro ID stored when the
                                    ' tree was built.
                                    rate = GetFirstRecord("select top 1 Price from OutWorkHalfPro where OutWorkHalfPro.Id=" & tn.Nodes(l).Tag & "", 1, 0)
                                    sumPrice += rate * rst.Rows(k)(2)
                                    strToothKind = " and exists ( select owc.ID from OutWorkCompanyPro owc join Product p on owc.proid=p.ID where owc.CompanyID =" & lstCompany.Items(lstCompany.SelectedIndex)(1) & " And ToothKind =p.Name) and ToothKind='" & SqlText(rst.Rows(k)(1)) & "'"
                                    strPos = MPos(dgvMechanicList.Rows(i).Cells("MID").Value, strToothKind)
                                    e = 0
                                    f = 0
                                    For intJ As Integer = 0 To strPos.Length - 1
                                        If strPos.Substring(intJ, 1) = "5" Then
                                            If strPos.Substring(intJ + 1, 1) = "0" Then
                                                e = 0
                                            Else
                                                e = 9
                                            End If
                                        End If
                                        If strPos.Substring(intJ, 1) = "6" Then
                                            If strPos.Substring(intJ + 1, 1) = "0" Then
                                                f = 0
                                            Else
                                                f = 9
                                            End If
                                        End If
                                        intJ = intJ + 2
                                    Next
                                    a = GetFirstRecord("select dbo.getPosA(" & dgvMechanicList.Rows(i).Cells("MID").Value & ",'" & SqlText(rst.Rows(k)(1)) & "')", 1, 0)
                                    b = GetFirstRecord("select dbo.getPosB(" & dgvMechanicList.Rows(i).Cells("MID").Value & ",'" & SqlText(rst.Rows(k)(1)) & "')", 1, 0)
                                    c = GetFirstRecord("select dbo.getPosC(" & dgvMechanicList.Rows(i).Cells("MID").Value & ",'" & SqlText(rst.Rows(k)(1)) & "')", 1, 0)
                                    d = GetFirstRecord("select dbo.getPosD(" & dgvMechanicList.Rows(i).Cells("MID").Value & ",'" & SqlText(rst.Rows(k)(1)) & "')", 1, 0)
                                    executeSQL("insert into OutWorkSendDetail(OutWorkSendID,ProID,ProNum,ProPosA,ProPosB,ProPosC,ProPosD,ProPosUp,ProPosDown,Price,ProKind)" & _
                                                " Values(" & m & "," & tn.Nodes(l).Tag & "," & rst.Rows(k)(2) & "," & a & "," & b & "," & c & "," & d & "," & e & "," & f & "," & rate & ",0)")
                                End If
                            Next
                        End If
                    End If
                Next
            Next
            ' The header total is written after all its details, and then reset so the next order
            ' starts at zero.
            executeSQL("Update OutWorkSend Set SumPrice=" & sumPrice & " where ID=" & m & "")
            sumPrice = 0
        Next
        ' Clearing the tree here is why cmdSave_Click sets intNodeCount afterwards. The grid rows
        ' are cleared rather than reloaded.
        If str.Trim <> "" Then
            Call showMSG("保存成功！", msgStyle.sysOK)
            dgvMechanicList.Rows.Clear()
            trvHalfPro.Nodes.Clear()
            Call modGlobalFunction.GetImage(dgvMechanicList, dgvMechanicList.Columns("牙位").Index)

        End If
    End Sub
    Private Function SqlText(ByVal value As Object) As String
        ' Doubling apostrophes lets a name sit inside a single-quoted SQL literal;
        ' Convert.ToString turns Nothing into an empty string.
        Return Convert.ToString(value).Replace("'", "''")
    End Function
    Private Sub waitstart()
        Me.Cursor = Cursors.WaitCursor
        ' RunWorkerAsync raises InvalidOperationException if the worker is still busy from an
        ' earlier call.
        Me.BackgroundWorker1.RunWorkerAsync()
    End Sub
    Private Sub waitend()
        ' CancelAsync only requests cancellation; the cursor is restored without waiting for the
        ' worker.
        Me.BackgroundWorker1.CancelAsync()
        Me.Cursor = Cursors.Default
    End Sub
    '单位选择事件
    Private Sub lstCompany_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstCompany.Click
        On Error GoTo errHandler
        If lstCompany.SelectedIndex < 0 Then Exit Sub
        Dim lstCount As Integer
        ' The index is saved here and set again at the end, after the DoEvents calls and grid
        ' reloads.
        lstCount = lstCompany.SelectedIndex
        ' The tree is cleared and intNodeCount reset together, since node indexing relies on
        ' intNodeCount matching the node count.
        trvHalfPro.Nodes.Clear()
        intNodeCount = 0
        waitstart()
        Application.DoEvents()
        ' Both grids are reloaded for the chosen company, with the order list first.
        getMechanicList(lstCompany.Items(lstCompany.SelectedIndex)(1))
        getProList(lstCompany.Items(lstCompany.SelectedIndex)(1))
        Application.DoEvents()
        waitend()
        lstCompany.SelectedIndex = lstCount

        Exit Sub
errHandler:
        MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" + Err.Description())
        WriteErrLogFile("frmOutWorkSend", "lstCompany_Click", Err.Description)
    End Sub
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        On Error GoTo errHandler
        ' saveMechanic returns quietly when no company is selected or nothing is ticked; the
        ' summary below is refreshed either way.
        Call saveMechanic()
        ' Refreshes the product summary for the selected company, or the first one if none is
        ' selected.
        If lstCompany.SelectedIndex >= 0 Then
            Call getProList(lstCompany.Items(lstCompany.SelectedIndex)(1))
        Else
            Call getProList(lstCompany.Items(0)(1))
        End If
        ' saveMechanic clears the tree on success, so intNodeCount is set to match the tree's node
        ' count.
        intNodeCount = trvHalfPro.Nodes.Count
        Exit Sub
errHandler:
        MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" + Err.Description())
        WriteErrLogFile("frmOutWorkSend", "cmdSave_Click", Err.Description)
    End Sub
    Private Sub dgvMechanicList_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvMechanicList.CellContentClick
        On Error GoTo errHandler
        ' The MID is read from CurrentRow, not e.RowIndex, so txtFactureNo_KeyDown moves
        ' CurrentCell before calling this handler.
        If IsNothing(dgvMechanicList.CurrentRow.Cells("MID").Value) Then Exit Sub
        If e.ColumnIndex = 0 And e.RowIndex <> (-1) Then
            '查出该单子产品可以外送的产品列表
            Dim rst As New DataTable
            Dim strProSQL As String = ""
            Dim rstHalf As New DataTable
            Dim tn As TreeNode
            Dim str1 As String = ""
            Dim i As Integer = 0
            Dim i_Break As Integer = 0
            Dim k As Integer
            str1 = " and exists ( select owc.ID from OutWorkCompanyPro owc join Product p on owc.proid=p.ID where owc.CompanyID =" & lstCompany.Items(lstCompany.SelectedIndex)(1) & " And ToothKind =p.Name)  "
            ' EditedFormattedValue is read because, during a content click, the checkbox's new
            ' state is not yet committed to Value. Unticking adds nothing and removes no nodes.
            If CBool(dgvMechanicList.Rows(e.RowIndex).Cells(0).EditedFormattedValue.ToString()) Then '判断是否选中
                strProSQL = "select Product.ID,Product.Name from Product,(select distinct ToothKind from MDetail where MID=" & dgvMechanicList.CurrentRow.Cells("MID").Value & str1 & ") a where a.ToothKind=Product.Name"
                rst = DataS(strProSQL)
                For i = 0 To rst.Rows.Count - 1
                    i_Break = 0
                    ' A product already in the tree from another ticked order is skipped, so each
                    ' product name appears once at the top level.
                    For Each tn In trvHalfPro.Nodes
                        If rst.Rows(i)(1) = tn.Text Then
                            i_Break = 1
                            Exit For
                        End If
                    Next
                    If i_Break = 0 Then
                        ' Half-products linked to the product through OutWorkHalfAndPro are read
                        ' here, with name in column 0 and ID in column 1.
                        rstHalf = DataS("select OutWorkHalfPro.HalfPro,OutWorkHalfPro.ID from OutWorkHalfPro,OutWorkHalfAndPro where OutWorkHalfPro.ID=OutWorkHalfAndPro.HalfProID and OutWorkHalfAndPro.ProID=" & rst.Rows(i)(0) & " ")
                        If rstHalf.Rows.Count > 0 Then
                            trvHalfPro.Nodes.Add(rst.Rows(i)(1))
                            ' Nodes(intNodeCount) addresses the node just added, which only holds
                            ' while intNodeCount equals the top-level node count before the add.
                            trvHalfPro.Nodes(intNodeCount).Tag = rst.Rows(i)(0)
                            ' The new product node starts checked, so the whole product is chosen
                            ' by default; its children are added afterwards and start unchecked.
                            trvHalfPro.Nodes(intNodeCount).Checked = True
                            For k = 0 To rstHalf.Rows.Count - 1
                                trvHalfPro.Nodes(intNodeCount).Nodes.Add(rstHalf.Rows(k)(0))
                                trvHalfPro.Nodes(intNodeCount).Nodes(k).Tag = rstHalf.Rows(k)(1)
                            Next
                            intNodeCount = intNodeCount + 1
                        Else
                            trvHalfPro.Nodes.Add(rst.Rows(i)(1))
                            trvHalfPro.Nodes(intNodeCount).Tag = rst.Rows(i)(0)
                            trvHalfPro.Nodes(intNodeCount).Checked = True
                            intNodeCount = intNodeCount + 1
                        End If
                    End If
                Next
            End If
            trvHalfPro.ExpandAll()

        End If
        Exit Sub
errHandler:
        MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" + Err.Description())
        WriteErrLogFile("frmOutWorkSend", "dgvMechanicList_CellContentClick", Err.Description)
    End Sub
    ''' <summary>
    ''' Keeps at most one choice per product: either the top-level node or one of its children.
    ''' </summary>
    Private Sub trvHalfPro_AfterCheck(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles trvHalfPro.AfterCheck
        On Error GoTo errHandler
        Dim i As Integer
        If e.Node.Level = 0 Then
            If e.Node.Checked Then
                For i = 0 To e.Node.Nodes.Count - 1
                    ' Each assignment fires AfterCheck again for that child, but with Checked =
                    ' False it does nothing, so the calls do not cascade.
                    e.Node.Nodes(i).Checked = False
                Next
            End If
        Else
            If e.Node.Checked = True Then
                e.Node.Parent.Checked = False
                For i = 0 To e.Node.Parent.Nodes.Count - 1
                    ' Siblings are compared by text, so a sibling with the same text as the
                    ' checked child keeps its state.
                    If e.Node.Parent.Nodes(i).Text <> e.Node.Text Then
                        e.Node.Parent.Nodes(i).Checked = False
                    End If

                Next
            End If
        End If
        Exit Sub
errHandler:
        MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" + Err.Description())
        WriteErrLogFile("frmOutWorkSend", "trvHalfPro_AfterCheck", Err.Description)
    End Sub
    Private Sub txtFactureNo_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtFactureNo.KeyDown
        Dim i As Integer
        On Error GoTo errHandler
        If e.KeyCode <> Keys.Enter Then Exit Sub
        If Me.txtFactureNo.Text.Trim = "" Then Exit Sub
        ' The loop stops at Count - 2 and leaves out the last grid row.
        For i = 0 To Me.dgvMechanicList.Rows.Count - 2
            If IsDBNull(dgvMechanicList.Rows(i).Cells("订单号")) Or IsNothing(dgvMechanicList.Rows(i).Cells("订单号")) Then

            Else
                If dgvMechanicList.Rows(i).Cells("订单号").Value = Me.txtFactureNo.Text.Trim Then
                    If Not CBool(dgvMechanicList.Rows(i).Cells("chk").EditedFormattedValue.ToString()) Then

                        dgvMechanicList.Rows(i).Cells("chk").Value = True
                        ' CurrentCell is moved to row i first because the click handler reads MID
                        ' from CurrentRow.
                        dgvMechanicList.CurrentCell = dgvMechanicList.Rows(i).Cells("chk")
                        ' Calling the click handler directly builds the tree nodes as a real
                        ' checkbox click would.
                        dgvMechanicList_CellContentClick(dgvMechanicList, New DataGridViewCellEventArgs(dgvMechanicList.Columns("chk").Index, i))
                        txtFactureNo.SelectAll()
                        Exit For
                    End If
                End If
            End If
        Next
        ' i reaches Count - 1 only when the loop finishes without Exit For. With 6 rows, rows 0 to
        ' 4 are checked and i ends at 5. The message also appears when the matching order was
        ' already ticked, but not for an empty grid, where i stays 0.
        If i = Me.dgvMechanicList.Rows.Count - 1 Then MsgBox("该订单号不能外送到当前选择的合作单位")
        Exit Sub
errHandler:
        MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" + Err.Description())
        WriteErrLogFile("frmOutWorkSend", "txtFactureNo_KeyDown", Err.Description)
    End Sub
End Class
