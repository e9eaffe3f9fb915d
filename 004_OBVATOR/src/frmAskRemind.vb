''' <summary>
''' Lists pending inquiries (AskQues rows with AQState=0) in three grids: a count per accept day, a
''' count per HName and OtherName pair, and a detail list. On load the form sizes itself from global
''' layout values and fills all three grids. Clicking a row in either summary grid reloads the
''' detail grid filtered by that day or that HName. Every detail load goes through Show, which
''' copies columns into dgvAskDetail by position. Double-clicking a detail row loads that order into
''' the shared frmDelayAsk child form, creating it if needed, and the export button copies the
''' detail grid into a new Excel workbook.
''' </summary>
Public Class frmAskRemind

    '设置dgvDate的内容
    Private Sub SetDgvDateContent()
        Dim i As Integer = 0
        Dim DateSet As New DataTable
        Dim strSql As String = ""
        dgvDate.Rows.Clear()
        ' The inner query turns AcceptTime into a yyyy-mm-dd string (style 20, first 10
        ' characters), so rows are grouped per calendar day and not per timestamp. The day count
        ' is the number of day boundaries crossed up to now. Count(MID) counts inquiries, so an
        ' order with two pending inquiries on one day counts twice.
        strSql = "select aq.AcceptTime 待问日期,DateDiff(dd,aq.AcceptTime,GetDate()) 天数,Count(MID) 订单份数 from (select Convert(varchar(10),AcceptTime,20) AcceptTime,MID from AskQues where AQState=0) aq Group by aq.AcceptTime"
        DateSet = modDataBase.DataS(strSql)
        ' A day count of 0 is shown as 1, so today's inquiries count as one day old. For example,
        ' accepted today gives 0, shown as 1; accepted yesterday gives 1, which is kept, so both
        ' rows read 1.
        For i = 0 To DateSet.Rows.Count - 1
            If (DateSet.Rows(i)("天数").ToString = "0") Then
                DateSet.Rows(i)("天数") = "1"
            End If
        Next
        ' Binding the DataTable makes the SQL aliases the column headers. Column 0 holds the date
        ' string that dgvDate_CellClick passes on as its filter.
        dgvDate.DataSource = DateSet
        dgvDate.AllowUserToAddRows = False
        dgvDate.ReadOnly = True
    End Sub
    '设置dgvCustom的内容
    Private Sub SetDgvCustomContent()
        Dim strSql As String = ""
        dgvCustom.Rows.Clear()
        ' The comma joins are inner joins, so pending rows without a matching Mechanic or Employ
        ' are left out. Column 0 is HName, which dgvCustom_CellClick uses as its filter.
        strSql = "select aq.HName,aq.OtherName,Count(aq.MID) OrdersSum from (select AskQues.MID,Mechanic.HName,Employ.OtherName from AskQues,Mechanic,Employ where AskQues.MID=Mechanic.ID and AskQues.AcceptEID=Employ.ID and AskQues.AQState=0) aq group by aq.HName,aq.OtherName"
        dgvCustom.DataSource = modDataBase.DataS(strSql)
        dgvCustom.AllowUserToAddRows = False
        dgvCustom.ReadOnly = True
    End Sub
    '设置dgvAskDetail的内容
    Private Sub SetDgvAskDetailContent()
        Dim AskDetailSet As New DataTable
        Dim strSql As String = ""
        Dim i As Integer = 0
        dgvAskDetail.Rows.Clear()
        ' AskQuesDetail_1 keeps only the lowest-ID AskQuesDetail row for each ADID, so each
        ' inquiry is matched to at most one question content. The CASE gives a null DeptName when
        ' ComeProcedureID matches no Dept. The equality tests in the WHERE clause drop rows that
        ' have no Mechanic or Employ, even though those tables are left-joined.
        strSql = "select distinct Mechanic.FactureNo,AskQues.AcceptTime,Employ.OtherName,Mechanic.HName,Mechanic.DName,(Case (select Count(*) from Dept where AskQues.ComeProcedureID=Dept.ID) When 0 then null else (select Dept.Name from Dept where AskQues.ComeProcedureID=Dept.ID) end) DeptName,AskQues.AQState,Mechanic.AcceptDate,AskQuesContent.Content,DATEDIFF(dd,AskQues.AcceptTime,GETDATE()) as days from AskQues left join Employ on AskQues .AcceptEID =Employ .id  left join  Mechanic on AskQues .MID =Mechanic .ID  left join (select A.ID,A.ADID,A.QuesID from AskQuesDetail A,(select MIN(AskQuesDetail.ID) as ID from AskQuesDetail group by ADID) B where A.ID=B.ID) as AskQuesDetail_1  on AskQuesDetail_1.ADID =AskQues.ID left join AskQuesContent on AskQuesDetail_1 .QuesID =AskQuesContent .ID  where AskQues.MID=Mechanic.ID and AskQues.AcceptEID=Employ.id and AskQues.AQState=0"
        AskDetailSet = modDataBase.DataS(strSql)
        For i = 0 To AskDetailSet.Rows.Count - 1
            If (AskDetailSet.Rows(i)("days").ToString = "0") Then
                AskDetailSet.Rows(i)("days") = "1"
            End If
        Next
        Show(AskDetailSet)
    End Sub
    '查询某日期下的订单明细
    Private Sub SetOrderDetailDelay(ByVal AcceptStr As String)
        Dim i As Integer = 0
        Dim AskDetailSet As New DataTable
        Dim SqlStr1 As String = ""
        Dim SqlStr2 As String = ""

        ' Single quotes are doubled so the value can sit inside a SQL string literal; for example,
        ' a'b becomes a''b.
        SqlStr1 = " a.AcceptTime='" & Replace(AcceptStr, "'", "''") & "'"

        ' The filter works on MID, not on the inquiry row. If an order has any pending inquiry on
        ' the chosen day, all of that order's pending inquiries are returned, including ones
        ' accepted on other days.
        SqlStr2 = "select distinct Mechanic.FactureNo,AskQues.AcceptTime,Employ.OtherName,Mechanic.HName,Mechanic.DName,(Case (select Count(*) from Dept where AskQues.ComeProcedureID=Dept.ID) When 0 then null else (select Dept.Name from Dept where AskQues.ComeProcedureID=Dept.ID) end) DeptName,AskQues.AQState,Mechanic.AcceptDate,AskQuesContent.Content,DATEDIFF(dd,AskQues.AcceptTime,GETDATE()) as days  from AskQues  left join (select A.ID,A.ADID,A.QuesID from AskQuesDetail A,(select MIN(AskQuesDetail.ID) as ID from AskQuesDetail group by ADID) B where A.ID=B.ID) as AskQuesDetail_1  on AskQuesDetail_1.ADID =AskQues.ID left join AskQuesContent on AskQuesDetail_1 .QuesID =AskQuesContent .ID left join Employ on AskQues .AcceptEID =Employ .id  left join Mechanic on Mechanic .ID =AskQues .MID where AskQues.MID=Mechanic.ID and AskQues.AcceptEID=Employ.id and AskQues.AQState=0 and AskQues.MID in ( select a.MID from (select Convert(varchar(10),AcceptTime,20) AcceptTime,MID from AskQues where AQState=0) a where " & SqlStr1 & ")"
        AskDetailSet = modDataBase.DataS(SqlStr2)
        For i = 0 To AskDetailSet.Rows.Count - 1
            If (AskDetailSet.Rows(i)("days").ToString = "0") Then
                AskDetailSet.Rows(i)("days") = "1"
            End If
        Next
        Show(AskDetailSet)
    End Sub
    Private Sub SetOrderDetailDelay2(ByVal Hname As String)
        Dim i As Integer = 0
        Dim AskDetailSet As New DataTable
        Dim SqlStr1 As String = ""
        Dim SqlStr2 As String = ""

        ' This condition is added after the fixed WHERE clause, which is why it starts with "and";
        ' quotes are doubled the same way as in SetOrderDetailDelay.
        SqlStr1 = " and Hname='" & Replace(Hname, "'", "''") & "'"


        ' The query is the same as the unfiltered detail query, with the HName condition added at
        ' the end.
        SqlStr2 = "  select distinct Mechanic.FactureNo,AskQues.AcceptTime,Employ.OtherName,Mechanic.HName,Mechanic.DName," & _
        "(Case (select Count(*) from Dept where AskQues.ComeProcedureID=Dept.ID)" & _
         " When 0 then null else (select Dept.Name from Dept where AskQues.ComeProcedureID=Dept.ID) end) DeptName," & _
                "AskQues.AQState,Mechanic.AcceptDate,AskQuesContent.Content,DATEDIFF(dd,AskQues.AcceptTime,GETDATE()) as days" & _
          " from AskQues left join (select A.ID,A.ADID,A.QuesID from AskQuesDetail A,(select MIN(AskQuesDetail.ID) as ID" & _
          " from AskQuesDetail group by ADID) B where A.ID=B.ID) as AskQuesDetail_1 " & _
          " on AskQuesDetail_1.ADID =AskQues .ID " & _
          " left join AskQuesContent on AskQuesContent .ID =AskQuesDetail_1 .QuesID " & _
           "left join Employ on Employ .id =AskQues .AcceptEID " & _
        "left join Mechanic on Mechanic.ID =AskQues .MID " & _
        " where AskQues.MID = Mechanic.ID And AskQues.AcceptEID = Employ.id And AskQues.AQState = 0 " & SqlStr1 & ""
        AskDetailSet = modDataBase.DataS(SqlStr2)
        For i = 0 To AskDetailSet.Rows.Count - 1
            If (AskDetailSet.Rows(i)("days").ToString = "0") Then
                AskDetailSet.Rows(i)("days") = "1"
            End If
        Next
        Show(AskDetailSet)
    End Sub
    '将表格内容添加到dgvAskDetail
    Private Sub Show(ByVal dt As DataTable)
        Dim i As Integer = 0
        dgvAskDetail.Rows.Clear()
        For i = 0 To dt.Rows.Count - 1
            dgvAskDetail.Rows.Add()
            dgvAskDetail.Rows(i).Cells(0).Value = dt.Rows(i)("FactureNo")
            dgvAskDetail.Rows(i).Cells(1).Value = dt.Rows(i)("AcceptTime")
            dgvAskDetail.Rows(i).Cells(2).Value = dt.Rows(i)("OtherName")
            dgvAskDetail.Rows(i).Cells(3).Value = dt.Rows(i)("HName")
            dgvAskDetail.Rows(i).Cells(4).Value = dt.Rows(i)("DName")
            dgvAskDetail.Rows(i).Cells(5).Value = dt.Rows(i)("DeptName")
            ' Every query in this form filters on AQState=0, so rows loaded here always take the
            ' first branch.
            If (dt.Rows(i)("AQState") = "0") Then
                dgvAskDetail.Rows(i).Cells(6).Value = "待问中"
            Else
                dgvAskDetail.Rows(i).Cells(6).Value = "等待取模"
            End If
            dgvAskDetail.Rows(i).Cells(7).Value = dt.Rows(i)("AcceptDate")
            dgvAskDetail.Rows(i).Cells(8).Value = dt.Rows(i)("Content")
            dgvAskDetail.Rows(i).Cells(9).Value = dt.Rows(i)("days")
        Next
        dgvAskDetail.AllowUserToAddRows = False
        dgvAskDetail.ReadOnly = True
    End Sub
    '窗体关闭时
    Private Sub frmAskRemind_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try
            ' blnfrmAskRemind is global state and is cleared here so that it no longer marks this
            ' form as open.
            blnfrmAskRemind = False
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmAskRemind", "frmAskRemind_FormClosed", Err.Description)
        End Try
    End Sub
    '窗体加载时
    Private Sub frmAskRemind_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' One Try covers both the layout and all three grid loads, so an error in any step skips
        ' the grids that come after it.
        Try
            Me.Top = gTop - 1
            Me.Left = gLeft - 1
            Me.Width = gWidth - 4
            If (g_frmMain.tlbMain.Visible) Then
                ' The height lost to tlbMain is 47 when the toolbar is visible and 30 when it is
                ' hidden.
                Me.Height = gHeight - 47
            Else
                Me.Height = gHeight - 30
            End If
            '设置dgvDate的内容
            SetDgvDateContent()
            '设置dgvCustom的内容
            SetDgvCustomContent()
            '设置dgvAskDetail的内容
            SetDgvAskDetailContent()
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmAskRemind", "frmAskRemind_Load", Err.Description)
        End Try
    End Sub
    '关闭
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Try
            Me.Close()
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmAskRemind", "btnClose.Click", Err.Description)
        End Try
    End Sub
    Private Sub btnOutput_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOuput.Click
        Try
            Dim rowH As Integer
            Dim dgv As New DataGridView
            dgv = dgvAskDetail
            ' Excel is driven through COM automation. Row 1 gets the headers and data starts at
            ' row 2, because Excel cells are 1-based and the grid is 0-based.
            Dim newExcel As New Excel.ApplicationClass
            newExcel.Application.Workbooks.Add(True)
            For i As Integer = 0 To dgv.Columns.Count - 1
                newExcel.Cells(1, i + 1) = dgv.Columns(i).HeaderText
            Next
            For rowH = 0 To dgv.Rows.Count - 1
                For colH As Integer = 0 To dgv.Columns.Count - 1
                    ' A cell whose Value is Nothing makes ToString throw, which ends the export
                    ' through the Catch with the rows written so far.
                    newExcel.Cells(rowH + 2, colH + 1) = dgv.Item(colH, rowH).Value.ToString()
                Next
            Next
            ' Excel is made visible only after every cell is written, and the workbook is left
            ' open and unsaved for the user.
            newExcel.Visible = True
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmAskRemind", "btnOutput_Click", Err.Description)
        End Try
    End Sub
    'dgvDate中的内容单击时
    Private Sub dgvDate_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvDate.CellClick
        Try
            ' A RowIndex of -1 means the header row was clicked, so there is no data to filter by.
            If (e.RowIndex = -1) Then
                Exit Sub
            End If
            If (IsNothing(dgvDate.CurrentRow)) Then
                Exit Sub
            End If
            ' Cell 0 holds the yyyy-mm-dd string from the grouping query, and SetOrderDetailDelay
            ' compares it as text with the same conversion.
            SetOrderDetailDelay(dgvDate.CurrentRow.Cells(0).Value.ToString)
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmAskRemind", "dgvDate.CellClick", Err.Description)
        End Try
    End Sub
    'dgvCustom中的内容单击时
    Private Sub dgvCustom_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvCustom.CellClick
        Try
            If (e.RowIndex = -1) Then
                Exit Sub
            End If
            If (IsNothing(dgvCustom.CurrentRow)) Then
                Exit Sub
            End If
            ' Cell 0 is HName, the first column of the customer summary query.
            SetOrderDetailDelay2(dgvCustom.CurrentRow.Cells(0).Value.ToString)
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmAskRemind", "dgvCustom.CellClick", Err.Description)
        End Try
    End Sub
    'DgvAskDetail中的内容double单击时
    Private Sub dgvAskDetail_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvAskDetail.CellDoubleClick
        Try
            If (e.RowIndex = -1) Then
                Exit Sub
            End If
            If (IsNothing(dgvAskDetail.CurrentRow)) Then
                Exit Sub
            End If
            ' blnDelayOrAsk records whether the shared g_frmDelayOrAsk has been created. The form
            ' is created and shown once, and later double-clicks reuse it through ShowChildform.
            If (blnDelayOrAsk = False) Then
                g_frmDelayOrAsk = New frmDelayAsk
                g_frmDelayOrAsk.MdiParent = g_frmMain
                g_frmDelayOrAsk.Show()
                blnDelayOrAsk = True
            End If
            ShowChildform(g_frmDelayOrAsk)
            ' The order id is looked up from the FactureNo in column 0, with the other getOrderID
            ' arguments fixed as shown. The result is stored in MID before getFacInfo is called on
            ' the same form.
            g_frmDelayOrAsk.MID = getOrderID(CStr(dgvAskDetail.CurrentRow.Cells(0).Value), 0, 0, True, 0, -1)
            g_frmDelayOrAsk.getFacInfo()
            ActiveFNO()
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description & "。")
            WriteErrLogFile("frmAskRemind", "dgvAskDetail.CellDoubleClick", Err.Description)
        End Try
    End Sub

End Class
