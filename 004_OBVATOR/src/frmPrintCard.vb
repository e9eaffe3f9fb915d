'卡片打印：按日期查出订单，勾选要制卡的，选卡片格式（PrintSetting 中定义的），经 PrintDefCardF 打印
Public Class frmPrintCard
    ''' <summary>
    ''' Filled by btnPrint_Click before printing starts and read by every PrintPage call, so it must
    ''' stay a field rather than a local.
    ''' </summary>
    Dim listCardFID As New ArrayList            '勾选的订单 ID
    ''' <summary>
    ''' Result of ReadCardDef for the chosen format, passed on to PrintDefCardF for each page.
    ''' </summary>
    Dim blnHaveCardFormat As Boolean = False

    Private Sub frmPrintCard_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.Top = (sizePForm.Height - Me.Height) / 4
            Me.Left = (sizePForm.Width - Me.Width) / 2
            cboDateKind.SelectedIndex = 0
            dtpStart.Value = Today
            dtpEnd.Value = Today
            ParResultToCBO(cboCardKind, "select distinct Kind from PrintSetting order by Kind", 0)
            '本机参数中的卡片格式和制卡打印机
            cboCardKind.Text = ReadTheOneXmlNode("InPut", "CardFormat", "")
            Dim strPrinter As String = ReadTheOneXmlNode("InPut", "CardPrint", "")
            ' Without a saved printer name the document keeps the default printer.
            If strPrinter <> "" Then pdocDefCard.PrinterSettings.PrinterName = strPrinter
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmPrintCard", "frmPrintCard_Load", Err.Description)
        End Try
    End Sub

    Private Sub frmPrintCard_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        blnfrmPrintCard = False
    End Sub

    '所选日期内未取消的订单，默认全部勾选
    Private Sub cmdSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSearch.Click
        Try
            ' Choose is 1-based: index 0 → AcceptDate, 1 → DeliverDate, 2 → SendTime; a column
            ' name cannot be a parameter, so one of these three fixed names is joined into the
            ' SQL.
            Dim strDate As String = Choose(cboDateKind.SelectedIndex + 1, "AcceptDate", "DeliverDate", "SendTime")
            ' The end bound is the day after dtpEnd and exclusive, so the whole end day is
            ' included, e.g. start = end = today gives [today 00:00, tomorrow 00:00).
            Dim dt As DataTable = ParamTable("select ID,FactureNo 订单号,HName 医院,DName 医生,PName 患者,AcceptDate 接单日期,DeliverDate 交货日期 from Mechanic " & _
                "where Isnull(IsCancel,0)=0 and " & strDate & ">=@p0 and " & strDate & "<@p1 order by FactureNo", dtpStart.Value.Date, dtpEnd.Value.Date.AddDays(1))
            ' Added after the fill; the DefaultValue of True marks every fetched order for
            ' printing, and SetOrdinal(0) makes it the first column.
            Dim colCard As New DataColumn("制卡", GetType(Boolean)) With {.DefaultValue = True}
            dt.Columns.Add(colCard)
            colCard.SetOrdinal(0)
            dgvList.DataSource = dt
            ' Only the 制卡 check box can be edited; the order data is read-only.
            For Each col As DataGridViewColumn In dgvList.Columns
                col.ReadOnly = col.Name <> "制卡"
            Next
            ' ID stays in the DataTable for btnPrint_Click but is not shown.
            dgvList.Columns("ID").Visible = False
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmPrintCard", "cmdSearch_Click", Err.Description)
        End Try
    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        Try
            ' Commits a check box edit still in progress so the last click is counted.
            dgvList.EndEdit()
            listCardFID.Clear()
            If dgvList.DataSource IsNot Nothing Then
                For Each dr As DataRow In CType(dgvList.DataSource, DataTable).Rows
                    If dr("制卡") = True Then listCardFID.Add(dr("ID"))
                Next
            End If
            If listCardFID.Count = 0 Then
                MsgBox("请先选择订单！")
                Exit Sub
            End If
            If Trim(cboCardKind.Text) = "" Then
                MsgBox("请选择要打印的卡片格式！")
                Exit Sub
            End If
            ' A log entry is written for every selected order before printing or preview begins.
            For Each intMID As Integer In listCardFID
                SaveBLog("制卡", intMID, "", "卡片制作", "")
            Next
            ' Clears the card-printing state left by an earlier run, then loads page layout and
            ' card definition for the chosen format.
            listCardTempID.Clear()
            g_strDefCardName = ""
            getCardFormat(0, Trim(cboCardKind.Text))        '每页张数、卡片间距和边距
            blnHaveCardFormat = ReadCardDef("", Trim(cboCardKind.Text))
            ' With preview unchecked, pdocDefCard prints straight to the printer chosen in Load.
            If chkPreView.Checked Then
                PrintPreTest.ShowDialog()
            Else
                pdocDefCard.Print()
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub pdocDefCard_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles pdocDefCard.PrintPage
        ' Each page passes the same order list, format flag and format name; this handler sets
        ' nothing else on e.
        PrintDefCardF(e, listCardFID, blnHaveCardFormat, "one", 0, "", Trim(cboCardKind.Text))
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub
End Class
