' Gathers quality-check records into two grid views chosen by cboKind: a per-order view, where
' picking an order number in FnoListBox lists that order's procedures with their checks, and a
' summary view, where Search pivots checks in a date range into one √/× column per standard
' content. The field OutProcedure is loaded once at Load from the 'DirectOut' system settings and
' is shared by the radio buttons, GetProcedure, DgwItems, Search and btnPrint_Click to separate
' outgoing-procedure checks from process checks. In the per-order view, rows that carry a check
' are coloured light blue by showQC, and that colour is what btnPrint_Click later uses to pick
' rows for printing. Printing builds a DataTable per check and standard kind, turns it into an
' ADODB recordset and previews it in the report engine, while the Excel button copies the visible
' grid cell by cell.
Imports System.Text

Public Class frmNewCheckQCGather
    ''' <summary>
    ''' Raised only while FnoListBox_SelectedIndexChanged removes an order that has no check
    ''' content, because Items.Remove changes the selection and re-enters that same handler, which
    ''' must then return at once.
    ''' </summary>
    Dim blnRemovingItem As Boolean = False
    ''' <summary>
    ''' Comma-separated list of single-quoted procedure names built by getOutProcedure, e.g.
    ''' settings "A" and "B" give "'A','B'", so it can be pasted straight into SQL in(...) clauses;
    ''' an empty value means none is configured and Search refuses to run.
    ''' </summary>
    Dim OutProcedure As String = ""
    ''' <summary>
    ''' Resets dgwSet to an empty table with the column headers of the chosen view and switches the
    ''' panel and print button to match it; any other Kind text leaves the grid as it is.
    ''' </summary>
    Private Sub dgwSetload(ByVal Kind As String)
        Dim sql As String = ""
        Select Case Kind
            Case "单张报表"
                ' "top 0" with literal aliased columns returns no rows but a full set of named
                ' columns, so the grid shows only headers until data is loaded.
                sql = " Select top 0 '' '工序名称','' '操作人员','' '加工时间','' '自检结果','' '下个工序接收人','' '接收时间','' '过程质检结果','' '过程质检操作人','' '质检时间','' '备注' "
                Me.Panel2.Visible = False
                ' The print button appears only when the character at position 85 of gUserPurview
                ' is "1"; Substring needs that string to be at least 86 characters long.
                If gUserPurview.Substring(85, 1) <> "1" Then
                    Me.btnPrint.Visible = False
                Else
                    Me.btnPrint.Visible = True
                End If
            Case "汇总报表"
                sql = " Select top 0 '' '订单号','' '品种','' '质检人','' '质检标准','' '质检结果' "
                Me.Panel2.Visible = True
                Me.btnPrint.Visible = False
        End Select
        If sql <> "" Then
            Me.dgwSet.DataSource = GetDataResult(sql).Tables(0)
        End If
    End Sub
    ''' <summary>
    ''' Returns the distinct standard content texts used by checks in the chosen date range that
    ''' pass the same filters as Search; Search turns each returned row into one pivot column, so
    ''' row order here decides column order there.
    ''' </summary>
    Private Function DgwItems(ByVal OutProcedure As String) As DataTable
        Dim Sql As String = "", SqlItem As String
        Dim dateStart, dateEnd As String
        ' Both pickers are widened to whole days, so choosing the same day in both covers that day
        ' from midnight to its last second.
        dateStart = getDateAndTime(modGlobalFunction.[getType].type_Smalldate, Me.dtpStart.Value, 1) + " 00:00:00"
        dateEnd = getDateAndTime(modGlobalFunction.[getType].type_Smalldate, Me.dtpend.Value, 1) + " 23:59:59"
        Dim Where1 As String = "" '全部

        SqlItem = ""

        ' Empty or "全部" in a combo means no filter; quotes are doubled so the text stays inside
        ' its SQL literal.
        If Me.cboPBigKind.Text <> "" And Me.cboPBigKind.Text <> "全部" Then Where1 += " And Sp.KindID =(Select ID From StanderKind Where Name='" + Me.cboPBigKind.Text.Replace("'", "''") + "') "
        If Me.cboPKind.Text <> "" And Me.cboPKind.Text <> "全部" Then Where1 += " And P.Kind ='" + Me.cboPKind.Text.Replace("'", "''") + "' "
        If Me.txtFNo.Text <> "" Then Where1 += " And m.FactureNo='" + Me.txtFNo.Text.Replace("'", "''") + "'"
        ' Search returns before calling here when OutProcedure is blank, so the in(...) and not
        ' in(...) lists are never empty.
        If Me.rdbOutput.Checked = True Then
            SqlItem += String.Concat(" And sc.CheckProcedure in(", OutProcedure, ") ")
        ElseIf Me.rdbProcess.Checked = True Then
            SqlItem += String.Concat(" And sc.CheckProcedure not in(", OutProcedure, ") ")
        End If
        '工序名称
        If (Not IsNothing(Me.lstProcedure.SelectedItem)) Then
            SqlItem += " And sc.CheckProcedure ='" & Me.lstProcedure.SelectedItem.ToString.Replace("'", "''") & "' "
        End If
        ' SqlItem is used twice: inside the check subquery as written, and with sc.CheckProcedure
        ' renamed to Dept against StanderKindContent, so only contents whose Dept passes the same
        ' procedure filter are kept; the joins then tie each content to checks in range, their
        ' orders, products and the product's standard kind.
        Sql = "select distinct  skc.Content  from ( select ID,KindID,Content from StanderKindContent  " & _
            vbTab & vbTab & "where ID>0 " & SqlItem.Replace("sc.CheckProcedure", "Dept") & ") skc  join ( select  mid ,scd.StanderKindContentID " & _
            vbTab & vbTab & "from StanderCheck sc " & _
            vbTab & vbTab & "join StanderCheckdetail scd on sc.id=scd.StanderCheckID " & _
            vbTab & vbTab & "where OperatTime Between '" & dateStart & "' And '" & dateEnd & "'  " & SqlItem & " ) sc on sc.StanderKindContentID=skc.id " & _
            vbTab & vbTab & "join (select m.ID MID,m.Factureno,Toothkind  from mechanic m join mdetail md on m.id =md.mid ) m on m.mid=sc.mid " & _
            vbTab & vbTab & "join Product P on m.toothkind=p.Name " & _
            vbTab & vbTab & "join StanderProduct sp on sp.ProductID=P.ID and sp.KindID=skc.KindID        Where m.MID>0 " & Where1

        Return GetDataResult(Sql).Tables(0)
    End Function
    ''' <summary>
    ''' Formats the summary grid after Search binds it: hides the MID and SCID key columns, sets
    ''' widths and freezes the order-number column, then fills 品种 row by row and makes the grid
    ''' read-only.
    ''' </summary>
    Private Sub F5_dwSet()
        Dim ColTemp As Integer = 0
        Dim RowTemp As Integer = 0
        Dim Field As Integer = 3 '起始列从工艺开始
        Dim cols As Integer = dgwSet.Columns.Count - 4
        Me.dgwSet.ColumnHeadersHeight = 120
        Me.dgwSet.Columns("MID").Visible = False
        Me.dgwSet.Columns("SCID").Visible = False
        Me.dgwSet.Columns("订单号").Width = 80
        Me.dgwSet.Columns("品种").Width = 100
        Me.dgwSet.Columns("质检人").Width = 48
        Me.dgwSet.Columns("订单号").Frozen = True
        ' The last grid row is treated across this form as the empty new-row placeholder, so loops
        ' stop at Count - 2 and "has data" checks use Count > 1.
        For RowTemp = 0 To Me.dgwSet.Rows.Count - 2
            ' Search leaves 品种 as '' so the pivot grouping is not split by product; here one query
            ' per row fetches the toothkind whose product is linked, through the standard kind, to
            ' the contents of that row's check.
            Me.dgwSet.Rows(RowTemp).Cells("品种").Value = GetFirstRecord(" select  distinct toothkind from mechanic m " & _
            "  join  (select distinct toothkind ,mid  from mdetail ) md on m.id=md.mid   and m.ID =" & Me.dgwSet.Rows.Item(RowTemp).Cells("MID").Value & _
            " join StanderCheck sc on sc.mid=m.id  and sc.ID =" & Me.dgwSet.Rows.Item(RowTemp).Cells("SCID").Value & _
            " join StanderCheckdetail scd on sc.id=scd.StanderCheckID   " & _
            " join StanderKindContent skc on skc.id=scd.StanderKindContentID   " & _
            " join StanderProduct sp on skc.kindID=sp.KindID  " & _
            " join Product p on p.id=sp.productID and p.Name=md.toothkind  ", 0, 1)
        Next
        Me.dgwSet.ReadOnly = True

    End Sub
    ''' <summary>
    ''' Reads every 'DirectOut' row from systemset and appends its Value1 in single quotes to
    ''' OutProcedure, comma-separated; with no rows OutProcedure stays empty.
    ''' </summary>
    Private Sub getOutProcedure()
        Dim sTemp As Integer = 0
        Dim Sql As String = ""
        Sql = "select isnull(Value1,'') Value1 from systemset where kind='DirectOut'"
        Dim dt As DataTable = DataS(Sql)
        If dt.Rows.Count > 0 Then

            For sTemp = 0 To dt.Rows.Count - 1
                If OutProcedure = "" Then
                    OutProcedure = "'" & dt.Rows(sTemp).Item("Value1").ToString & "'"
                Else
                    OutProcedure += "," & "'" & dt.Rows(sTemp).Item("Value1").ToString & "'"
                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' Refills lstProcedure for the current mode and date range and selects its first item, so
    ''' Search normally has a procedure to filter on.
    ''' </summary>
    Private Sub GetProcedure()
        Dim dateStart, dateEnd As String
        dateStart = getDateAndTime(modGlobalFunction.[getType].type_Smalldate, Me.dtpStart.Value, 1) + " 00:00:00"
        dateEnd = getDateAndTime(modGlobalFunction.[getType].type_Smalldate, Me.dtpend.Value, 1) + " 23:59:59"
        Dim Sql As String = ""
        Dim dt As New DataTable
        Dim i As Integer = 0
        Me.lstProcedure.Items.Clear()
        If Me.rdbProcess.Checked = True Then
            ' Without configured outgoing procedures no exclusion is added and every checked
            ' procedure in the range is listed.
            If OutProcedure <> "" Then Sql = "  and  CheckProcedure Not in (" + OutProcedure + ")"
            Sql = "Select distinct CheckProcedure  from StanderCheck where OperatTime Between '" + dateStart + "' and '" + dateEnd + "' " + Sql
            dt = DataS(Sql)
            If dt.Rows.Count > 0 Then
                For i = 0 To dt.Rows.Count - 1
                    Me.lstProcedure.Items.Add(dt.Rows(i).Item("CheckProcedure"))
                Next
            End If
        Else
            ' Outgoing mode lists the configured names with their quotes removed, e.g. "'A','B'"
            ' gives A and B; an empty OutProcedure splits into one empty string, which adds a
            ' single blank item.
            Dim outProcedureNames() As String = OutProcedure.Split(",")
            For i = 0 To outProcedureNames.Length - 1
                Me.lstProcedure.Items.Add(outProcedureNames(i).Replace("'", ""))
            Next
        End If

        ' Auto-selecting index 0 means the selected procedure is always added as a filter by
        ' DgwItems and Search when the list has items.
        If Me.lstProcedure.Items.Count > 0 Then Me.lstProcedure.SelectedIndex = 0
    End Sub
    ''' <summary>
    ''' Builds and binds the summary pivot: DgwItems supplies the content texts, each becomes a CASE
    ''' column in an inner query, and an outer GROUP BY with MAX collapses one check's detail rows
    ''' into a single grid row with √, × or blank per content.
    ''' </summary>
    Private Sub Search()
        Dim sql As String = "", ColumnEN As String = "", ColumnCN As String = ""
        Dim i As Integer = 0, dt As New DataTable, dt2 As New DataTable
        Dim dateStart, dateEnd As String
        dateStart = getDateAndTime(modGlobalFunction.[getType].type_Smalldate, Me.dtpStart.Value, 1) + " 00:00:00"
        dateEnd = getDateAndTime(modGlobalFunction.[getType].type_Smalldate, Me.dtpend.Value, 1) + " 23:59:59"
        Dim Col As List(Of String) = New List(Of String)
        Dim ColIndex As List(Of String) = New List(Of String)
        If OutProcedure.Trim = "" Then
            MsgBox("请先在系统设置中指定出厂质检工序！")
            Exit Sub
        End If
        ' A selection is demanded only when there are several procedures; with one or none the
        ' check is skipped.
        If Me.lstProcedure.Items.Count > 1 Then
            If IsNothing(Me.lstProcedure.SelectedItem) Then
                MsgBox("请选择质检工序！")
                Exit Sub
            End If
        End If
        dt = DgwItems(OutProcedure)
        ColumnEN = ""
        ColumnCN = ""
        For i = 0 To dt.Rows.Count - 1
            ' For content row 0 with text X this adds "(Case When SKC.Content='X' then ... end)
            ' '标准0'", so each joined detail row puts its mark only into the column of its own
            ' content and '' everywhere else.
            ColumnEN += String.Concat(" ,(Case When SKC.Content='", dt.Rows(i).Item(0), "' then case when scd.content=1 then '√' else '×' end else '' end )  '标准", i, "' ")
            ' SQL Server limits identifiers, quoted aliases included, to 128 characters, so longer
            ' texts are aliased "i*" and their full text is kept in Col at the same index as the
            ' alias in ColIndex.
            If dt.Rows(i).Item(0).ToString.Length > 128 Then
                Col.Add(dt.Rows(i).Item(0).ToString)
                ColIndex.Add(i & "*")
                ' MAX over a check's rows returns the mark because the empty string sorts below
                ' any non-empty text.
                ColumnCN += ",cast( max(标准" & i & ")  as varchar )  '" & i & "*' "
            Else
                ColumnCN += ",cast( max(标准" & i & ")  as varchar )  '" & dt.Rows(i).Item(0) & "' "
            End If
        Next
        '显示查询
        sql = " Select 订单号,品种,质检人" + ColumnCN + ",质检结果 ,MID ,SCID " & _
            " From ( "
        ' 品种 is an empty placeholder filled later by F5_dwSet; 质检结果 maps the check's overall
        ' Content '0' to ×, '1' to √, and NULL or anything else to ''.
        sql += " Select Distinct m.FactureNo '订单号','' '品种', CheckPerson  '质检人' " + ColumnEN + " , case   ISNULL(sc.Content,'-1') when '0' then '×' when '1' then '√' else '' end  '质检结果' ,m.ID MID,sc.ID SCID "
        sql += " from mechanic m  join  (select distinct toothkind ,mid,Count(ID) as Coun from mdetail Group by toothkind,mid) md on m.id=md.mid  "
        sql += " join StanderCheck sc on sc.mid=m.id "
        sql += " join StanderCheckdetail scd on sc.id=scd.StanderCheckID  "
        sql += " join StanderKindContent skc on skc.id=scd.StanderKindContentID "
        sql += " join StanderProduct sp on skc.kindID=sp.KindID "
        sql += " join Product p on p.id=sp.productID and p.Name=md.toothkind " & _
               " Where OperatTime Between '" + dateStart + "' And '" + dateEnd + "' "

        ' Same procedure-class and procedure filters as DgwItems, so the pivot columns and the
        ' rows come from the same set of checks.
        If Me.rdbOutput.Checked = True Then
            sql += " And sc.CheckProcedure in (" + OutProcedure + ")"
        ElseIf Me.rdbProcess.Checked = True Then
            sql += " And sc.CheckProcedure not in (" + OutProcedure + ")"
        End If
        If (Not IsNothing(Me.lstProcedure.SelectedItem)) Then
            sql += " And sc.CheckProcedure in ('" & Me.lstProcedure.SelectedItem.ToString.Replace("'", "''") & "') "
        End If

        If Me.cboPBigKind.Text <> "" And Me.cboPBigKind.Text <> "全部" Then sql += " And Sp.KindID =(Select ID From StanderKind Where Name='" + Me.cboPBigKind.Text.Replace("'", "''") + "') "
        If Me.cboPKind.Text <> "" And Me.cboPKind.Text <> "全部" Then sql += " And P.Kind ='" + Me.cboPKind.Text.Replace("'", "''") + "' "
        If Me.txtFNo.Text <> "" Then sql += " And m.FactureNo='" + Me.txtFNo.Text.Replace("'", "''") + "'"
        ' The clause from getQueryLimitMID is written against Mechanic.id, so it is renamed to the
        ' alias m used in this query.
        sql += getQueryLimitMID.Replace("Mechanic.id", "m.id")
        ' The inner grouping keeps SKC.Content and scd.content so every content's mark survives
        ' until the outer grouping merges them per order, inspector, result and check.
        sql += "  group by m.id, m.factureno ,CheckPerson ,sc.ID,sc.Content,SKC.Content,scd.content  "
        sql += "  ) AA Group by 订单号,品种,质检人,质检结果,MID,SCID  "
        dt2 = GetDataResult(sql).Tables(0)
        ' Clearing the source first drops the previous column set before binding a table whose
        ' columns differ with every search.
        Me.dgwSet.DataSource = Nothing
        Me.dgwSet.DataSource = dt2
        ' Puts back the full text of long contents, e.g. a column named "3*" gets the Col entry
        ' stored beside "3*" in ColIndex.
        For i = 0 To Me.dgwSet.ColumnCount - 1
            If ColIndex.IndexOf(Me.dgwSet.Columns(i).Name) > -1 Then
                Me.dgwSet.Columns(i).HeaderText = Col.Item(ColIndex.IndexOf(Me.dgwSet.Columns(i).Name))
            End If
        Next
        Call F5_dwSet()
    End Sub
    ''' <summary>
    ''' Opens a visible Excel workbook and copies dgwSet into its first sheet: a title merged into
    ''' row 1, visible headers in row 2 and cell values from row 3 down, with hidden columns leaving
    ''' blank sheet columns because each grid column keeps its own position.
    ''' </summary>
    Private Function DataGridViewToExcel(ByVal DataGridView As DataGridView, Optional ByVal Kind As Integer = 0) As Object
        Dim Cnt As Integer = 0
        Dim Excel As New Excel.Application
        Dim ExWorkBoox As Excel.Workbook = Excel.Workbooks.Add
        Dim ExWorkSheet As Excel.Worksheet = ExWorkBoox.Worksheets(1)
        Dim i As Integer
        Dim q As Integer
        Dim ColCount As Integer

        ' Kind sets the last exported index, and the loops run to it inclusively: with 10 columns
        ' Kind 0 exports indexes 0–9, Kind 1 exports 0–8 and Kind 2 exports 0–7.
        If Kind = 1 Then 'y 第年
            ColCount = DataGridView.Columns.Count - 2
        ElseIf Kind = 0 Then 'M 第月
            ColCount = DataGridView.Columns.Count - 1
        ElseIf Kind = 2 Then 'w 第周
            ColCount = DataGridView.Columns.Count - 3
        End If

        Excel.Visible = True
        ExWorkSheet.Activate()

        For i = 0 To ColCount
            If DataGridView.Columns(i).Visible = True Then Excel.Cells(2, i + 1).FormulaR1C1 = DataGridView.Columns(i).HeaderText
        Next

        ''add title

        Excel.Range(Excel.Cells(1, DataGridView.Columns.Count \ 2), Excel.Cells(1, DataGridView.Columns.Count \ 2 + 1)).Merge()
        Excel.Cells(1, DataGridView.Columns.Count \ 2) = "质检查询结果"
        For i = 0 To DataGridView.Rows.Count - 1
            For q = 0 To ColCount
                If DataGridView.Columns(q).Visible = True Then
                    ' DBNull and Nothing both become empty cells; other values are written as
                    ' trimmed text.
                    If IsDBNull(DataGridView.Rows(i).Cells(q).Value) Or DataGridView.Rows(i).Cells(q).Value Is Nothing Then
                        Excel.Cells(i + 3, q + 1).FormulaR1C1 = ""
                    Else
                        Excel.Cells(i + 3, q + 1).FormulaR1C1 = Trim(DataGridView.Rows(i).Cells(q).Value.ToString())
                    End If
                End If
            Next
            ' Writing cell by cell is slow, so messages are pumped after each row to keep the form
            ' responsive.
            Application.DoEvents()
        Next

        Excel.Cells.HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter
        Excel.WindowState = Microsoft.Office.Interop.Excel.XlWindowState.xlMaximized
        Excel.Visible = True

        Excel.Visible = True

        ' Only the references are dropped; the workbook stays open in Excel for the user.
        Excel = Nothing
        ExWorkBoox = Nothing
        ExWorkSheet = Nothing

    End Function
    ''' <summary>
    ''' Colours the 工序名称 cell light blue for every row whose SID is above zero, i.e. a procedure
    ''' that has a check record; btnPrint_Click relies on this colour to pick rows.
    ''' </summary>
    Private Sub showQC()
        Dim i As Integer = 0
        For i = 0 To Me.dgwSet.Rows.Count - 2
            If Me.dgwSet.Rows(i).Cells("SID").Value > 0 Then
                Me.dgwSet.Rows(i).Cells("工序名称").Style.BackColor = Color.LightBlue
            End If
        Next
    End Sub
    ''' <summary>
    ''' Returns True when the named Dept row has a non-zero ISQC (NULL counts as 0); when no Dept
    ''' row matches, nothing is assigned and the function returns False.
    ''' </summary>
    Private Function IsQCdept(ByVal dept As String) As Boolean
        Dim sqlstr As String = ""
        Dim DT As DataTable = New DataTable
        ' If turns a Nothing name into an empty string so Replace is not called on Nothing.
        sqlstr = " Select isnull(ISQC,0) From Dept where Name='" + If(dept, String.Empty).Replace("'", "''") + "' "
        DT = GetDataResult(sqlstr).Tables(0)
        If DT.Rows.Count > 0 Then
            If DT.Rows(0).Item(0) = 0 Then
                IsQCdept = False
            Else
                IsQCdept = True
            End If
        Else

        End If
    End Function

    Private Sub frmNewCheckQCGather_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' Resets the shared blnCheckQCGather flag to False.
        blnCheckQCGather = False
    End Sub

    ''' <summary>
    ''' Order matters here: setting cboKind fires its handler and lays out the grid, getOutProcedure
    ''' must run before rdbProcess is checked because that fires rdbOutput_CheckedChanged and
    ''' GetProcedure, which read OutProcedure, and a changed dtpDate value fills FnoListBox with
    ''' that day's orders.
    ''' </summary>
    Private Sub frmNewCheckQCGather_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.cboKind.SelectedIndex = 0
            ResultToCBO(Me.cboPBigKind, "Select Distinct Name From StanderKind Where Exists(Select Distinct Kindid From StanderProduct where KINDID=StanderKind.ID )", 1)
            ResultToCBO(Me.cboPKind, "select Distinct Kind from Product", 1)
            ' The Excel button is disabled unless the character at position 84 of gUserPurview is
            ' "1".
            If gUserPurview.Substring(84, 1) <> "1" Then
                Me.btnExcel.Enabled = False
            End If
            getOutProcedure()
            Me.dtpDate.Value = Now
            Me.rdbProcess.Checked = True

        Catch ex As Exception
            MsgBox("发生错误！错误号：" + CType(Err.Number, String) + "；错误源：" + Err.Source + _
                       "；错误描述：" + Err.Description + "。", MsgBoxStyle.OkCancel, 1)
            WriteErrLogFile(CType(Me, Object).Name, System.Reflection.MethodInfo.GetCurrentMethod.Name, Err.Description)
        End Try
    End Sub

    Private Sub cboKind_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboKind.SelectedIndexChanged
        Try
            ' Switches between the two grid layouts using the combo's text.
            Me.dgwSetload(Me.cboKind.Text)
        Catch ex As Exception
            MsgBox("发生错误！错误号：" + CType(Err.Number, String) + "；错误源：" + Err.Source + _
                       "；错误描述：" + Err.Description + "。", MsgBoxStyle.OkCancel, 1)
            WriteErrLogFile(CType(Me, Object).Name, System.Reflection.MethodInfo.GetCurrentMethod.Name, Err.Description)
        End Try
    End Sub

    ''' <summary>
    ''' On Enter, an order number not yet listed is added to FnoListBox only if a Mechanic row has
    ''' it, and selecting it loads its procedures; a number already listed is just selected again.
    ''' </summary>
    Private Sub NumTextBox_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles NumTextBox.KeyUp
        Try
            If e.KeyCode <> Keys.Enter Then
                Exit Sub
            End If
            If Me.NumTextBox.Text.Trim <> "" And Me.FnoListBox.Items.IndexOf(Me.NumTextBox.Text) < 0 Then
                If countKind("select ID from Mechanic where FactureNo='" & Me.NumTextBox.Text.Replace("'", "''") & "'") > 0 Then
                    Me.FnoListBox.Items.Add(Me.NumTextBox.Text)
                    Me.FnoListBox.SelectedIndex = Me.FnoListBox.Items.IndexOf(Me.NumTextBox.Text)
                Else
                    MsgBox("不存在此单号！请重新输入。", MsgBoxStyle.Information, "温馨提示")
                    Me.NumTextBox.SelectAll()
                    Exit Sub
                End If
            Else
                ' Blank or already listed text lands here; for text not in the list IndexOf
                ' returns -1, which clears the selection.
                Me.FnoListBox.SelectedIndex = Me.FnoListBox.Items.IndexOf(Me.NumTextBox.Text)
            End If
            Me.NumTextBox.SelectAll()
            Exit Sub

        Catch ex As Exception
            MsgBox("发生错误！错误号：" + CType(Err.Number, String) + "；错误源：" + Err.Source + _
                       "；错误描述：" + Err.Description + "。", MsgBoxStyle.OkCancel, 1)
            WriteErrLogFile(CType(Me, Object).Name, System.Reflection.MethodInfo.GetCurrentMethod.Name, Err.Description)
        End Try

    End Sub

    ''' <summary>
    ''' Shows the procedure history of the selected order: it resolves the order number to one
    ''' Mechanic ID, asking the user through frmSelectNO when several have checks, then binds that
    ''' order's procedures with any matching check.
    ''' </summary>
    Private Sub FnoListBox_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles FnoListBox.SelectedIndexChanged
        Dim dt As New DataTable
        Dim i As Integer = 0
        Dim sql As String = ""
        Try
            If blnRemovingItem = True Or Me.FnoListBox.SelectedItem Is Nothing Then Exit Sub
            sql = ""
            dt = New DataTable
            i = 0
            sql = "select distinct M.ID from Mechanic m join StanderCheck sc on m.id=sc.mid where FactureNO='" + Trim(Me.FnoListBox.SelectedItem).Replace("'", "''") + "'"
            dt = GetDataResult(sql).Tables(0)
            ' With no Mechanic row that has a check, i stays 0, the later query returns nothing
            ' and the order is removed from the list with a message.
            If dt.Rows.Count = 1 Then i = CType(dt.Rows(0).Item(0), Integer)
            If dt.Rows.Count > 1 Then
                Dim SFO As New frmSelectNO
                SFO.strFNO = Trim(Me.FnoListBox.SelectedItem)
                SFO.ShowDialog()
                ' When frmSelectNO leaves intResult at 0 the grid is left unchanged.
                If SFO.intResult = 0 Then Exit Sub
                i = SFO.intFID
            End If
            '读工序内容
            sql = " Select Distinct M.DProcedure '工序名称',M.EName '操作人员',M.STime '加工时间',case when M.ISRedo <> -1 then '不合格' else '合格' end  '自检结果',M.Accepter '下个工序接收人',M.FTime '接收时间', "
            sql += " case when S.Content=0 then '不合格' else '合格' End '过程质检结果',M.EName '过程质检操作人',S.OperatTime '质检时间',M.Remark '备注',M.ID,isnull(S.ID,0) SID,M.MID From  "
            ' The left join keeps procedures without a check; isnull turns their SID into 0, which
            ' showQC leaves uncoloured and the double-click ignores.
            sql += " MProcedure M Left Join StanderCheck S On M.ID=S.MPID  and m.MID=s.mid "
            sql += " Where m.mid in (select mid from StanderCheck where mid =" & i & " )  Order by M.STime "
            dt = GetDataResult(sql).Tables(0)
            If dt.Rows.Count > 0 Then
                Me.dgwSet.DataSource = dt
                Me.dgwSet.Columns("ID").Visible = False
                Me.dgwSet.Columns("SID").Visible = False
                Me.dgwSet.Columns("MID").Visible = False
                Call showQC()
            Else
                ' The flag must be raised before Remove, because removing the selected item raises
                ' this handler again.
                blnRemovingItem = True
                MsgBox("当前订单没有过程质检内容！")
                Me.FnoListBox.Items.Remove(Me.FnoListBox.SelectedItem)
                blnRemovingItem = False
                Exit Sub
            End If
        Catch ex As Exception
            MsgBox("发生错误！错误号：" + CType(Err.Number, String) + "；错误源：" + Err.Source + _
                       "；错误描述：" + Err.Description + "。", MsgBoxStyle.OkCancel, 1)
            WriteErrLogFile(CType(Me, Object).Name, System.Reflection.MethodInfo.GetCurrentMethod.Name, Err.Description)
        End Try
    End Sub

    Private Sub cmdSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSearch.Click

        Try
            Call Search()
        Catch ex As Exception
            MsgBox("发生错误！错误号：" + CType(Err.Number, String) + "；错误源：" + Err.Source + _
                       "；错误描述：" + Err.Description + "。", MsgBoxStyle.OkCancel, 1)
            WriteErrLogFile(CType(Me, Object).Name, System.Reflection.MethodInfo.GetCurrentMethod.Name, Err.Description)
        End Try
    End Sub

    Private Sub txtFNo_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtFNo.KeyUp
        Try
            ' Enter in the order-number filter runs the same summary search as the search button.
            If e.KeyCode = Keys.Enter Then Call Search()
        Catch ex As Exception
            MsgBox("发生错误！错误号：" + CType(Err.Number, String) + "；错误源：" + Err.Source + _
                       "；错误描述：" + Err.Description + "。", MsgBoxStyle.OkCancel, 1)
            WriteErrLogFile(CType(Me, Object).Name, System.Reflection.MethodInfo.GetCurrentMethod.Name, Err.Description)
        End Try
    End Sub

    Private Sub btnExcel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExcel.Click
        Try
            ' Count > 1 means at least one data row besides the placeholder; Kind 0 exports every
            ' column.
            If Me.dgwSet.Rows.Count > 1 Then
                Call DataGridViewToExcel(dgwSet, 0)
            Else
                Exit Sub
            End If
        Catch ex As Exception
            MsgBox("发生错误！错误号：" + CType(Err.Number, String) + "；错误源：" + Err.Source + _
                       "；错误描述：" + Err.Description + "。", MsgBoxStyle.OkCancel, 1)
            WriteErrLogFile(CType(Me, Object).Name, System.Reflection.MethodInfo.GetCurrentMethod.Name, Err.Description)
        End Try
    End Sub

    ''' <summary>
    ''' In the per-order view, deletes the current row's procedure together with its check: the
    ''' StanderCheck rows matching order number, MPID (cell 10) and procedure name, the details of
    ''' the first such check, and the MProcedure row, sent as one batch, then removes the grid row
    ''' once executeSQL reports success.
    ''' </summary>
    Private Sub tsmiDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiDelete.Click
        Dim sql As String = ""
        Dim DT As New DataTable
        Dim mID As Integer = 0, SID As Integer = 0

        Try
            Select Case Me.cboKind.SelectedIndex
                Case 0
                    '判断品种是否有权限进行删除
                    If IsQCdept(Me.dgwSet.CurrentRow.Cells(0).Value) = False Then Exit Sub
                    '删除所有本部门的质检内容
                    Dim fNo As String = Convert.ToString(Me.FnoListBox.SelectedItem).Replace("'", "''")
                    ' Cell 0 is 工序名称, which is also what IsQCdept is checked against above.
                    Dim procName As String = Convert.ToString(Me.dgwSet.CurrentRow.Cells(0).Value).Replace("'", "''")
                    Dim mpID As Integer = CType(Me.dgwSet.CurrentRow.Cells(10).Value, Integer)
                    sql = " Select ID From StanderCheck where MID in (Select ID From mechanic where Factureno ='" & fNo & "') And MPID=" & mpID & " " & _
                            " And CheckProcedure='" & procName & "' "
                    ' When no check matches, Rows(0) throws and the Catch shows the error, so
                    ' nothing is deleted.
                    DT = GetDataResult(sql).Tables(0)
                    ' The details go first, before the StanderCheck row they point to through
                    ' StanderCheckID.
                    sql = " Delete standercheckdetail Where StanderCheckID=" & CType(DT.Rows(0).Item(0), Integer) & " "
                    sql += "Delete StanderCheck where MID in (Select ID From mechanic where Factureno ='" & fNo & "') And MPID=" & mpID & " " & _
                            " And CheckProcedure='" & procName & "' "
                    '要删除质检人来自MProcedure的名单,工序信息
                    sql += " Delete MProcedure where ID=" & mpID & " "
                    If executeSQL(sql) = True Then
                        Me.dgwSet.Rows.Remove(Me.dgwSet.CurrentRow)
                    End If
                Case 1

            End Select
        Catch ex As Exception
            MsgBox("发生错误！错误号：" + CType(Err.Number, String) + "；错误源：" + Err.Source + _
                       "；错误描述：" + Err.Description + "。", MsgBoxStyle.OkCancel, 1)
            ' The log uses a fixed method name instead of reflection.
            WriteErrLogFile(CType(Me, Object).Name, "删除ToolStripMenuItem_Click", Err.Description)
        End Try
    End Sub

    ''' <summary>
    ''' A right-click in the per-order view on a real data cell selects that row and makes it
    ''' current, so the context menu and tsmiDelete_Click act on the row under the mouse; headers,
    ''' the placeholder row and the summary view hide the menu.
    ''' </summary>
    Private Sub dgwSet_CellMouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgwSet.CellMouseUp
        Try
            If e.Button = Windows.Forms.MouseButtons.Right Then
                If Me.cboKind.SelectedIndex = 1 Then
                    Me.cmnDelete.Visible = False
                    Exit Sub
                End If
                ' Count - 2 < 0 means the grid holds only the placeholder row.
                If Me.dgwSet.Rows.Count - 2 < 0 _
               Or e.RowIndex < 0 _
               Or e.RowIndex > Me.dgwSet.Rows.Count - 2 _
               Or e.ColumnIndex < 0 Then
                    Me.cmnDelete.Visible = False
                    Exit Sub
                Else
                    Me.dgwSet.ClearSelection()
                    '获取当前单元格
                    Me.dgwSet.Rows(e.RowIndex).Selected = True
                    Me.dgwSet.CurrentCell = Me.dgwSet.Rows(e.RowIndex).Cells(e.ColumnIndex)
                    Me.cmnDelete.Visible = True

                End If
            End If
        Catch ex As Exception
            MsgBox("发生错误！错误号：" + CType(Err.Number, String) + "；错误源：" + Err.Source + _
                       "；错误描述：" + Err.Description + "。", MsgBoxStyle.OkCancel, 1)
            WriteErrLogFile("frmPJIn", "dgv_Result_CellMouseUp", Err.Description)
        End Try
    End Sub

    ''' <summary>
    ''' A right-click that leaves no row selected, e.g. on empty grid space, hides the delete menu.
    ''' </summary>
    Private Sub dgwSet_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles dgwSet.MouseUp
        Try
            If e.Button = Windows.Forms.MouseButtons.Right Then
                If Me.cboKind.SelectedIndex = 1 Then
                    Me.cmnDelete.Visible = False
                    Exit Sub
                End If
                If Me.dgwSet.SelectedRows.Count = 0 Then Me.cmnDelete.Visible = False
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
            WriteErrLogFile(CType(Me, Object).Name, System.Reflection.MethodInfo.GetCurrentMethod.Name, Err.Description)
        End Try
    End Sub

    ''' <summary>
    ''' Double-clicking a procedure that has a check opens frmNewProcessQC filled with that check
    ''' and its order, with the grids, inputs and action buttons disabled so the dialog only
    ''' displays it.
    ''' </summary>
    Private Sub dgwSet_CellMouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgwSet.CellMouseDoubleClick
        Dim sqlstr As String = ""
        Dim Dt As DataTable
        Dim DeptQC As frmNewProcessQC
        Dim ex As Exception
        Try
            If Not Me.cboKind.SelectedIndex = 0 Then Exit Sub
            If e.RowIndex = Me.dgwSet.Rows.Count - 1 Then Exit Sub
            ' SID is above zero only for procedures joined to a StanderCheck row.
            If CType(Me.dgwSet.CurrentRow.Cells("SID").Value > 0, Boolean) = True Then
                '双击过程质检明细，修复过程质检，填写过程质检结果
                sqlstr = ""
                Dt = New DataTable
                ' Resulting columns are 0 M.MID, 1 CheckProcedure, 2 单号, 3 Content and 4
                ' CheckPerson; the lines below read them by these indexes.
                sqlstr = " Select M.MID,CheckProcedure,(Select Factureno From Mechanic where ID=M.MID) 单号,Content,CheckPerson From MProcedure M join  "
                sqlstr += " StanderCheck S on M.ID=S.MPID Where M.id=" & Me.dgwSet.CurrentRow.Cells(10).Value & " and s.ID=" & Me.dgwSet.CurrentRow.Cells("SID").Value & " "
                Dt = GetDataResult(sqlstr).Tables(0)
                If Dt.Rows.Count > 0 Then
                    DeptQC = New frmNewProcessQC
                    DeptQC.txtAssessorName.Text = Dt.Rows(0).Item(4)
                    ' The ID box is filled with the Employ.Name whose OtherName equals the stored
                    ' CheckPerson.
                    DeptQC.txtAssessorID.Text = GetFirstRecord("Select Name From Employ Where OtherName ='" & Dt.Rows(0).Item(4).ToString.Replace("'", "''") & "'", 0, 0)
                    DeptQC.getAssessor()
                    DeptQC.txtDept.Text = Dt.Rows(0).Item(1)
                    DeptQC.txtQCState.Text = "合格"
                    DeptQC.txtFactureNO.Text = Dt.Rows(0).Item(2)
                    DeptQC.txtFactureNO.Enabled = False
                    DeptQC.getCMaterialInfo(CType(Dt.Rows(0).Item(0), Integer))
                    DeptQC.getReCount(CType(Dt.Rows(0).Item(0), Integer), "")

                    DeptQC.GetQCContent(Me.dgwSet.CurrentRow.Cells("SID").Value)
                    DeptQC.getMechanicInfo(CType(Dt.Rows(0).Item(0), Integer), CType(Dt.Rows(0).Item(2), String))
                    DeptQC.dgvMaterial.ReadOnly = True
                    DeptQC.dgvProduce.ReadOnly = True
                    DeptQC.dgvSet.Enabled = False
                    DeptQC.txtAssessorID.Enabled = False
                    ' Content 1 checks the pass option and disables the fail option; any other
                    ' value does the opposite, so only the stored result can be shown.
                    If Dt.Rows(0).Item(3) = 1 Then
                        DeptQC.radNextResultOk.Checked = True
                        DeptQC.radNextResultBad.Enabled = False
                    Else
                        DeptQC.radNextResultBad.Checked = True
                        DeptQC.radNextResultOk.Enabled = False
                    End If
                    DeptQC.cmdOk.CtlEnabled = False
                    DeptQC.AxchameleonButton1.CtlEnabled = False
                    DeptQC.ShowDialog()
                End If
            End If
        Catch ex
            MsgBox(ex.Message)
            WriteErrLogFile(CType(Me, Object).Name, System.Reflection.MethodInfo.GetCurrentMethod.Name, Err.Description)
        End Try
    End Sub

    Private Sub dtpStart_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpStart.ValueChanged
        Try
            ' The process-mode list depends on the date range, so it is rebuilt whenever a range
            ' picker changes.
            Call GetProcedure()
        Catch ex As Exception
            MsgBox(ex.Message)
            WriteErrLogFile(CType(Me, Object).Name, System.Reflection.MethodInfo.GetCurrentMethod.Name, Err.Description)
        End Try
    End Sub

    Private Sub dtpend_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpend.ValueChanged
        Try
            Call GetProcedure()
        Catch ex As Exception
            MsgBox(ex.Message)
            WriteErrLogFile(CType(Me, Object).Name, System.Reflection.MethodInfo.GetCurrentMethod.Name, Err.Description)
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Try
            Me.Close()
        Catch ex As Exception
            MsgBox(ex.Message)
            WriteErrLogFile(CType(Me, Object).Name, System.Reflection.MethodInfo.GetCurrentMethod.Name, Err.Description)
        End Try
    End Sub

    ''' <summary>
    ''' Handles both radio buttons; each change fires for the button losing its check too, so only
    ''' the newly checked sender does the work.
    ''' </summary>
    Private Sub rdbOutput_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbOutput.CheckedChanged, rdbProcess.CheckedChanged
        Try
            If CType(sender, RadioButton).Checked = True Then
                If Me.rdbProcess.Checked = True Then
                    Me.lstProcedure.Visible = True
                ElseIf Me.rdbOutput.Checked = True Then
                    ' In outgoing mode the list is shown only when more than one outgoing
                    ' procedure is configured, e.g. "'A'" splits to one entry and stays hidden,
                    ' yet GetProcedure still fills and selects it so the search still filters by
                    ' it.
                    If OutProcedure.Split(",").Length > 1 Then
                        Me.lstProcedure.Visible = True
                    Else
                        Me.lstProcedure.Visible = False
                    End If

                End If
                Call GetProcedure()
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
            WriteErrLogFile(CType(Me, Object).Name, System.Reflection.MethodInfo.GetCurrentMethod.Name, Err.Description)
        End Try

    End Sub

    Private Sub dgwSet_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgwSet.CellContentClick

    End Sub

    ''' <summary>
    ''' Loads FnoListBox with the order numbers of Mechanic rows that have a check on the chosen
    ''' day; a day without checks leaves the previous list in place because Clear runs only when
    ''' rows come back.
    ''' </summary>
    Private Sub dtpDate_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpDate.ValueChanged
        Dim sql As String = "", DT As New DataTable, i As Integer = 0, dateStart As String, dateEnd As String
        Try
            dateStart = getDateAndTime(modGlobalFunction.[getType].type_Smalldate, Me.dtpDate.Value, 1) + " 00:00:00"
            dateEnd = getDateAndTime(modGlobalFunction.[getType].type_Smalldate, Me.dtpDate.Value, 1) + " 23:59:59"
            sql = " select distinct isnull(Factureno,'') from mechanic where id in " & _
                        "(Select MID From StanderCheck Where OperatTime>='" + dateStart & "' " & _
                        "And OperatTime<='" + dateEnd & "' ) "
            DT = GetDataResult(sql).Tables(0)
            If DT.Rows.Count > 0 Then
                Me.FnoListBox.Items.Clear()
                For i = 0 To DT.Rows.Count - 1
                    If IsDBNull(DT.Rows(i).Item(0)) = False Then Me.FnoListBox.Items.Add(DT.Rows(i).Item(0))
                Next
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
            WriteErrLogFile(CType(Me, Object).Name, System.Reflection.MethodInfo.GetCurrentMethod.Name, Err.Description)
        End Try

    End Sub
    ''' <summary>
    ''' Fills Sglist with the report's column names in order; PrintQC creates one DataTable column
    ''' per entry, and the last four hold the position text from ChrToPos.
    ''' </summary>
    Private Function FillSgList(ByVal Sglist As ArrayList)
        Sglist.Clear()
        Sglist.Add("序号")
        Sglist.Add("订单编号")
        Sglist.Add("患者")
        Sglist.Add("检验项目")
        Sglist.Add("标准条款")
        Sglist.Add("检验标准")
        Sglist.Add("检验结果")
        Sglist.Add("单项结论")
        Sglist.Add("结果")
        Sglist.Add("检验员")
        Sglist.Add("检验时间")
        Sglist.Add("上左")
        Sglist.Add("上右")
        Sglist.Add("下左")
        Sglist.Add("下右")
    End Function
    ''' <summary>
    ''' Previews one inspection report for check SCID, restricted to standard kind KindID and to
    ''' Mechanic MID: each distinct standard line becomes a report row, and colours, product remarks
    ''' and product names from all joined rows are merged into report variables.
    ''' </summary>
    Private Sub PrintQC(ByVal MID As Integer, ByVal SCID As Integer, ByVal KindID As Integer)
        Dim Sglist As New ArrayList
        Dim _rpt As ACRptEngineX.ACRptEngine
        Dim DataToPrint As New DataTable
        DataToPrint.TableName = "质检报告"
        Dim sb As New StringBuilder
        Dim DT As New DataTable
        Dim j As Integer = 0
        Dim k As String = "", k1 As String = "", ks As String = "", ktime As String = ""
        Dim k4 As String = "", k5 As String = ""
        Dim iCol As Integer = 0
        Dim ColColor As String = ""
        Dim PNAME As String = ""
        Dim ProRemark As String = ""
        Dim ColToothPic As String = ""
        Dim DR As DataRow
        Dim DC As DataColumn
        Dim Title As String = "", PrintKind As String = ""


        FillSgList(Sglist)
        For j = 0 To Sglist.Count - 1
            DC = New DataColumn
            DC.ColumnName = Sglist.Item(j)
            DataToPrint.Columns.Add(DC)
        Next

        ' The result wording is "符合" when the CapName setting contains that substring and "合格"
        ' otherwise, and the fail word is "不" put in front, e.g. "不合格".
        If GetFirstRecord("select Value1 from systemset where Kind ='CapName'", 0, 0).IndexOf("ixsanor") > -1 Then
            PrintKind = "符合"
        Else
            PrintKind = "合格"
        End If
        ' Joins the check, its details and their standard contents of kind KindID to the products
        ' of the Mechanic's details, ordered by FirstKind only.
        sb.Append("Select (select Name from StanderKind Where StanderKind.ID=skc.KindID) CheckKind ,FirstKind ,SecKind ,skc.Content, Isnull(scd.standerResult,'') standerResult ,")

        sb.Append("case  Isnull(scd.Content,0) when 1 then '" & PrintKind & "' else '不" + PrintKind + "' end  OnlyResult,")
        sb.Append("case  Isnull(sc.Content,0) when 1 then '" & PrintKind & "' else '不" + PrintKind + "' end   AllResult,")
        sb.Append(" CheckPerson ,convert(varchar(10),OperatTime ,120) OperatTime,FactureNO,pp.ToothKind,sp.Name,PName,Color,PRemark,")
        sb.Append("(select Remark  from StanderKind Where StanderKind.ID=skc.KindID) '质检大类备注' ")
        sb.Append(" from StanderCheck sc ")
        sb.Append(" join StanderCheckdetail scd on sc.ID =scd.StanderCheckID and sc.ID =" + SCID.ToString + "")
        sb.Append(" join StanderKindContent skc on skc.ID =scd.StanderKindContentID and skc.KindID = " & KindID)
        sb.Append(" join StanderProduct sp on sp.KindID =skc.KindID ")
        sb.Append(" join (  Select distinct p.ID,m.ID MID,m.FactureNO, ToothKind,md.Color,m.Pname,Isnull(P.Remark,'') PRemark from Mechanic m ")
        sb.Append(vbTab & "        join MDetail md on m.ID=md.MID and m.ID  = " & MID)
        sb.Append("         join Product p on md.ToothKind =p.Name ) PP on PP.ID =sp.ProductID and sc.mid=pp.MID order by FirstKind ")

        DT = DataS(sb.ToString)
        Dim CurrentSg As String = ""

        If DT.Rows.Count > 0 Then
            For j = 0 To DT.Rows.Count - 1
                DR = DataToPrint.NewRow
                ' Only consecutive rows are merged: a row is printed when Content, CheckKind and
                ' FirstKind together differ from the previous printed row, so A, A, B give rows
                ' numbered 1 and 2, while every row still feeds the colour, remark and name lists
                ' below.
                If CurrentSg <> CType(DT.Rows(j).Item("Content") & DT.Rows(j).Item("CheckKind") & DT.Rows(j).Item("FirstKind"), String) Then
                    iCol = iCol + 1

                    DR("序号") = iCol
                    DR("订单编号") = DT.Rows(j).Item("FactureNO")
                    DR("患者") = DT.Rows(j).Item("PName")
                    DR("检验项目") = DT.Rows(j).Item("SecKind")
                    DR("标准条款") = DT.Rows(j).Item("FirstKind")
                    DR("检验标准") = DT.Rows(j).Item("Content")
                    DR("检验结果") = DT.Rows(j).Item("standerResult")
                    DR("单项结论") = DT.Rows(j).Item("OnlyResult")
                    DR("结果") = DT.Rows(j).Item("AllResult")
                    DR("检验员") = DT.Rows(j).Item("CheckPerson")
                    DR("检验时间") = DT.Rows(j).Item("OperatTime")
                    CurrentSg = DT.Rows(j).Item("Content") & DT.Rows(j).Item("CheckKind") & DT.Rows(j).Item("FirstKind")
                    ColToothPic = ""
                    ' dbo.getPos's text with commas turned into slashes is passed to ChrToPos,
                    ' which returns the pieces in k, k1, ks, ktime, k4 and k5 that fill the four
                    ' position columns as shown.
                    ColToothPic = GetFirstRecord("select dbo.getPos(" & MID & ")", 0, 0)
                    ColToothPic = ColToothPic.Replace(",", "/")
                    ChrToPos((ColToothPic), k, k1, ks, ktime, k4, k5, "", "", "", "", 0)
                    DR("上左") = k
                    DR("上右") = k1 + k4
                    DR("下左") = ktime
                    DR("下右") = ks + k5

                    DataToPrint.Rows.Add(DR)
                End If
                ' ColColor gathers non-blank colours comma-separated, skipping any colour already
                ' contained in it as a substring, e.g. "A1" then "A" keeps only "A1".
                If Trim(ColColor) = "" Then
                    If DT.Rows(j).Item("Color").ToString.Trim <> "" Then
                        ColColor = CType(DT.Rows(j).Item("Color"), String)
                    End If
                Else
                    If DT.Rows(j).Item("Color").ToString.Trim <> "" And ColColor.IndexOf(DT.Rows(j).Item("Color")) < 0 Then
                        ColColor += "," & DT.Rows(j).Item("Color")
                    End If
                End If

                If Trim(ProRemark) = "" Then
                    If DT.Rows(j).Item("PRemark").ToString.Trim <> "" Then
                        ProRemark = CType(DT.Rows(j).Item("PRemark"), String)
                    End If
                Else
                    If DT.Rows(j).Item("PRemark").ToString.Trim <> "" And ProRemark.IndexOf(DT.Rows(j).Item("PRemark")) < 0 Then
                        ProRemark += "," & DT.Rows(j).Item("PRemark")
                    End If
                End If

                ' PNAME prefers the standard product Name and falls back to Toothkind when Name is
                ' blank; once a Name is present its Toothkind is added if missing, e.g. two rows
                ' with Name X and Toothkind T give "X,T".
                If PNAME.IndexOf(DT.Rows(j).Item("Name")) < 0 Then
                    If PNAME = "" Then
                        If DT.Rows(j).Item("Name") = "" Then
                            If DT.Rows(j).Item("Toothkind") <> "" Then
                                PNAME = CType(DT.Rows(j).Item("Toothkind"), String)
                            End If
                        Else
                            PNAME = DT.Rows(j).Item("Name")
                        End If
                    Else
                        If DT.Rows(j).Item("Name") = "" Then
                            If DT.Rows(j).Item("Toothkind") <> "" Then
                                PNAME = PNAME & "," & DT.Rows(j).Item("Toothkind")
                            End If
                        Else
                            PNAME = PNAME & "," & DT.Rows(j).Item("Name")
                        End If
                    End If
                Else
                    If PNAME.IndexOf(DT.Rows(j).Item("Toothkind")) < 0 Then
                        PNAME = IIf(PNAME = "", "", PNAME & ",") & DT.Rows(j).Item("Toothkind")
                    End If
                End If
            Next


            ' The title uses the standard kind of the first row only.
            Title = "定制式" & DT.Rows(0).Item("CheckKind") & "出厂检验报告"

        End If


        ' The report gets its rows as the "Sginfo" data set and the header texts as named
        ' variables, then loads report\QCCheck.apt under the startup path and previews it.
        _rpt = New ACRptEngineX.ACRptEngine
        _rpt.AddDataSet("Sginfo", ConvertDataTableToRecordset(DataToPrint))
        DataToPrint.Dispose()
        ' With no query rows DT.Rows(0) throws here, and btnPrint_Click's Catch reports it.
        _rpt.AddVariable("质检大类", DT.Rows(0).Item("CheckKind"))
        _rpt.AddVariable("质检大类引号", "《" & DT.Rows(0).Item("CheckKind") & "》")
        _rpt.AddVariable("检验依据", DT.Rows(0).Item("质检大类备注"))
        _rpt.AddVariable("产品名称", PNAME)
        _rpt.AddVariable("产品备注", ProRemark)
        _rpt.AddVariable("颜色", ColColor)
        _rpt.AddVariable("报告标题", Title)
        _rpt.AddVariable("公司名称", GetFirstRecord("select Isnull(Value1,'') Value1 from Systemset where Kind ='CapName'", 0, 0))
        _rpt.AddVariable("审核人", GetFirstRecord("select Isnull(Value2,'') Value1 from Systemset where Kind ='QCPerson'", 0, 0))

        _rpt.SetReportFile(System.Windows.Forms.Application.StartupPath & "\report\QCCheck.apt")
        _rpt.Preview()
    End Sub

    ''' <summary>
    ''' Maps a .NET type to the ADO field type of the same kind; an unlisted type shows a message
    ''' and calls Application.Exit. Columns made by PrintQC have no DataType set and so default to
    ''' String, which maps to adVarChar.
    ''' </summary>
    Private Function GetDataType(ByVal dataType As Type) As ADODB.DataTypeEnum
        Select Case dataType.ToString
            Case "System.Boolean"
                Return ADODB.DataTypeEnum.adBoolean
            Case "System.Byte"
                Return ADODB.DataTypeEnum.adUnsignedTinyInt
            Case "System.Char"
                Return ADODB.DataTypeEnum.adChar
            Case "System.DateTime"
                Return ADODB.DataTypeEnum.adDate
            Case "System.Decimal"
                Return ADODB.DataTypeEnum.adDecimal
            Case "System.Double"
                Return ADODB.DataTypeEnum.adDouble
            Case "System.Int16"
                Return ADODB.DataTypeEnum.adSmallInt
            Case "System.Int32"
                Return ADODB.DataTypeEnum.adInteger
            Case "System.Int64"
                Return ADODB.DataTypeEnum.adBigInt
            Case "System.SByte"
                Return ADODB.DataTypeEnum.adTinyInt
            Case "System.Single"
                Return ADODB.DataTypeEnum.adSingle
            Case "System.String"
                Return ADODB.DataTypeEnum.adVarChar
            Case "System.UInt16"
                Return ADODB.DataTypeEnum.adUnsignedSmallInt
            Case "System.UInt32"
                Return ADODB.DataTypeEnum.adUnsignedInt
            Case "System.UInt64"
                Return ADODB.DataTypeEnum.adUnsignedBigInt
            Case "System.Byte[]"
                Return ADODB.DataTypeEnum.adVarBinary

            Case Else
                MessageBox.Show("没有对应的数据类型！" & dataType.ToString)
                Application.Exit()
        End Select
    End Function
    ''' <summary>
    ''' Copies a DataTable into a new ADODB recordset: one nullable field per column in column
    ''' order, then one added record per row with values assigned by ordinal, which works because
    ''' fields were appended in the same order.
    ''' </summary>
    Private Function ConvertDataTableToRecordset(ByVal dt As DataTable) As ADODB.Recordset
        Dim adoRs As ADODB.Recordset = New ADODB.Recordset
        Dim dataColumn As DataColumn
        Dim dataRow As DataRow
        Dim i As Integer
        '构建结构
        For Each dataColumn In dt.Columns
            ' Only a few DataTypes are convertible to ADO Types
            adoRs.Fields.Append(dataColumn.ColumnName, GetDataType(dataColumn.DataType), -1, ADODB.FieldAttributeEnum.adFldIsNullable)
        Next
        '打开ADODB.Recordset
        adoRs.Open()
        '转换DataTable
        For Each dataRow In dt.Rows
            adoRs.AddNew()
            For i = 0 To dt.Columns.Count - 1
                adoRs.Fields(i).Value = dataRow(i)
            Next
        Next
        Return adoRs
    End Function

    ''' <summary>
    ''' Prints inspection reports from the per-order view: for each outgoing procedure it keeps the
    ''' last light-blue row with that 工序名称, then prints one report per distinct standard kind found
    ''' in that row's check details.
    ''' </summary>
    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        Dim QCDeptDT As DataTable
        Dim i As Integer = 0, k As Integer = 0
        Dim KindDT As DataTable
        Dim SelList As ArrayList
        Dim outProcedureNames As String()
        Dim ItemList As ArrayList
        Dim SqlStr As String = ""
        Try
            If Me.dgwSet.Rows.Count < 2 Then Exit Sub
            i = 0 : k = 0
            outProcedureNames = OutProcedure.Split(",")
            SqlStr = ""
            QCDeptDT = New DataTable
            SelList = New ArrayList                   '存储选中记录行号
            ItemList = New ArrayList               '存和单张报表品种名称
            'filter out the QC Process,pick up the qualified on .
            For i = 0 To Me.dgwSet.Rows.Count - 2
                ' outProcedureNames keep the quotes from OutProcedure, so the cell text is wrapped
                ' in quotes before the lookup.
                If Array.IndexOf(outProcedureNames, "'" & Me.dgwSet.Rows(i).Cells("工序名称").Value.ToString & "'") >= 0 Then
                    If Me.dgwSet.Rows(i).Cells("工序名称").Style.BackColor = Color.LightBlue Then
                        ' A repeated procedure name replaces the stored row index, e.g. rows 2 and
                        ' 5 both named A leave 5 in SelList; ItemList and SelList stay aligned by
                        ' index.
                        If ItemList.IndexOf(Me.dgwSet.Rows(i).Cells("工序名称").Value.ToString) < 0 Then '非重复品种
                            SelList.Add(i)
                            ItemList.Add(Me.dgwSet.Rows(i).Cells("工序名称").Value.ToString)
                        Else
                            SelList.Item(ItemList.IndexOf(Me.dgwSet.Rows(i).Cells("工序名称").Value.ToString)) = i
                        End If
                    End If
                End If
            Next
            For i = 0 To SelList.Count - 1
                SqlStr = "select distinct (select KindID from StanderKindContent Where StanderKindContent.ID=StanderKindContentID ) KindID  from StanderCheckdetail where StanderCheckID=" & Me.dgwSet.Rows(SelList.Item(i)).Cells("SID").Value
                QCDeptDT = DataS(SqlStr)
                If QCDeptDT.Rows.Count > 0 Then
                    For k = 0 To QCDeptDT.Rows.Count - 1
                        ' A detail whose content ID matches no StanderKindContent yields a NULL
                        ' KindID and is skipped.
                        If IsDBNull(QCDeptDT.Rows(k).Item("KindID")) Then
                            Continue For
                        Else
                            Call PrintQC(CType(Me.dgwSet.Rows(i).Cells("MID").Value, Integer), CType(Me.dgwSet.Rows(SelList.Item(i)).Cells("SID").Value, Integer), CType(QCDeptDT.Rows(k).Item("KindID"), Integer))   'MID为了显示基牙位置
                        End If
                    Next
                End If
            Next
        Catch ex As Exception
            MsgBox(ex.Message)
            WriteErrLogFile(CType(Me, Object).Name, System.Reflection.MethodInfo.GetCurrentMethod.Name, Err.Description)
        End Try
    End Sub

    ''' <summary>
    ''' In the per-order view with data rows, the delete item is shown only when the current row's
    ''' procedure is a QC department and the character at position 77 of gUserPurview is 1;
    ''' otherwise its visibility is left as it was.
    ''' </summary>
    Private Sub cmnDelete_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cmnDelete.Opening
        If Me.cboKind.SelectedIndex = 0 And Me.dgwSet.Rows.Count > 1 Then
            If IsQCdept(Me.dgwSet.CurrentRow.Cells(0).Value) = True And gUserPurview.Substring(77, 1) = 1 Then
                Me.tsmiDelete.Visible = True
            Else
                Me.tsmiDelete.Visible = False
            End If
        End If
    End Sub

    Private Sub lstProcedure_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstProcedure.SelectedIndexChanged

    End Sub

    Private Sub NumTextBox_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles NumTextBox.TextChanged

    End Sub
End Class
