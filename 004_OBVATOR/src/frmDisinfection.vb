' Provides a search form over disinfection records: on load it fills the person and HName
' drop-downs from the Disinfect table and shows an empty captioned grid. The search builds a
' date-bounded SQL query from the pickers, drop-downs and order-number box, and binds the result
' to dgwSet. Print reruns the same filters without the hidden key columns and sends them to a
' report preview. Excel export copies whatever the grid holds. The context-menu delete removes the
' current row's records, and is offered only when the user's permission string allows it.
Imports System.Windows.Forms
Imports System.Data
Public Class frmDisinfection
    ''' <summary>
    ''' Fills cboPerson with every distinct EName, taking the first table of the returned DataSet
    ''' and skipping DBNull values so no blank entry appears.
    ''' </summary>
    Private Sub SelectPerson()
        Dim Content As String = " "
        Dim tabTemp As New DataTable
        Dim intI As Integer = 0
        Content = "Select Distinct EName From Disinfect"
        tabTemp = GetDataResult(Content).Tables(0)
        cboPerson.Items.Clear()
        For intI = 0 To tabTemp.Rows.Count - 1
            If Not IsDBNull(tabTemp.Rows(intI).Item(0)) Then
                cboPerson.Items.Add(tabTemp.Rows(intI).Item(0))
            End If
        Next

    End Sub
    Private Sub SelectHName(Optional ByVal strPerson As String = "")
        Dim Content As String = "  "
        Dim tabTemp As New DataTable
        Dim intI As Integer = 0
        Content = "Select Distinct HName From Disinfect d Left Join Mechanic m on m.ID=d.MID"
        If strPerson.Trim <> "" Then
            Content = Content & " Where d.EName=@p0"
        End If
        tabTemp = ParamTable(Content, strPerson)
        cboHName.Items.Clear()
        For intI = 0 To tabTemp.Rows.Count - 1
            If Not IsDBNull(tabTemp.Rows(intI).Item(0)) Then
                cboHName.Items.Add(tabTemp.Rows(intI).Item(0))
            End If
        Next
    End Sub
    ''' <summary>
    ''' Runs a one-row query of empty strings whose aliases are the grid captions, so the grid shows
    ''' its headers before any search; this row has no ID column, which btnPrint_Click relies on.
    ''' </summary>
    Private Sub DgwS()
        Dim Content As String = ""
        Dim tblS As New DataTable
        Content = " Select '' '订单编号','' '工序','' '消毒员','' '开始时间','' '结束时间' "
        tblS = GetDataResult(Content).Tables(0)
        dgwSet.DataSource = tblS
    End Sub
    Private Sub frmDisinfection_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try
            ' Clears the shared blnDisinfection flag on close so other code sees the form as no
            ' longer open.
            blnDisinfection = False
        Catch ex As Exception
            MsgBox(ex.Message)

        End Try
    End Sub
    Private Sub frmDisinfection_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Defaults the range to start one month before today.
            dtpStart.Value = Now.AddMonths(-1)

            SelectPerson()
            SelectHName()
            DgwS()

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Enables either the single-day picker or the start/end pair, never both. The query buttons
    ''' read radDates to decide which values to use.
    ''' </summary>
    Private Sub radDate_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles radDate.CheckedChanged
        Try
            If radDate.Checked = True Then
                dtpStart.Enabled = False
                dtpEnd.Enabled = False
                dtpDate.Enabled = True
            Else
                dtpStart.Enabled = True
                dtpEnd.Enabled = True
                dtpDate.Enabled = False
            End If
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description, MsgBoxStyle.OkOnly)
            WriteErrLogFile("frmSPro", "radDate_CheckedChanged", Err.Description)
        End Try
    End Sub

  
    Private Sub cboPerson_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboPerson.SelectedIndexChanged
        Try
            ' Narrows the HName list to the chosen person; choosing a person with no linked HNames
            ' leaves the list empty.
            SelectHName(cboPerson.Text)

        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description, MsgBoxStyle.OkOnly)
            WriteErrLogFile("frmSPro", "radDate_CheckedChanged", Err.Description)
        End Try
    End Sub

    Private Sub btnSelect_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSelect.Click
        Try
            Dim intI As Integer = 0
            Dim Content As String = ""
            Dim tabTemp As New DataTable
            Dim upTime As String = ""
            Dim downTime As String = ""
            ' Whole days are covered: start day D1 and end day D2 give D1 00:00:00 to D2 23:59:59,
            ' so records on the end day are included. In single-day mode both bounds use the same
            ' day.
            If radDates.Checked Then
                upTime = dtpStart.Value.ToShortDateString & " 00:00:00"
                downTime = dtpEnd.Value.ToShortDateString & " 23:59:59"
            Else
                upTime = dtpDate.Value.ToShortDateString & " 00:00:00"
                downTime = dtpDate.Value.ToShortDateString & " 23:59:59"
            End If
            ' ID and MPID are fetched only for deletion and hidden afterwards; Isnull turns a
            ' missing MPID into 0 so the delete statement always has a number.
            Content = " Select FactureNo '订单编号',Dept '工序',EName '消毒员',STime '开始时间',ETime '结束时间' ,D.ID,Isnull(d.MPID,0) MPID From Disinfect D "
            Content = Content & " Left Join Mechanic M ON M.ID=D.MID Where STime Between '" & upTime & "' And '" & downTime & "' "
            If cboPerson.Text.Trim <> "" Then
                ' Doubling each single quote keeps typed text inside the SQL string literal, so
                ' O'Brien becomes O''Brien.
                Content = Content & " And EName='" & cboPerson.Text.Replace("'", "''") & "' "
            End If
            If cboHName.Text.Trim <> "" Then
                Content = Content & " And HName='" & cboHName.Text.Replace("'", "''") & "' "
            End If
            If txtFNo.Text.Trim <> "" Then
                Content = Content & " And FactureNo='" & txtFNo.Text.Replace("'", "''") & "' "
            End If
            ' The extra condition text refers to Mechanic.id, but this query aliases that table as
            ' M, so the name is rewritten before appending.
            Content = Content & getQueryLimitMID.Replace("Mechanic.id", "M.id")
            tabTemp = GetDataResult(Content).Tables(0)
            dgwSet.DataSource = tabTemp
            dgwSet.Columns("ID").Visible = False
            dgwSet.Columns("MPID").Visible = False
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub btnPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        Try
            ' An empty grid, or the grid before any search, counts as nothing to print. After load,
            ' the grid holds only the single blank row from DgwS, which has no ID column.
            If dgwSet.Rows.Count < 1 OrElse Not dgwSet.Columns.Contains("ID") Then
                MsgBox("没有打印的内容")
                Exit Sub
            End If

            Dim Content As String = ""

            Dim downTime As String = ""
            Dim upTime As String = ""
            Dim tabTemp As New DataTable
            Dim aptEngine As New ACRptEngineX.ACRptEngine
            Dim TempRs As New ADODB.Recordset

            If radDates.Checked = True Then
                ' Unlike the search, the start bound comes from the picker text at minute
                ' precision with ":00" seconds appended, rather than from midnight.
                upTime = getDateAndTime(modGlobalFunction.[getType].type_DateMinute, CDate(Trim(dtpStart.Text)), 1) & ":00"
                downTime = dtpEnd.Value.ToShortDateString & " 23:59:59"
            Else
                upTime = dtpDate.Value.ToShortDateString & " 00:00:00"
                downTime = dtpDate.Value.ToShortDateString & " 23:59:59"
            End If
            ' The report gets only the five captioned columns, leaving out ID and MPID.
            Content = " Select FactureNo '订单编号',Dept '工序',EName '消毒员',STime '开始时间',ETime '结束时间' From Disinfect D "
            Content = Content & " Left Join Mechanic M ON M.ID=D.MID Where STime Between '" & upTime & "' And '" & downTime & "' "
            If cboPerson.Text.Trim <> "" Then
                Content = Content & " And EName='" & cboPerson.Text.Replace("'", "''") & "' "
            End If

            If cboHName.Text.Trim <> "" Then
                Content = Content & " And HName='" & cboHName.Text.Replace("'", "''") & "' "
            End If
            If txtFNo.Text.Trim <> "" Then
                Content = Content & " And FactureNo='" & txtFNo.Text.Replace("'", "''") & "' "
            End If
            Content = Content & getQueryLimitMID.Replace("Mechanic.id", "M.id")
            tabTemp = GetDataResult(Content).Tables(0)
            Try
                ' The same SQL is opened as an ADODB recordset on cnnGlobal and registered as
                ' "dtDetail", the data set name that Disinfection.apt in the report folder must
                ' use.
                TempRs.Open(Content, cnnGlobal, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
                aptEngine.AddDataSet("dtDetail", TempRs)
                aptEngine.SetReportFile(Application.StartupPath & "\report\Disinfection.apt")
                aptEngine.Preview()
            Finally
                ' Closes only when open, so a failure inside Open does not raise a second error
                ' here.
                If TempRs.State = ADODB.ObjectStateEnum.adStateOpen Then TempRs.Close()
            End Try
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub btnExcel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExcel.Click
        Try
            DataGridViewToExcel(dgwSet)

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Row 1 holds the title merged across columns A to E, row 2 the headers, and grid row i lands
    ''' in Excel row i+3, so grid row 0 is sheet row 3. Every grid column is written, hidden ones
    ''' included.
    ''' </summary>
    Public Function DataGridViewToExcel(ByVal DataGridView As System.Windows.Forms.DataGridView)
        Dim iRow As Integer = 0
        Dim iCol As Integer
        Dim App As New Microsoft.Office.Interop.Excel.Application
        Dim Book As Microsoft.Office.Interop.Excel.Workbook = App.Workbooks.Add
        Dim Sheet As Microsoft.Office.Interop.Excel.Worksheet = Book.Worksheets(1)
        App.Visible = True
        Sheet.Activate()
        App.Range(App.Cells(1, 1), App.Cells(1, 5)).Merge()
        App.Cells(1, 1) = "消毒记录表"
        App.Range(App.Cells(1, 1), App.Cells(1, 1)).Font.Bold = True
        App.Range(App.Cells(1, 1), App.Cells(1, 1)).HorizontalAlignment = HorizontalAlignment.Right
        For IntI As Integer = 0 To DataGridView.Columns.Count - 1
            App.Cells(2, IntI + 1).FormulaR1C1 = DataGridView.Columns(IntI).HeaderText
        Next
        For i As Integer = 0 To DataGridView.Rows.Count - 1
            For j As Integer = 0 To DataGridView.Columns.Count - 1
                ' Null and DBNull cells both become empty text; other values are written trimmed.
                If IsDBNull(DataGridView.Rows(i).Cells(j).Value) Or DataGridView.Rows(i).Cells(j).Value Is Nothing Then
                    App.Cells(i + 3, j + 1).FormulaR1C1 = ""
                Else
                    App.Cells(i + 3, j + 1).FormulaR1C1 = Trim(DataGridView.Rows(i).Cells(j).Value.ToString())
                End If
            Next
            ' Yields to the message loop after each row so the form stays responsive during long
            ' exports.
            System.Windows.Forms.Application.DoEvents()
        Next
        App.Cells.HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter
        App.Cells.VerticalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter
        App.WindowState = Microsoft.Office.Interop.Excel.XlWindowState.xlMaximized
        App.Visible = True
        App.Visible = True
        ' Drops this method's references; Excel stays open and visible for the user.
        App = Nothing
        Book = Nothing
        Sheet = Nothing
    End Function

    Private Sub tsmiDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiDelete.Click
        Try
            Dim index As Integer
            ' Stops on no current row or an empty ID, which also covers the blank placeholder row,
            ' before any SQL is built.
            If IsNothing(dgwSet.CurrentRow) Then
                Exit Sub
            ElseIf IsNothing(dgwSet.CurrentRow.Cells("ID").Value) Then
                Exit Sub
            ElseIf IsDBNull(dgwSet.CurrentRow.Cells("ID").Value) Then
                Exit Sub
            End If
            index = dgwSet.CurrentRow.Index
            ' One batch deletes the Mprocedure row by MPID, then the Disinfect row by ID. The grid
            ' row is removed only if executeSQL reports success, so the grid matches the database.
            If executeSQL("Delete from Mprocedure Where ID =" & dgwSet.CurrentRow.Cells("MPID").Value & " Delete from Disinfect Where ID =" & dgwSet.CurrentRow.Cells("ID").Value) Then
                dgwSet.Rows.RemoveAt(index)
                showMSG("删除成功！", msgStyle.sysOK)
            End If

        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description, MsgBoxStyle.OkOnly)
            WriteErrLogFile("frmDisinfection", "tsmiDelete_Click", Err.Description)
        End Try
    End Sub

    Private Sub cmsDelete_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cmsDelete.Opening
        ' The character at index 77 of gUserPurview is the delete permission; the menu item is
        ' shown only when it equals 1.
        If gUserPurview.Substring(77, 1) <> 1 Then
            tsmiDelete.Visible = False
        Else
            tsmiDelete.Visible = True
        End If
    End Sub

End Class
