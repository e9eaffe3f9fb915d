' Drives printing, redo-status checks and department handover records for the internal redo form.
' print() copies lstMID in reverse into intPrintlst and opens the preview. Each PrintOne_PrintPage
' call then prints the last queued order and removes it, and it refills the queue once it is
' empty. JudgMent reads an order's internal redo detail rows to decide whether a new redo may
' proceed. InsertTransfer completes a pending handover in ProMiddleTemp into ProMiddleData and
' then queues a new pending handover. The methods share the form fields intPrintlst, lstMID,
' printer, strSavePrint, autoTransfer and NowTable.
Option Strict Off
Option Explicit On
Imports System.Drawing.Printing
Imports DentalLibrary
Partial Public Class frmNewInnerRedo
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns False as soon as a distinct row has IsRedo 0 (NULL counts as 0) and UpOrDown 3.
    ''' Otherwise it returns True, including when there are no rows. strInterRedoID collects the
    ''' internalredoID of each IsRedo-0 row seen before any early return. Example: rows (0,1,5),
    ''' (1,2,6), (0,2,7) give True and "5,7". An ID can repeat if its rows differ in UpOrDown.
    ''' </summary>
    Private Function JudgMent(ByVal MID As Integer, Optional ByVal Pname As String = "", Optional ByRef strInterRedoID As String = "") As Boolean
        Dim result As Boolean = False
        Dim dtJM As New DataTable
        Dim i As Integer = 0
        Dim g As String = ""
        strInterRedoID = ""
        If Pname <> "" Then
            ' An empty Pname means no process filter. Quotes are doubled so an apostrophe in the
            ' name stays inside the SQL literal.
            g = " And ProcessName='" & Pname.Replace("'", "''") & "' "
        End If
        ' The NowTable prefix is applied to both tables, so the detail rows and their parent redo
        ' records come from the same table set.
        g = " Select Distinct Isnull(IsRedo,0),UpOrDown,internalredoID  From " & NowTable & "internalredodetail Where internalredoID in(select id from " & NowTable & "internalredo where orderid =" & MID & ") " & g
        dtJM = DataS(g)
        If dtJM.Rows.Count > 0 Then
            For i = 0 To dtJM.Rows.Count - 1
                If dtJM.Rows(i).Item(0) = 0 And (dtJM.Rows(i)("UpOrDown").ToString = 3) Then
                    result = False
                    Return result
                End If
                If dtJM.Rows(i).Item(0) = 0 Then
                    If strInterRedoID = "" Then
                        strInterRedoID = dtJM.Rows(i).Item(2).ToString
                    Else
                        strInterRedoID += "," + dtJM.Rows(i).Item(2).ToString
                    End If
                End If
            Next
            result = True

        Else
            result = True
        End If
        Return result

    End Function

    Private Sub mnuDAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDAdd.Click
        Try
            ' The last grid row is the new-row placeholder and is left untouched. The loops below
            ' stop at Count - 2 for the same reason.
            If dgwDetail.CurrentRow.Index = (dgwDetail.Rows.Count - 1) Then Exit Sub

            dgwDetail.CurrentRow.DefaultCellStyle.ForeColor = Color.Black
            dgwDetail.CurrentRow.HeaderCell.Value = "0"
        Catch ex As Exception
            ' The OkCancel reply is not read, so either button just dismisses the message before
            ' the error is logged.
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description & "。", MsgBoxStyle.OkCancel, 1)
            WriteErrLogFile("frmNewInnerRedo", "mnuDAdd_Click", Err.Description)
        End Try
    End Sub

  
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Try
            ' ClsAll runs before Close so the form's state is cleared while the form still exists.
            ClsAll()
            Me.Close()
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description & "。", MsgBoxStyle.OkCancel, 1)
            WriteErrLogFile("frmNewInnerRedo", "btnClose_Click", Err.Description)
        End Try
    End Sub

   
    Private Sub lstRedoContent_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstRedoContent.SelectedIndexChanged
        Try
            If lstRedoContent.SelectedIndex < 0 Then Exit Sub

            ' Only the two named redo kinds get their own hints. Any other item gets the
            ' record-only hint.
            If lstRedoContent.SelectedItem = "返修" Then
                Label5.Text = "只能重做内返到的工序"

            ElseIf lstRedoContent.SelectedItem = "重做" Then
                Label5.Text = "允许重做内返到的工序和该工序以下的工序！"
            Else
                Label5.Text = "只记录不良原因，不减少工作量，也不允许再次扫描"
            End If
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description & "。", MsgBoxStyle.OkCancel, 1)
            WriteErrLogFile("frmNewInnerRedo", "lstRedoContent_SelectedIndexChanged", Err.Description)
        End Try
    End Sub

    Private Sub Showdgworder()
        Try
            Dim strsql As String = ""
            Dim dtLoad As New DataTable
            ' The SELECT returns one row of three empty named columns, so the grid shows its
            ' headers and one blank line.
            strsql = "select '' '工序','' '制作人','' '完成时间'"
            dtLoad = DataS(strsql)
            dgwOrder.DataSource = dtLoad
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub txtFactureNO_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFactureNO.TextChanged
      

    End Sub

    Private Sub txtEID_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtEID.TextChanged

    End Sub

    Private Sub txtEName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtEName.TextChanged

    End Sub

    ''' <summary>
    ''' 2010-03-01
    ''' 打印
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub PrintOne_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintOne.PrintPage
        ' Each call prints exactly one order. The template is validated first, and any failure
        ' returns before anything is drawn, which leaves HasMorePages False.
        Try
            Dim gpi As Graphics = e.Graphics
            Dim mdl As New DentalLibrary.GetMBModel
            Dim md As New DentalLibrary.PrintOrderModel
            Dim p As New SydeDex.PrintInternalModel
            ''模板为临时，可以更改
            Dim mbpath As String = ""
            Dim mbtype As Integer = 0 ''模板类型，在XML文件中设定
            Dim dt As New DataTable
            Dim XMLINFO As New DentalLibrary.xmlfile.SaveXmlFile(Application.StartupPath & "\set.xml")
            ' A missing InterPrint node or a template type of 0 stops the page with a message. A
            ' nonzero type must match an mbid in tb_mb.
            If XMLINFO.IsExistsXmlNode("InterPrint") Then
                mbtype = XMLINFO.ReadXmlNodeValue("SendPrint", "InterPrint")
            Else
                MsgBox("未指定打印格式，请在本机设置中进行指定！")
                Return
            End If
            If mbtype = 0 Then
                MsgBox("未指定打印格式，请在本机设置中进行指定！")
                Return
            Else
                dt = DataS("Select MBName,mbid from tb_mb")
                If dt.Rows.Count > 0 Then
                    Dim blnFound As Boolean = False
                    For k As Integer = 0 To dt.Rows.Count - 1
                        If dt.Rows(k)(1) = mbtype Then
                            blnFound = True
                            Exit For
                        End If
                    Next
                    If Not blnFound Then
                        MsgBox("指定打印格式不存在，请在本机设置中进行指定！")
                        Return
                    End If
                Else
                    MsgBox("未设定打印格式！")
                    Return
                End If
            End If
            mdl.Mbid = mbtype
            mdl.gpi = gpi
            Dim intIndex As Integer = 0
            ' The loop always leaves after its first pass through Exit For, so only the last entry
            ' is printed. With lstMID = [10,20,30], the queue is [30,20,10]: page 1 prints 10,
            ' page 2 prints 20 and page 3 prints 30.
            For intIndex = intPrintlst.Count - 1 To 0 Step -1
                dt = DataS("Select Factureno,HName,DName,PName,PAge,AcceptDate,SendTime,FinishDate,DeliverDate,Remark,SendMan,Area,BoxNo,CustomNum,Sub  From Mechanic where id =" & intPrintlst(intIndex))
                ' A missing order ends the job with HasMorePages still False, and the entry stays
                ' in the queue.
                If dt.Rows.Count <= 0 Then Exit Sub
                md.Operators = gUserName
                md.OrderId = dt.Rows(0).Item("Factureno")
                md.Hospital = dt.Rows(0).Item("HName")
                md.Doctor = dt.Rows(0).Item("DName")
                md.Patient = dt.Rows(0).Item("PName")
                If Not IsDBNull(dt.Rows(0).Item("PAge")) Then
                    md.PatientAge = dt.Rows(0).Item("PAge")
                Else
                    md.PatientAge = ""
                End If

                md.AcceptDate = dt.Rows(0).Item("AcceptDate")
                If Not IsDBNull(dt.Rows(0).Item("SendTime")) Then
                    md.Sendtime = dt.Rows(0).Item("SendTime")
                Else
                    md.Sendtime = ""
                End If

                md.FinishDateTime = dt.Rows(0).Item("FinishDate")
                md.PlanDateTime = dt.Rows(0).Item("DeliverDate")
                md.Remark = dt.Rows(0).Item("Remark")
                md.Sendman = dt.Rows(0).Item("SendMan")
                md.District = dt.Rows(0).Item("Area")
                md.CustomNum = dt.Rows(0).Item("CustomNum")
                md.AllCount = dt.Rows(0).Item("Sub")
                ''循环接下datagridview中的数据
                Dim i As Integer
                ' Only detail rows whose MID matches the current order become products. Count - 2
                ' skips the placeholder row.
                For i = 0 To dgwDetail.Rows.Count - 2
                    If dgwDetail.Rows(i).Cells("MID").Value <> intPrintlst(intIndex) Then
                        Continue For
                    End If
                    Dim mdetail As New SydeDex.Product
                    mdetail.ProductName = dgwDetail.Rows(i).Cells("义齿类型").Value
                    ' ToIdList rebuilds strMDID as integers before it goes into the IN list. A
                    ' non-numeric ID throws there, and the outer Catch shows the message.
                    mdetail.TPosition = GetFirstRecord("select TPosition from Mdetail Where mid =" & Integer.Parse(Convert.ToString(dgwDetail.Rows(i).Cells("MID").Value).Trim()).ToString() & " and id in (" & ToIdList(dgwDetail.Rows(i).Cells("strMDID").Value) & ")", 0, 1).Split(",")

                    mdetail.ProNum = dgwDetail.Rows(i).Cells("数量").Value
                    mdetail.Pcolor = dgwDetail.Rows(i).Cells("颜色").Value
                    md.Product.Add(mdetail)
                Next
                p.InternalDateTime = Now.ToString
                ' Each selection field is set only when something is selected. Otherwise the model
                ' keeps its default.
                If lstProcedure.SelectedItems.Count > 0 Then p.InternalProcessName = lstProcedure.SelectedItem

                If lstReceivePerson.SelectedItems.Count > 0 Then p.InternalEmployeeName = CType(lstReceivePerson.SelectedItem, DataRowView)(0)

                If lstRedoContent.SelectedItems.Count > 0 Then p.InternalRedoKind = lstRedoContent.SelectedItem
                Dim Deptstr As String = ""
                Dim redostr As String = ""
                Dim personel As String = ""
                ' Every page gets the same process, reason and responsible-person text from the
                ' redo grid. Each value is joined with a trailing space.
                For i = 0 To dgwRedo.Rows.Count - 2
                    Deptstr = Deptstr & dgwRedo.Rows(i).Cells("工序").Value & " "
                    redostr = redostr & dgwRedo.Rows(i).Cells("原因").Value & " "
                    personel = personel & dgwRedo.Rows(i).Cells("责任人").Value & " "
                Next
                p.InternalDepartmentName = Deptstr
                p.InternalReason = redostr
                p.InternalReasonPerson = personel
                ' The page unit is switched to millimetres before the template draws with this
                ' Graphics.
                e.Graphics.PageUnit = GraphicsUnit.Millimeter

                ''选择打印模板
                Dim gpi_formwork As New DentalLibrary.GetFormwork()
                gpi_formwork.OrderDirect(mdl, md, p)
                md.Product.Clear()
                intPrintlst.RemoveAt(intIndex)
                ' Once the last order is printed, the queue is refilled in the same reverse order
                ' and the page flag is False. This lets a print started from the preview run
                ' through all the orders again.
                If intPrintlst.Count = 0 Then
                    Dim j As Integer = 0


                    For j = lstMID.Count - 1 To 0 Step -1
                        intPrintlst.Add(lstMID(j))
                    Next
                    e.HasMorePages = False
                Else
                    e.HasMorePages = True
                End If
                Exit For
            Next
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Normalises a comma list of IDs. Example: "12, 7,,3" becomes "12,7,3", and an empty or null
    ''' value becomes "". A part that is not an integer throws a FormatException.
    ''' </summary>
    Private Function ToIdList(ByVal value As Object) As String
        Dim ids As New System.Collections.Generic.List(Of String)
        For Each part As String In Convert.ToString(value).Split(","c)
            If part.Trim() <> "" Then ids.Add(Integer.Parse(part.Trim()).ToString())
        Next
        Return String.Join(",", ids)
    End Function

    Private Sub ReadXML()
        Dim XmlSetting As New DentalLibrary.xmlfile.SaveXmlFile(Application.StartupPath & "\set.xml")

        ' A blank printer name keeps the printer that PrintOne already has.
        printer = XmlSetting.ReadXmlNodeValue("InPut", "PerPrint")
        If printer.Trim <> "" Then
            PrintOne.PrinterSettings.PrinterName = printer
        End If
        xmlInfo.Load(Application.StartupPath & "\set.xml")

        ' The value is read by position: the second child of the document, then its fourth child,
        ' then that node's sixth child. It depends on the element order in set.xml.
        strSavePrint = xmlInfo.ChildNodes.Item(1).ChildNodes.Item(3).ChildNodes.Item(5).InnerText
        ' The two checks run in sequence, so a 3-character value gains two zeros. Example: "110"
        ' becomes "1100" and then "11000".
        If strSavePrint.Length = 3 Then
            strSavePrint += "0"
        End If
        If strSavePrint.Length = 4 Then
            strSavePrint += "0"
        End If
    End Sub
  
    ''' <summary>
    ''' Reversing lstMID into intPrintlst makes the pages come out in lstMID order, because
    ''' PrintPage takes from the end of the queue. Cancelling the preview clears the queue.
    ''' </summary>
    Private Sub print()
        If lstMID.Count <= 0 Then Exit Sub
        intPrintlst = New ArrayList
        Dim i As Integer
        For i = lstMID.Count - 1 To 0 Step -1
            intPrintlst.Add(lstMID(i))
        Next
        PrintPreTest.Document = PrintOne
        If PrintPreTest.ShowDialog = Windows.Forms.DialogResult.Cancel Then
            intPrintlst.Clear()
        End If
    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        Call print()
    End Sub


    Private Sub tvReason_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvReason.AfterSelect

    End Sub


    Private Sub tvReason_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tvReason.DoubleClick
        Try
            If tvReason.SelectedNode Is Nothing Then Exit Sub

            ' Only level-1 nodes (children of root nodes) add a redo row, and only while a
            ' procedure is selected in lstRProcedure.
            If tvReason.SelectedNode.Level <> 1 Then Exit Sub

            If lstRProcedure.SelectedItems.Count > 0 Then
                If lstRProcedure.SelectedIndex > -1 Then AddDgwRedo(0)
            End If
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description & "。", MsgBoxStyle.OkCancel, 1)
            WriteErrLogFile("frmNewInnerRedo", "lstRedoReason_DoubleClick", Err.Description)
        End Try
    End Sub

    ''' <summary>
    ''' 2010-06-09
    ''' 增加是否系统自动确认。
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub GetSystemSetAboutTransferDept()
        ' isnull turns a NULL Value1 into '0'. If there is no setting row, autoTransfer keeps its
        ' current value.
        Dim strSql As String = "select isnull(Value1,'0') Value1 from SystemSet where Kind='RedoAutoTransferDept'"
        Dim dtData As New DataTable
        dtData = DataS(strSql)
        If dtData.Rows.Count > 0 Then
            autoTransfer = dtData.Rows(0).Item("Value1")
        End If
    End Sub

    ''' <summary>
    ''' Works in two steps. If the order already has a pending row in ProMiddleTemp, that row is
    ''' completed into ProMiddleData with the current employee as receiver at getdate(). The step is
    ''' logged through saveOne, and the temp row is deleted. Then a new pending row is queued from
    ''' ComeDept to the department of the active employee GetEmploy.
    ''' </summary>
    Private Sub InsertTransfer(ByVal mechanicID As Integer, ByVal ComeDept As String, ByVal GetEmploy As String)
        ' The employee ID is taken from txtEName.AccessibleDescription. Text that is not numeric
        ' throws here, and there is no local Try.
        Dim ComeEID As Integer = txtEName.AccessibleDescription
        Dim dtGetDept, dt As New DataTable
        Dim strSql As String
        dt = DataS("select ComeEID,ComeTime,ComeDeptID,GetDeptID from ProMiddleTemp where MID=" & mechanicID & "")
        Dim ComeDeptID, GetDeptIDTemp As Integer

        If dt.Rows.Count > 0 Then
            ' Only the first pending row is used. The delete below removes every pending row for
            ' the order.
            strSql = "insert into ProMiddleData(Mid,ComeEID,ComeTime,ComeDeptID,GetEID,GetTime,GetDeptID) values(" & mechanicID & "," & CInt(dt.Rows(0).Item(0)) & ",'" & dt.Rows(0).Item(1).ToString().Replace("'", "''") & "'," & CInt(dt.Rows(0).Item(2)) & "," & CInt(txtEName.AccessibleDescription) & ",getdate()," & CInt(dt.Rows(0).Item(3)) & ")"
            saveOne(mechanicID, txtDept.Text.Trim(), txtEName.Text.Trim(), txtEName.Text.Trim(), Now, Now, "内返自动接,部门交接", "", -1, -1, 1, -1, 0, 0, "无", 0, "", 1, "")
            executeSQL(strSql)
            executeSQL("delete from ProMiddleTemp where MID=" & mechanicID & "")
        End If

        ' The batch returns one row. A variable stays NULL when its department or active employee
        ' is not found, and the IsDBNull checks then leave the ID at 0.
        strSql = "declare @comDeptID int,@getDeptID int select @comDeptID =ID from NewDept where NewDept .DName ='" & ComeDept.Replace("'", "''") & "' select @getDeptID=Id from NewDept where NewDept .DName =(Select top 1 dept from Employ where Employ .OtherName='" & GetEmploy.Replace("'", "''") & "' and Employ .Worked ='在职') select @comDeptID ,@getDeptID "
        dtGetDept = DataS(strSql)
        If dtGetDept.Rows.Count > 0 Then
            If Not IsDBNull(dtGetDept.Rows(0).Item(0)) Then ComeDeptID = dtGetDept.Rows(0).Item(0)
            If Not IsDBNull(dtGetDept.Rows(0).Item(1)) Then GetDeptIDTemp = dtGetDept.Rows(0).Item(1)
        End If

        ' A new pending handover is written only when both department IDs resolved to nonzero
        ' values.
        If ComeDeptID <> 0 And GetDeptIDTemp <> 0 Then
            strSql = "insert into ProMiddleTemp(MID ,ComeEID ,ComeTime ,ComeDeptID ,GetDeptID) values(" & mechanicID & "," & ComeEID & ",getdate()," & ComeDeptID & "," & GetDeptIDTemp & ")"
            executeSQL(strSql)
        End If
    End Sub

End Class
