''' <summary>
''' Lists sent shipments (SendInfo rows with issend=1, joined through SendDetail to Mechanic orders)
''' for a date range and filters, shows the orders of a clicked shipment, writes grid edits back,
''' exports to Excel and undoes shipments. getQueryConditions turns the filter controls into a WHERE
''' clause that both Search and selectItems use. CellEndEdit records edited dgvTotal row indexes in
''' lstEdit, and SaveAll reads that list, so any code that removes or reorders dgvTotal rows must
''' keep lstEdit in step. IsShowPrice is set during Load and decides whether the amount and price
''' columns of both grid queries hold real sums or a literal 0.
''' </summary>
Public Class frmSendInfo
    ''' <summary>
    ''' 0 puts a literal 0 in place of every price and amount expression, so those columns still
    ''' exist but show nothing useful. Load sets it to 1 when the permission character at position
    ''' 28 is 1.
    ''' </summary>
    Dim IsShowPrice As Integer = 0
    ''' <summary>
    ''' Row indexes of dgvTotal edited since the last search or save, each held once. Search and
    ''' SaveAll clear it, and the two undo handlers take indexes out of it.
    ''' </summary>
    Dim lstEdit As New ArrayList
    ''' <summary>
    ''' The result always starts with " Where ". selectItems relies on that prefix and swaps it for
    ''' " And " so the text can follow its own join predicate.
    ''' </summary>
    Private Function getQueryConditions() As String
        Dim strSearch As String = ""
        Dim timeStart As String = ""
        Dim timeEnd As String = ""

        ' Each date is widened to a whole day in the current culture's short date format. Picking
        ' the same day in both pickers gives that day's 00:00:00 through 23:59:59, so both
        ' boundary days are included in full.
        timeStart = dtpStart.Value.ToShortDateString & " 00:00:00"
        timeEnd = dtpEnd.Value.ToShortDateString & " 23:59:59"

        strSearch = " Where ( i.etime >='" & timeStart & "' and i.etime <='" & timeEnd & "') and i.issend =1  "

        ' The checked radio fixes SendKind (0, 1 or 2), and a selected list entry narrows further
        ' on the matching Mechanic column. With no radio checked, shipments of every kind match.
        ' Only the first selected entry is used.
        If rdbHName.Checked Then
            strSearch &= " And i.SendKind=0 "

            If lstKind.SelectedItems.Count > 0 Then

                strSearch &= " And m.HName='" & Replace(lstKind.SelectedItem & "", "'", "''") & "'"

            End If

        Else
            If rdbArea.Checked Then
                strSearch &= " And i.SendKind=1 "
                If lstKind.SelectedItems.Count > 0 Then

                    strSearch &= " And m.Area='" & Replace(lstKind.SelectedItem & "", "'", "''") & "' "

                End If

            Else
                If rdbSalesMan.Checked Then
                    strSearch &= " And i.SendKind=2 "
                    If lstKind.SelectedItems.Count > 0 Then

                        strSearch &= " And m.SendMan='" & Replace(lstKind.SelectedItem & "", "'", "''") & "'"

                    End If

                End If
            End If
        End If


        ' Each non-empty box adds a prefix match on trimmed text, with single quotes doubled. "AB"
        ' in txtSendNum matches any SendNum starting with AB. Empty or blank boxes add nothing.
        If Not Trim(txtSendNum.Text) = "" Then
            strSearch &= " And i.SendNum Like '" & Replace(Trim(txtSendNum.Text), "'", "''") & "%'"
        End If

        If Not Trim(txtOrder.Text) = "" Then
            strSearch &= " And m.FactureNo Like '" & Replace(Trim(txtOrder.Text), "'", "''") & "%'"
        End If

        If Not Trim(txtExpressN.Text) = "" Then
            strSearch &= " And i.DeliveryNum Like '" & Replace(Trim(txtExpressN.Text), "'", "''") & "%'"
        End If

        If Not Trim(comExCom.Text) = "" Then
            strSearch &= " And i.Delivercom Like '" & Replace(Trim(comExCom.Text), "'", "''") & "%'"
        End If

        If Not Trim(txtAim.Text) = "" Then
            strSearch &= " And i.aim Like '" & Replace(Trim(txtAim.Text), "'", "''") & "%'"
        End If

        getQueryConditions = strSearch
    End Function

    ''' <summary>
    ''' Kind 0 appends "Where 1&lt;&gt;1", so the query returns no rows but still gives the grid its
    ''' columns, which the column setup below needs. Any other Kind applies getQueryConditions.
    ''' lstEdit is cleared first because its indexes belong to the rows about to be replaced.
    ''' </summary>
    Private Sub Search(Optional ByVal Kind As Integer = 0)


        lstEdit.Clear()

        Dim strAll As String = ""
        Dim dt As New DataTable


        ' The GROUP BY gives one row per shipment, and count(distinct d.mid) counts the orders in
        ' it. The CASE turns SendKind 0/1/2 back into the text that tsmnuDelete_Click maps back to
        ' a number.
        strAll = "select SIID, i.sendnum as 送货单号 , i.DeliveryNum as 快递单号," & _
                    "(case when i.sendkind =0 then '医院' when i.sendkind = 1 then '地区' when i.sendkind = 2 then '业务员' end) as 客户类型," & _
                    " CustomName as 客户名称,count(distinct d.mid)as 订单数量," & _
                    "" & IIf(IsShowPrice = 0, 0, "sum(m.sub)") & " as 金额,convert(varchar(20),i.etime,120) as 发货日期,i.delivercom as 快递公司," & _
                    " i.aim as 目的,convert(varchar(10),i.accepttime ,120)as 到货日期," & _
                    " i.days as '运时/天', i.weight as 重量, i.feight as 运费 ,i.comment as 备注 " & _
                    " from mechanic m join SendDetail d on d.mid = m.id join SendInfo i on i.id = d.siid "
        If Kind = 0 Then

            strAll &= " Where 1<>1 "

        Else

            strAll &= getQueryConditions()

        End If

        ' The text from getQueryLimitMID follows straight after the WHERE clause, with
        ' "Mechanic.id" rewritten to the alias m used in this query.
        strAll &= getQueryLimitMID().Replace("Mechanic.id", "m.id")
        ' Every non-aggregate select column must be listed here. A column added to the select
        ' above must also be added to this list.
        strAll &= " group by SIID,i.sendnum,i.DeliveryNum,sendkind,CustomName,i.ETime,i.delivercom,i.aim,i.accepttime,i.days, i.weight, i.feight, i.comment "

        dt = DataS(strAll)

        ' The grid is unbound first so that its columns are rebuilt from the new table.
        dgvTotal.DataSource = Nothing
        dgvTotal.DataSource = dt

        ' These columns are locked. The columns left editable are the ones SaveAll writes back.
        ' 到货日期 stays read-only but is still filled in code by dgvTotal_CellEndEdit.
        If dgvTotal.Columns.Count > 0 Then
            dgvTotal.Columns("SIID").Visible = False
            dgvTotal.Columns("送货单号").ReadOnly = True
            dgvTotal.Columns("客户类型").ReadOnly = True
            dgvTotal.Columns("客户名称").ReadOnly = True
            dgvTotal.Columns("订单数量").ReadOnly = True
            dgvTotal.Columns("金额").ReadOnly = True
            dgvTotal.Columns("发货日期").ReadOnly = True
            dgvTotal.Columns("到货日期").ReadOnly = True
        End If

        ' The detail grid is collapsed because it showed orders of a row that may no longer be
        ' listed.
        dgvDetail.Height = 0
    End Sub

    ''' <summary>
    ''' Fills lstKind with the distinct Area (intKind 1), SendMan (2) or HName (any other value) of
    ''' shipments that match the current filters. The list is cleared before the conditions are
    ''' built, so nothing is selected and the list entry does not narrow its own contents. The
    ''' checked radio still adds the matching SendKind.
    ''' </summary>
    Private Sub selectItems(ByVal intKind As Integer)
        lstKind.Items.Clear()

        Dim strAll As String = ""
        Dim i As Integer
        Dim dt As New DataTable

        If intKind = 1 Then
            strAll = "Area"
        ElseIf intKind = 2 Then
            strAll = "SendMan"
        Else
            strAll = "HName"
        End If

        ' Replacing "Where" turns the condition clause into an extension of the join predicate in
        ' this comma-join query.
        strAll = " Select distinct " & strAll & " from Mechanic m,SendDetail d,SendInfo i  Where m.ID=d.MID and i.id=d.SIID  " & getQueryConditions.Replace("Where", " And ")
        dt = DataS(strAll)

        If dt.Rows.Count > 0 Then
            For i = 0 To dt.Rows.Count - 1
                lstKind.Items.Add(dt.Rows(i).Item(0))

            Next
        End If
    End Sub

    ''' <summary>
    ''' Resets the grouping filter. Both date handlers call this because lstKind was built for the
    ''' old date range.
    ''' </summary>
    Private Sub ClearDeptCompenent()

        rdbArea.Checked = False
        rdbHName.Checked = False
        rdbSalesMan.Checked = False
        lstKind.Items.Clear()

    End Sub

    ''' <summary>
    ''' For each recorded row, the loop reads the editable cells, turning DBNull into "" or 0, and
    ''' updates the SendInfo row whose ID is in cell 0 (SIID, the first select column). Rows that
    ''' are gone or have no numeric first cell are skipped.
    ''' </summary>
    Private Sub SaveAll()

        Dim i As Integer = 0
        Dim strAll As String = ""
        Dim DeliverCom As String = ""
        Dim DeliveryN As String = ""
        Dim Aim As String = ""
        Dim AcceptTime As String = ""
        Dim Days As Decimal = 0
        Dim Weight As Decimal = 0
        Dim Feight As Decimal = 0
        Dim Comment As String = ""

        For i = 0 To lstEdit.Count - 1

            If IsNothing(dgvTotal.Rows(lstEdit(i))) Then Continue For
            If IsNothing(dgvTotal.Rows(lstEdit(i)).Cells(0).Value) Then Continue For
            If Not IsNumeric(dgvTotal.Rows(lstEdit(i)).Cells(0).Value) Then Continue For

            ' The values are reset on every pass so a null cell cannot inherit the previous row's
            ' value.
            DeliveryN = ""
            DeliverCom = ""
            Aim = ""
            AcceptTime = ""
            Days = 0
            Weight = 0
            Feight = 0
            Comment = ""

            If Not IsDBNull(dgvTotal.Rows(lstEdit(i)).Cells(dgvTotal.Columns("快递单号").Index).Value) Then DeliveryN = dgvTotal.Rows(lstEdit(i)).Cells(dgvTotal.Columns("快递单号").Index).Value
            If Not IsDBNull(dgvTotal.Rows(lstEdit(i)).Cells(dgvTotal.Columns("快递公司").Index).Value) Then DeliverCom = dgvTotal.Rows(lstEdit(i)).Cells(dgvTotal.Columns("快递公司").Index).Value
            If Not IsDBNull(dgvTotal.Rows(lstEdit(i)).Cells(dgvTotal.Columns("目的").Index).Value) Then Aim = dgvTotal.Rows(lstEdit(i)).Cells(dgvTotal.Columns("目的").Index).Value
            If Not IsDBNull(dgvTotal.Rows(lstEdit(i)).Cells(dgvTotal.Columns("到货日期").Index).Value) Then AcceptTime = dgvTotal.Rows(lstEdit(i)).Cells(dgvTotal.Columns("到货日期").Index).Value
            ' These are implicit conversions into Decimal. Non-numeric cell text throws here;
            ' btnSave_Click shows the message, the rows already updated stay written, and lstEdit
            ' is not cleared.
            If Not IsDBNull(dgvTotal.Rows(lstEdit(i)).Cells(dgvTotal.Columns("运时/天").Index).Value) Then Days = dgvTotal.Rows(lstEdit(i)).Cells(dgvTotal.Columns("运时/天").Index).Value
            If Not IsDBNull(dgvTotal.Rows(lstEdit(i)).Cells(dgvTotal.Columns("重量").Index).Value) Then Weight = dgvTotal.Rows(lstEdit(i)).Cells(dgvTotal.Columns("重量").Index).Value
            If Not IsDBNull(dgvTotal.Rows(lstEdit(i)).Cells(dgvTotal.Columns("运费").Index).Value) Then Feight = dgvTotal.Rows(lstEdit(i)).Cells(dgvTotal.Columns("运费").Index).Value
            If Not IsDBNull(dgvTotal.Rows(lstEdit(i)).Cells(dgvTotal.Columns("备注").Index).Value) Then Comment = dgvTotal.Rows(lstEdit(i)).Cells(dgvTotal.Columns("备注").Index).Value

            ' Text fields have single quotes doubled. Numbers are written unquoted through CStr. A
            ' null 到货日期 is written as an empty string.
            strAll = " UPDATE SendInfo Set DeliveryNum='" & Replace(DeliveryN, "'", "''") & "' " & _
                         ",Delivercom='" & Replace(DeliverCom, "'", "''") & "',aim='" & Replace(Aim, "'", "''") & "',Accepttime='" & Replace(AcceptTime, "'", "''") & "',days=" & CStr(Days) & _
                         ",Weight=" & CStr(Weight) & "" & _
                         ",feight=" & CStr(Feight) & ",comment='" & Replace(Comment, "'", "''") & "' " & _
                         " WHERE ID =" & dgvTotal.Rows(lstEdit(i)).Cells(0).Value

            executeSQL(strAll)

        Next

        ' The success message and the clearing of lstEdit come only after every row has run. After
        ' a failure the next save sends all recorded rows again.
        showMSG("保存成功！", msgStyle.sysOK)

        lstEdit.Clear()

    End Sub

    ''' <summary>
    ''' Search(1) applies all filters, unlike the empty load-time query.
    ''' </summary>
    Private Sub btnSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        Try
            Search(1)
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description & "。", MsgBoxStyle.OkCancel, 1)
            WriteErrLogFile("frmSendInfo", "btnSearch_Click", Err.Description)
        End Try

    End Sub

    ''' <summary>
    ''' Clears the same global flag that btnClose_Click clears, so closing by any route resets it.
    ''' </summary>
    Private Sub frmSendInfo_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try
            blnfrmSendInfo = False
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description & "。", MsgBoxStyle.OkCancel, 1)
            WriteErrLogFile("frmSendInfo", "frmSendInfo_FormClosed", Err.Description)
        End Try
    End Sub

    Private Sub frmSendInfo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' The default range runs from the start of yesterday to the end of today. The date
            ' part comes from getDateAndTime, and the time of day is appended before CDate.
            dtpStart.Value = CDate(getDateAndTime(modGlobalFunction.[getType].type_Smalldate, Now.AddDays(-1), 1) & " 00:00")

            dtpEnd.Value = CDate(getDateAndTime(modGlobalFunction.[getType].type_Smalldate, Now(), 1) & " 23:59")

            dgvDetail.Width = 0

            ' CInt on a non-digit character throws, and the Catch below reports it, so the rest of
            ' Load is skipped.
            If CInt(gUserPurview.Substring(28, 1)) = 1 Then
                IsShowPrice = 1

            End If

            ' The two export buttons stay visible only when the permission character at position
            ' 84 is exactly "1".
            If Not gUserPurview.Substring(84, 1) = "1" Then
                btnOutputAll.Visible = False
                btnOutput.Visible = False
            End If

            Dim dt As New DataTable
            ' A missing row, a null value or any value other than "0" all give Order_RollBackState
            ' = "1". Only a stored "0" turns off the Mechanic rollback in
            ' tsmnuDeleteSendInfo_Click.
            dt = DataS("SELECT isnull(Value1,'1') FROM SystemSet WHERE Kind ='RollBackState'")
            If dt.Rows.Count > 0 Then
                Order_RollBackState = dt.Rows(0).Item(0)
                If Not Order_RollBackState = "0" Then
                    Order_RollBackState = "1"
                End If
            Else
                Order_RollBackState = "1"
            End If

            ' The courier combo lists the distinct, non-empty courier names already stored. Its
            ' text is then used as a prefix filter.
            ResultToCBO(comExCom, "Select Distinct Isnull(Delivercom,'') from sendinfo Where Isnull(Delivercom,'')<>''", 0)

            ' This binds an empty result so the grid has its columns before the user searches.
            Search(0)

        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description & "。", MsgBoxStyle.OkCancel, 1)
            WriteErrLogFile("frmSendInfo", "frmSendInfo_Load", Err.Description)
        End Try

    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Try
            blnfrmSendInfo = False
            Me.Close()
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description & "。", MsgBoxStyle.OkCancel, 1)
            WriteErrLogFile("frmSendInfo", "btnClose_Click", Err.Description)
        End Try

    End Sub


    Private Sub dgvTotal_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvTotal.CellContentClick

    End Sub

    Private Sub dgvTotal_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvTotal.CellDoubleClick
    End Sub

    ''' <summary>
    ''' Records the edited row for SaveAll. When the 运时/天 cell is the one edited, 到货日期 is recomputed
    ''' as 发货日期 plus that many days. A 发货日期 of some day at 10:00 with 运时/天 = 2 gives the same hour
    ''' two days later. Fractional days are allowed because AddDays takes a Double.
    ''' </summary>
    Private Sub dgvTotal_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvTotal.CellEndEdit

        If IsNothing(dgvTotal.CurrentRow) Then Exit Sub
        ' IndexOf keeps each row index in the list only once.
        If lstEdit.IndexOf(dgvTotal.CurrentRow.Index) < 0 Then lstEdit.Add(dgvTotal.CurrentRow.Index)

        If (dgvTotal.CurrentCellAddress.X = dgvTotal.Columns("运时/天").Index) Then

            If IsNothing(dgvTotal.CurrentRow.Cells(dgvTotal.Columns("发货日期").Index).Value) Then Exit Sub
            If Not IsNumeric(dgvTotal.CurrentRow.Cells(dgvTotal.Columns("运时/天").Index).Value) Then Exit Sub

            Dim txt As DataGridViewCell = dgvTotal.CurrentRow.Cells(dgvTotal.Columns("到货日期").Index)

            ' 发货日期 arrives as text in the yyyy-mm-dd hh:mi:ss form made by convert style 120, and
            ' the assignment converts it implicitly to a Date.
            Dim dat As Date = dgvTotal.CurrentRow.Cells(dgvTotal.Columns("发货日期").Index).Value

            txt.Value = dat.AddDays(dgvTotal.CurrentRow.Cells(dgvTotal.Columns("运时/天").Index).Value())

        End If
    End Sub

    ''' <summary>
    ''' Opens the detail grid for the clicked shipment. It lists each order of that shipment with
    ''' its items grouped by kind and price. Price and amount are 0 when isfree = 1 or IsShowPrice =
    ''' 0.
    ''' </summary>
    Private Sub dgvTotal_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvTotal.Click
        If IsNothing(dgvTotal.CurrentRow) Then Exit Sub
        If IsDBNull(dgvTotal.CurrentRow.Cells("SIID").Value) Then Exit Sub
        If Not IsNumeric(dgvTotal.CurrentRow.Cells("SIID").Value) Then Exit Sub

        dgvDetail.Height = 246

        Dim strAll As String = ""
        Dim dt As New DataTable


        '新增isfree判断处理
        strAll = " select distinct m.id ID, m.HName 医院名称,m.FactureNo 订单号,m.DName 医生,m.PName 患者,m.acceptdate 收模日期,m.sendtime 发货日期,d.Toothkind 加工项目 ,count(d.Id) as 数量," & _
                    "" & IIf(IsShowPrice = 0, 0, "(case when isfree =1 then 0 when isfree=0 then d.price end)") & " as 单价," & _
                    "" & IIf(IsShowPrice = 0, 0, "(case when isfree= 1 then 0 when isfree =0 then sum(d.price) end )") & " as 金额 ,m.sendman as 业务员" & _
                    " from MDetail d,Mechanic m  where d.mid = m.id and d.mid in ( select MID from SendDetail Where SIID =" & dgvTotal.CurrentRow.Cells("SIID").Value & ")  "

        ' Here the order number must match exactly, while the main search matches it only as a
        ' prefix.
        If Not Trim(txtOrder.Text) = "" Then
            strAll &= " and m.FactureNo = '" & Replace(Trim(txtOrder.Text), "'", "''") & "' "
        End If

        ' Grouping by d.price splits one item kind into a separate row for each distinct price,
        ' and count(d.Id) counts the items in each group.
        strAll &= " group by m.id,m.factureNo,m.HName,m.DName,m.PName,m.acceptdate,m.sendtime,d.Toothkind,d.price,isfree,m.sendman"

        dt = DataS(strAll)
        dgvDetail.DataSource = Nothing
        dgvDetail.DataSource = dt

        ' ID is hidden, so the Excel export skips it, but tsmnuDeleteSendInfo_Click still reads it
        ' to identify the order.
        If dgvDetail.Columns.Count > 0 Then dgvDetail.Columns("ID").Visible = False

    End Sub


    Private Sub btnHidden_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHidden.Click
        Try
            dgvDetail.Height = 0

        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description & "。", MsgBoxStyle.OkCancel, 1)
            WriteErrLogFile("frmSendInfo", "btnHidden_Click", Err.Description)
        End Try

    End Sub

    ''' <summary>
    ''' CheckedChanged fires on both check and uncheck. The guard reloads the list only for the
    ''' radio that became checked.
    ''' </summary>
    Private Sub rdbHName_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbHName.CheckedChanged
        Try
            If rdbHName.Checked Then selectItems(0)
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description & "。", MsgBoxStyle.OkCancel, 1)
            WriteErrLogFile("frmSendInfo", "rdbHName_CheckedChanged", Err.Description)
        End Try

    End Sub

    Private Sub rdbArea_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbArea.CheckedChanged
        Try
            If rdbArea.Checked Then selectItems(1)
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description & "。", MsgBoxStyle.OkCancel, 1)
            WriteErrLogFile("frmSendInfo", "rdbArea_CheckedChanged", Err.Description)
        End Try

    End Sub

    Private Sub rdbSalesMan_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbSalesMan.CheckedChanged
        Try
            If rdbSalesMan.Checked Then selectItems(2)
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description & "。", MsgBoxStyle.OkCancel, 1)
            WriteErrLogFile("frmSendInfo", "rdbSalesMan_CheckedChanged", Err.Description)
        End Try
    End Sub

    ''' <summary>
    ''' Only clears the grouping filter controls; nothing is deleted from the database.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Try
            ClearDeptCompenent()
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description & "。", MsgBoxStyle.OkCancel, 1)
            WriteErrLogFile("frmSendInfo", "btnDelete_Click", Err.Description)
        End Try
    End Sub

    ''' <summary>
    ''' Picking an entry runs the filtered search at once. Clearing the items can raise this event
    ''' with nothing selected, and the guard skips that case.
    ''' </summary>
    Private Sub lstKind_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstKind.SelectedIndexChanged
        Try
            If lstKind.SelectedItems.Count > 0 Then Search(1)
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description & "。", MsgBoxStyle.OkCancel, 1)
            WriteErrLogFile("frmSendInfo", "lstKind_SelectedIndexChanged", Err.Description)
        End Try

    End Sub

    Private Sub dtpStart_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpStart.ValueChanged
        Try
            ClearDeptCompenent()
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description & "。", MsgBoxStyle.OkCancel, 1)
            WriteErrLogFile("frmSendInfo", "dtpStart_ValueChanged", Err.Description)
        End Try
    End Sub

    Private Sub dtpEnd_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpEnd.ValueChanged
        Try
            ClearDeptCompenent()
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description & "。", MsgBoxStyle.OkCancel, 1)
            WriteErrLogFile("frmSendInfo", "dtpEnd_ValueChanged", Err.Description)
        End Try
    End Sub

    ''' <summary>
    ''' The export loop stops before the last grid row, so a grid with one row or none has nothing
    ''' to export.
    ''' </summary>
    Private Sub btnOutput_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOutput.Click
        Try
            If dgvDetail.Rows.Count > 1 Then ExcelOutToDetailExcel(dgvDetail)
        Catch ex As Exception
            MsgBox(ex.Message)

        End Try

    End Sub

    ''' <summary>
    ''' Starts a hidden Excel instance. Row 1 gets headers for columns that are visible and wider
    ''' than 5 pixels, then four extra headers. Each grid row except the last gets one sheet row.
    ''' Detail grids have 11 exported columns (ID is hidden), so the extras land in columns 12 to
    ''' 15. Their values come from dgvTotal's current row, so every line carries the same shipment
    ''' data.
    ''' </summary>
    Public Sub ExcelOutToDetailExcel(ByVal Dgw As DataGridView)

        If Dgw.Rows.Count < 2 Then Exit Sub
        Dim i, j, Hang As Integer
        Hang = 0
        Dim ary As New ArrayList

        '判断显示列和读取列的数据
        Dim CountNamberShow As Integer = 0

        Dim xlk As Integer = 0
        Dim theApp As New Excel.Application
        Dim theBooks As Excel.Workbook = theApp.Workbooks.Add
        Dim theSheet As Excel.Worksheet = theBooks.Worksheets(1)
        theApp.Visible = False
        theSheet.Activate()

        For i = 0 To Dgw.Columns.Count - 1
            If Dgw.Columns(i).Width <= 5 Or Not Dgw.Columns(i).Visible Then
                Continue For
            Else
                ary.Add(i)
                CountNamberShow = CountNamberShow + 1
                theApp.Cells(1, CountNamberShow) = Dgw.Columns(i).HeaderText

            End If
        Next

        CountNamberShow = CountNamberShow + 1
        theApp.Cells(1, CountNamberShow) = "送货单号"
        i = i + 1
        CountNamberShow = CountNamberShow + 1
        theApp.Cells(1, CountNamberShow) = "快递单号"
        i = i + 1
        CountNamberShow = CountNamberShow + 1
        theApp.Cells(1, CountNamberShow) = "目的"
        i = i + 1
        CountNamberShow = CountNamberShow + 1
        theApp.Cells(1, CountNamberShow) = "备注"

        For i = 0 To Dgw.Rows.Count - 2
            For j = 0 To ary.Count - 1
                ' The first column gets a leading apostrophe so Excel keeps it as text rather than
                ' converting it.
                If j = 0 Then
                    theApp.Cells(i + 2, j + 1) = "'" & Dgw.Rows(i).Cells(ary(j)).Value

                Else
                    ' Cells under a 牙位 header are pasted as pictures through the clipboard. Hang
                    ' counts the pastes so "Picture n" selects the shape just pasted, which is
                    ' then nudged and its cell sized.
                    If Dgw.Columns(ary(j)).HeaderText = "牙位" Then
                        If Not IsNothing(Dgw.Rows(i).Cells(ary(j)).Value) And Not IsDBNull(Dgw.Rows(i).Cells(ary(j)).Value) Then
                            Hang = Hang + 1
                            Clipboard.SetDataObject(Dgw.Rows(i).Cells(ary(j)).Value, True)

                            Dim RangeY As Excel.Range = theSheet.Range(theApp.Cells(i + 2, j + 1), theApp.Cells(i + 2, j + 1))
                            theSheet.Paste(RangeY, Dgw.Rows(i).Cells(ary(j)).Value)


                            theApp.ActiveSheet.Shapes("Picture " & Hang.ToString).Select()

                            theApp.Selection.ShapeRange.IncrementLeft(2.0)
                            theApp.Selection.ShapeRange.IncrementTop(1.0)

                            theApp.Cells(i + 2, j + 1).FormulaR1C1 = ""
                            theApp.Cells(i + 2, j + 1).RowHeight = 20
                            theApp.Cells(i + 2, j + 1).ColumnWidth = 15
                            Clipboard.Clear()
                        End If
                    Else
                        ' Values containing "=" are written with a leading apostrophe so Excel
                        ' stores them as literal text instead of evaluating them.
                        If Dgw.Rows(i).Cells(ary(j)).Value.ToString.IndexOf("=") > -1 Then
                            theApp.Cells(i + 2, j + 1) = "'" & Dgw.Rows(i).Cells(ary(j)).Value
                        Else
                            theApp.Cells(i + 2, j + 1) = Dgw.Rows(i).Cells(ary(j)).Value

                        End If

                    End If


                End If
            Next j

            ' After the inner loop j equals ary.Count, so these four values fill the columns right
            ' after the data, under the four extra headers.
            theApp.Cells(i + 2, j + 1) = dgvTotal.CurrentRow.Cells("送货单号").Value
            j = j + 1
            theApp.Cells(i + 2, j + 1) = dgvTotal.CurrentRow.Cells("快递单号").Value
            j = j + 1
            theApp.Cells(i + 2, j + 1) = dgvTotal.CurrentRow.Cells("目的").Value
            j = j + 1
            theApp.Cells(i + 2, j + 1) = dgvTotal.CurrentRow.Cells("备注").Value
            ' Lets the form process messages between rows during a long export.
            Application.DoEvents()
        Next
        ' The workbook is shown and left open for the user. Only this method's references to it
        ' are released.
        theApp.WindowState = Excel.XlWindowState.xlMaximized '最大化窗口显示
        theApp.Visible = True

        theApp = Nothing
        theBooks = Nothing
        theSheet = Nothing
        System.GC.Collect()

    End Sub
    ''' <summary>
    ''' Exports the summary grid through ExcelOutToExcel when it holds more than one row.
    ''' </summary>
    Private Sub btnOutputAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOutputAll.Click
        Try

            If dgvTotal.Rows.Count > 1 Then ExcelOutToExcel(dgvTotal)
        Catch ex As Exception
            MsgBox(ex.Message)

        End Try
    End Sub

    ''' <summary>
    ''' Nothing is saved unless some row was edited since the last search or save.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click

        Try
            If lstEdit.Count <= 0 Then Exit Sub
            SaveAll()

        Catch ex As Exception
            MsgBox(ex.Message)

        End Try

    End Sub

    ''' <summary>
    ''' Undoes a whole shipment. Any order for which JudgSendmonthIsCheck returns true stops the
    ''' action. If the same customer and kind has a SendInfo with IsSend = 0, this shipment's
    ''' details move into it and this SendInfo is deleted, after a confirmation. Otherwise IsSend is
    ''' set back to 0.
    ''' </summary>
    Private Sub tsmnuDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmnuDelete.Click
        Try
            If IsNothing(dgvTotal.CurrentRow) Then Exit Sub
            If IsDBNull(dgvTotal.CurrentRow.Cells("SIID").Value) Then Exit Sub
            If Not IsNumeric(dgvTotal.CurrentRow.Cells("SIID").Value) Then Exit Sub

            Dim intSendKind As Integer = 0
            Dim intSIID As Integer = 0
            Dim strSql As String = ""
            Dim dt As New DataTable
            Dim i As Integer = 0

            dt = DataS("select mid from sendinfo i join senddetail sd on i.id=sd.siid Where i.id=" & dgvTotal.CurrentRow.Cells("SIID").Value & " ")
            For i = 0 To dt.Rows.Count - 1
                If JudgSendmonthIsCheck(dt.Rows(i).Item(0)) Then Exit Sub
            Next

            ' Turns the 客户类型 text back into the SendKind number, reversing the CASE in Search.
            If dgvTotal.CurrentRow.Cells("客户类型").Value = "医院" Then
                intSendKind = 0
            ElseIf dgvTotal.CurrentRow.Cells("客户类型").Value = "地区" Then
                intSendKind = 1
            ElseIf dgvTotal.CurrentRow.Cells("客户类型").Value = "业务员" Then
                intSendKind = 2
            End If

            ' A result above 0 is taken as an unsent shipment for the same customer and kind.
            intSIID = GetFirstRecord("Select top 1 id from Sendinfo  where  IsSend=0 and sendkind=" & intSendKind & " and CustomName=(select CustomName from sendInfo Where id=" & dgvTotal.CurrentRow.Cells("SIID").Value & ") ", 1, 0)
            If intSIID > 0 Then
                If MsgBox("当前发货单客户有正在发货的信息，如果继续，此操作会把当前发货单中的所有订单和装箱发货界面正在发货的信息进行合并，是否继续！", MsgBoxStyle.YesNo) = vbNo Then Exit Sub
            End If

            dt = DataS("select mid from sendinfo i join senddetail sd on i.id=sd.siid Where i.id=" & dgvTotal.CurrentRow.Cells("SIID").Value & " ")
            For i = 0 To dt.Rows.Count - 1
                ' One log entry is written per order before the update runs, so entries also exist
                ' when the update then fails.
                SaveBLog("取消装箱发货", dt.Rows(i).Item(0), "", "取消发货", "")
            Next

            If intSIID > 0 Then
                ' Both statements go to executeSQL as one batch: details are moved first, then the
                ' emptied SendInfo row is deleted.
                strSql = " update SendDetail set SIID =" & intSIID & " where  SIID = " & dgvTotal.CurrentRow.Cells("SIID").Value
                strSql &= " delete from SendInfo where ID =" & dgvTotal.CurrentRow.Cells("SIID").Value

            Else
                strSql = " update SendInfo set IsSend = 0 where (isSend = 1 and SendInfo.ID ='" & dgvTotal.CurrentRow.Cells("SIID").Value & "') "

            End If

            executeSQL(strSql)

            ' The row stays in the grid, coloured red, so the indexes in lstEdit remain valid.
            ' Taking it out of lstEdit keeps SaveAll from writing it back.
            dgvTotal.CurrentRow.DefaultCellStyle.ForeColor = Color.Red

            If lstEdit.IndexOf(dgvTotal.CurrentRow.Index) >= 0 Then lstEdit.Remove(dgvTotal.CurrentRow.Index)
        Catch ex As Exception
            MsgBox(ex.Message)

        End Try
    End Sub

    ''' <summary>
    ''' Removes the order that is current in dgvDetail from the shipment that is current in
    ''' dgvTotal. When no other order is left in the shipment, its SendInfo row is deleted too.
    ''' </summary>
    Private Sub tsmnuDeleteSendInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmnuDeleteSendInfo.Click
        Try
            Dim strSql As String = ""
            Dim midcheck As Integer = 0
            Dim i As Integer = 0

            If IsNothing(dgvTotal.CurrentRow) Then Exit Sub
            If IsDBNull(dgvTotal.CurrentRow.Cells("SIID").Value) Then Exit Sub
            If Not IsNumeric(dgvTotal.CurrentRow.Cells("SIID").Value) Then Exit Sub

            If IsNothing(dgvDetail.CurrentRow) Then Exit Sub
            If IsDBNull(dgvDetail.CurrentRow.Cells("ID").Value) Then Exit Sub
            If Not IsNumeric(dgvDetail.CurrentRow.Cells("ID").Value) Then Exit Sub

            strSql = ""
            midcheck = dgvDetail.CurrentRow.Cells("ID").Value
            i = 0

            If JudgSendmonthIsCheck(midcheck) Then

                Exit Sub

            End If

            If GetFirstRecord("select count(ID) from senddetail Where SIID=" & dgvTotal.CurrentRow.Cells("SIID").Value & " and MID <>" & midcheck, 1, 0) > 0 Then
                strSql = " delete from sendDetail where MID =" & midcheck & " And SIID=" & dgvTotal.CurrentRow.Cells("SIID").Value & " "
            Else
                strSql = " delete from sendDetail where MID =" & midcheck & " And SIID=" & dgvTotal.CurrentRow.Cells("SIID").Value & " " _
                    & " delete from sendinfo where id =" & dgvTotal.CurrentRow.Cells("SIID").Value & ""
            End If


            If Order_RollBackState = "1" Then
                ' Finished is lowered by 1 only when it is 1 or 5, giving 0 or 4. NeedSend and
                ' SendTime are reset in the same statement.
                strSql &= " Update Mechanic Set Finished=Finished-1,NeedSend=0,SendTime=Null where ID=" & midcheck & " AND (Finished = 1 OR Finished = 5)"
            End If

            executeSQL(strSql)

            SaveBLog("取消装箱发货", midcheck, "", "取消交货、取消发货", "")

            ' One order can fill several detail rows, one per item kind and price, so all of them
            ' are removed. The loop runs backwards so that removal does not shift rows not yet
            ' checked, and it starts below the last row.
            For i = dgvDetail.Rows.Count - 2 To 0 Step -1
                If dgvDetail.Rows(i).Cells("ID").Value = midcheck Then dgvDetail.Rows.RemoveAt(i)
            Next

            ' When only the last row is left, the shipment has no orders shown, so its summary row
            ' is removed as well.
            If dgvDetail.Rows.Count <= 1 Then
                Dim intRemoved As Integer = dgvTotal.CurrentRow.Index
                If Not lstEdit.IndexOf(intRemoved) < 0 Then lstEdit.Remove(intRemoved)
                ' Rows below the removed one move up by one, so their stored indexes follow.
                For i = 0 To lstEdit.Count - 1
                    If CInt(lstEdit(i)) > intRemoved Then lstEdit(i) = CInt(lstEdit(i)) - 1
                Next
                dgvTotal.Rows.RemoveAt(intRemoved)
            End If
        Catch ex As Exception
            MsgBox(ex.Message)

        End Try


    End Sub
End Class
