' Sets up header layouts on the shared msgResult grid for several search views and fills grid rows
' from ADO recordsets opened on cnnGlobal. Each cls routine clears the grid, sets Rows to 2,
' chooses a column count, and writes widths, header captions in row 0 and alignments. The two fill
' routines then write one grid row per record, starting at row 1, and add each record's field 0 to
' selectID, so list order follows grid row order. A matching cls layout has to be applied before
' filling, because the fill code writes to fixed column numbers and relies on the header row and
' blank first row already being there.
Imports System.Data.SqlClient
Imports ADODB
Imports System
Imports System.Collections
Imports System.Windows.Forms
Imports OBVATOR.modGlobalFunction

Partial Public Class frmSearch

    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Try-on search layout with 11 columns. Headers go in columns 1 to 10; column 0 gets no
    ''' caption or width here.
    ''' </summary>
    Private Function clsTryShelf()
        '试戴查询
        Dim lngCount As Integer

        With msgResult
            .Clear()
            ' Row 0 holds the headers and row 1 is the first data row. The fill routines write
            ' record n to row n + 1, while each AddItem appends one row, so after N records the
            ' grid has N + 2 rows and the last one stays blank.
            .Rows = 2

            .Cols = 11

            .set_ColWidth(1, 1000)
            .set_ColWidth(2, 1500)
            .set_ColWidth(3, 800)
            .set_ColWidth(4, 800)
            .set_ColWidth(5, 800)
            .set_ColWidth(6, 1200)
            .set_ColWidth(7, 1000)
            .set_ColWidth(8, 1200)
            .set_ColWidth(9, 1000)
            .set_ColWidth(10, 1200)

            .set_TextMatrix(0, 1, "订单号")
            .set_TextMatrix(0, 2, "医院")
            .set_TextMatrix(0, 3, "医生")
            .set_TextMatrix(0, 4, "地区")
            .set_TextMatrix(0, 5, "业务员")
            .set_TextMatrix(0, 6, "发送时间")
            .set_TextMatrix(0, 7, "发货人")
            .set_TextMatrix(0, 8, "返回时间")
            .set_TextMatrix(0, 9, "接收人")
            .set_TextMatrix(0, 10, "返回状态")

            ' Column 3 (doctor) is the only labelled column here that gets no alignment setting.
            .set_ColAlignment(1, 1)
            .set_ColAlignment(2, 1)
            .set_ColAlignment(4, 1)
            .set_ColAlignment(5, 1)
            .set_ColAlignment(6, 1)
            .set_ColAlignment(7, 1)
            .set_ColAlignment(8, 1)
            .set_ColAlignment(9, 1)
            .set_ColAlignment(10, 1)
        End With
    End Function

    ''' <summary>
    ''' Log search layout. Columns 1 to 3 (department, employee, operation time) are shared by every
    ''' kind, and intKind adds the kind-specific columns after them.
    ''' </summary>
    Private Function clsOperatLog(Optional ByVal intKind As Integer = 0)
        ' User_logs,OperatLog 数字：1 用户登陆登出,2三表修改
        Dim intCount As Integer
        Dim intCol As Integer = 5

        With msgResult
            .Clear()
            .Rows = 2

            ' Kind 0 gives 7 columns, kind 1 gives 8 and any other value gives 6. For example,
            ' intKind = -1 gets 6 columns, but none of the branches below match it, so only
            ' columns 1 to 3 receive captions.
            If intKind = 0 Then
                .Cols = 7
            ElseIf intKind = 1 Then
                .Cols = 8
            Else : .Cols = 6
            End If

            .set_ColWidth(1, 1500)
            .set_TextMatrix(0, 1, "部门")
            .set_ColAlignment(1, 1)
            .set_ColWidth(2, 1000)
            .set_TextMatrix(0, 2, "员工")
            .set_ColAlignment(2, 1)
            .set_ColWidth(3, 2000)
            .set_TextMatrix(0, 3, "操作时间")
            .set_ColAlignment(3, 1)

            ' Kind 0 shows session columns: exit time, computer name and program version.
            If intKind = 0 Then
                .set_ColWidth(4, 2000)
                .set_ColWidth(5, 2000)
                .set_ColWidth(6, 2000)
                .set_TextMatrix(0, 4, "退出时间")
                .set_ColAlignment(4, 1)
                .set_TextMatrix(0, 5, "计算机名")
                .set_ColAlignment(5, 1)
                .set_TextMatrix(0, 6, "程序版本号")
                .set_ColAlignment(6, 1)
            ElseIf intKind = 1 Then
                .set_ColWidth(4, 1200)
                .set_TextMatrix(0, 4, "操作内容")
                .set_ColAlignment(4, 1)
                .set_ColWidth(5, 1200)
                .set_TextMatrix(0, 5, "制作单号")
                .set_ColAlignment(5, 1)
                .set_ColWidth(6, 2000)
                .set_TextMatrix(0, 6, "修改原因")
                .set_ColAlignment(6, 1)
                .set_ColWidth(7, 2000)
                .set_TextMatrix(0, 7, "修改内容")
                .set_ColAlignment(7, 1)

            ElseIf intKind >= 2 Then
                .set_ColWidth(4, 1200)
                .set_TextMatrix(0, 4, "操作类型")
                .set_ColAlignment(4, 1)
                .set_ColWidth(5, 1200)
                .set_TextMatrix(0, 5, "操作内容")
                .set_ColAlignment(5, 1)
            End If


        End With
    End Function

    ''' <summary>
    ''' Waste-handling record layout: 5 columns with date, handler, supervisor and upload flag.
    ''' Unlike the other layouts, no alignments are set.
    ''' </summary>
    Private Function clsWaste()
        With msgResult
            .Clear()
            .Rows = 2
            .Cols = 5

            .set_ColWidth(1, 2000)
            .set_ColWidth(2, 1500)
            .set_ColWidth(3, 2000)
            .set_ColWidth(4, 1000)

            .set_TextMatrix(0, 1, "处理日期")
            .set_TextMatrix(0, 2, "处理人")
            .set_TextMatrix(0, 3, "监督人")
            .set_TextMatrix(0, 4, "是否上传")
        End With
    End Function

    ''' <summary>
    ''' Waste line-item layout: 7 columns for waste name, cause, quantity in kilograms, disposal
    ''' method, remarks and upload flag.
    ''' </summary>
    Private Function clsWasteDetail()
        With msgResult
            .Clear()
            .Rows = 2
            .Cols = 7

            .set_ColWidth(1, 1200)
            .set_ColWidth(2, 2500)
            .set_ColWidth(3, 1500)
            .set_ColWidth(4, 2500)
            .set_ColWidth(5, 2500)
            .set_ColWidth(6, 1000)

            .set_TextMatrix(0, 1, "废料名称")
            .set_TextMatrix(0, 2, "产生原因")
            .set_TextMatrix(0, 3, "产生数量(KG)")
            .set_TextMatrix(0, 4, "处理方式")
            .set_TextMatrix(0, 5, "备注")
            .set_TextMatrix(0, 6, "是否上传")
        End With
    End Function

    ''' <summary>
    ''' Voucher layout. Kind 0 gives a 12-column per-order view. Any other value gives a 7-column
    ''' view grouped by area and salesperson.
    ''' </summary>
    Private Function clsVoucher(ByVal intKind As Integer)
        '0查看 1确定
        Dim lngCount As Integer

        With msgResult
            .Clear()
            .Rows = 2

            If intKind = 0 Then
                .Cols = 12
            Else : .Cols = 7
            End If

            ' Widths for columns 1 to 6 are set before the branch, so the short layout inherits
            ' them under different headers. For example, its area column gets 1000 and its
            ' salesperson column gets 1500.
            .set_ColWidth(1, 1000)
            .set_ColWidth(2, 1500)
            .set_ColWidth(3, 800)
            .set_ColWidth(4, 800)
            .set_ColWidth(5, 800)
            .set_ColWidth(6, 800)

            If intKind = 0 Then
                .set_ColWidth(7, 1200)
                .set_ColWidth(8, 1000)
                .set_ColWidth(9, 1200)
                .set_ColWidth(10, 800)
                .set_ColWidth(11, 1000)

                .set_TextMatrix(0, 1, "订单号")
                .set_TextMatrix(0, 2, "医院")
                .set_TextMatrix(0, 3, "医生")
                .set_TextMatrix(0, 4, "患者")
                .set_TextMatrix(0, 5, "地区")
                .set_TextMatrix(0, 6, "业务员")
                .set_TextMatrix(0, 7, "收模时间")
                .set_TextMatrix(0, 8, "金额")
                .set_TextMatrix(0, 9, "凭证号")
                .set_TextMatrix(0, 10, "操作员")
                .set_TextMatrix(0, 11, "操作时间")

                .set_ColAlignment(7, 1)
                .set_ColAlignment(8, 1)
                .set_ColAlignment(9, 1)
                .set_ColAlignment(10, 1)
                .set_ColAlignment(11, 1)
            Else
                .set_TextMatrix(0, 1, "地区")
                .set_TextMatrix(0, 2, "业务员")
                .set_TextMatrix(0, 3, "凭证号")
                .set_TextMatrix(0, 4, "金额")
                .set_TextMatrix(0, 5, "操作员")
                .set_TextMatrix(0, 6, "操作时间")
            End If

            ' These alignments run for both kinds, so they land on different captions in each
            ' layout, and column 3 is left out in both.
            .set_ColAlignment(1, 1)
            .set_ColAlignment(2, 1)
            .set_ColAlignment(4, 1)
            .set_ColAlignment(5, 1)
            .set_ColAlignment(6, 1)
        End With
    End Function

    ''' <summary>
    ''' Fills the grid from strSQL. Columns 1 to 10 copy fields 1 to 10 directly, column 11 shows a
    ''' status label for field 11, and column 12 copies field 12. The grid needs a layout with
    ''' enough columns already applied.
    ''' </summary>
    Private Function sPJBooking(ByVal strSQL As String)
        '东莞登记查询
        Dim rsTemp As New Recordset
        Dim listStatus As New ArrayList
        Dim intCount As Integer
        Dim intCol As Integer
        ' Index 0 is a blank entry, so a status code can be used directly as a list index for the
        ' labels at indexes 1 to 4.
        listStatus.Add("")
        listStatus.Add("待审批")
        listStatus.Add("已审批")
        listStatus.Add("拒绝")
        listStatus.Add("已发货")

        rsTemp.Open(strSQL, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
        If rsTemp.RecordCount > 0 Then
            rsTemp.MoveFirst()
            ' The loop runs RecordCount times and moves with MoveNext at the end of each pass, so
            ' the grid row, the record and the selectID entry stay in step.
            For intCount = 0 To rsTemp.RecordCount - 1
                selectID.Add(rsTemp.Fields(0).Value)
                msgResult.AddItem("")
                For intCol = 1 To 10
                    If IsDBNull(rsTemp.Fields(intCol).Value) = False Then msgResult.set_TextMatrix(intCount + 1, intCol, rsTemp.Fields(intCol).Value)
                Next
                If IsDBNull(rsTemp.Fields(11).Value) = False Then
                    If IsNumeric(rsTemp.Fields(11).Value) Then
                        ' Only numeric codes from 1 to 4 get a label. For example, 2 shows the
                        ' second label, while 0, 5 or non-numeric text leave the cell empty.
                        If rsTemp.Fields(11).Value > 0 And rsTemp.Fields(11).Value <= 4 Then msgResult.set_TextMatrix(intCount + 1, 11, listStatus(rsTemp.Fields(11).Value))
                    End If
                End If
                If IsDBNull(rsTemp.Fields(12).Value) = False Then msgResult.set_TextMatrix(intCount + 1, 12, rsTemp.Fields(12).Value)
                rsTemp.MoveNext()
            Next
        End If
        rsTemp.Close()
        ' Called only after the recordset is closed, so it runs once every row is written.
        Call GetSum(0)
    End Function

    ''' <summary>
    ''' Fills employee rows from strSQL. Fields 1 to 11 go to the matching columns, and cboItem
    ''' decides which extra columns are filled for active or departed employees.
    ''' </summary>
    Private Function sEmploy(ByVal strSQL As String)
        Dim rsTemp As New Recordset
        Dim rsDetail As New Recordset
        Dim intCount As Integer
        Dim strDuty As String
        Dim strDetailSQL As String

        rsTemp.Open(strSQL, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
        If rsTemp.RecordCount > 0 Then
            rsTemp.MoveFirst()
            For intCount = 0 To rsTemp.RecordCount - 1
                selectID.Add(rsTemp.Fields(0).Value)
                msgResult.AddItem("")
                If IsDBNull(rsTemp.Fields(1).Value) = False Then msgResult.set_TextMatrix(intCount + 1, 1, rsTemp.Fields(1).Value)
                If IsDBNull(rsTemp.Fields(2).Value) = False Then msgResult.set_TextMatrix(intCount + 1, 2, rsTemp.Fields(2).Value)
                If IsDBNull(rsTemp.Fields(3).Value) = False Then msgResult.set_TextMatrix(intCount + 1, 3, rsTemp.Fields(3).Value)
                ' Column 4 shows the result of CountAge for field 4 with mode 1, not the raw field
                ' value.
                If IsDBNull(rsTemp.Fields(4).Value) = False Then msgResult.set_TextMatrix(intCount + 1, 4, CountAge(rsTemp.Fields(4).Value, 1))
                If IsDBNull(rsTemp.Fields(5).Value) = False Then msgResult.set_TextMatrix(intCount + 1, 5, rsTemp.Fields(5).Value) '地区
                If IsDBNull(rsTemp.Fields(6).Value) = False Then msgResult.set_TextMatrix(intCount + 1, 6, rsTemp.Fields(6).Value) '学历
                If IsDBNull(rsTemp.Fields(7).Value) = False Then msgResult.set_TextMatrix(intCount + 1, 7, rsTemp.Fields(7).Value) '身份证
                If IsDBNull(rsTemp.Fields(8).Value) = False Then msgResult.set_TextMatrix(intCount + 1, 8, rsTemp.Fields(8).Value) '性别
                If IsDBNull(rsTemp.Fields(9).Value) = False Then msgResult.set_TextMatrix(intCount + 1, 9, rsTemp.Fields(9).Value)
                If IsDBNull(rsTemp.Fields(10).Value) = False Then msgResult.set_TextMatrix(intCount + 1, 10, rsTemp.Fields(10).Value)
                If IsDBNull(rsTemp.Fields(11).Value) = False Then msgResult.set_TextMatrix(intCount + 1, 11, rsTemp.Fields(11).Value) '是否计薪
                ' The extra columns are only written when the grid has at least 11 columns. The
                ' combo text must exactly match one of the two captions, otherwise nothing beyond
                ' column 11 is filled.
                If msgResult.Cols >= 11 Then
                    If cboItem.Text = "在职员工" Then
                        If Not IsDBNull(rsTemp.Fields(12).Value) Then
                            msgResult.set_TextMatrix(intCount + 1, 12, CountAge(rsTemp.Fields(12).Value, 3))
                        End If
                        ' Single quotes in the employee id are doubled before it goes into the
                        ' literal. One duty query is opened and closed per employee row, reusing
                        ' rsDetail.
                        strDetailSQL = "select dutyname from duty where eid='" & Replace(rsTemp.Fields(0).Value.ToString(), "'", "''") & "'"
                        rsDetail.Open(strDetailSQL, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
                        If rsDetail.RecordCount > 0 Then
                            For lngC As Integer = 0 To rsDetail.RecordCount - 1
                                ' Joins duty names with commas. For example, two rows, A and B,
                                ' produce "A,B" in column 13.
                                If strDuty = "" Then
                                    strDuty = rsDetail.Fields(0).Value
                                Else : strDuty = strDuty & "," & rsDetail.Fields(0).Value
                                End If
                                rsDetail.MoveNext()
                            Next
                            msgResult.set_TextMatrix(intCount + 1, 13, strDuty)
                        Else
                            msgResult.set_TextMatrix(intCount + 1, 13, "")
                        End If
                        rsDetail.Close()
                        ' Cleared after each employee so the next employee's duty list does not
                        ' start with the previous names.
                        strDuty = ""

                        ' Fields 13 and 14 are skipped in this branch, so fields 15 to 18 are
                        ' shifted down by one into columns 14 to 17.
                        If Not IsDBNull(rsTemp.Fields(15).Value) Then msgResult.set_TextMatrix(intCount + 1, 14, rsTemp.Fields(15).Value)
                        If Not IsDBNull(rsTemp.Fields(16).Value) Then msgResult.set_TextMatrix(intCount + 1, 15, rsTemp.Fields(16).Value)
                        If Not IsDBNull(rsTemp.Fields(17).Value) Then msgResult.set_TextMatrix(intCount + 1, 16, rsTemp.Fields(17).Value)
                        If Not IsDBNull(rsTemp.Fields(18).Value) Then msgResult.set_TextMatrix(intCount + 1, 17, rsTemp.Fields(18).Value)

                    ElseIf cboItem.Text = "离职员工" Then
                        ' For departed employees, column 12 takes field 13 directly, with no
                        ' CountAge conversion.
                        If Not IsDBNull(rsTemp.Fields(13).Value) Then msgResult.set_TextMatrix(intCount + 1, 12, rsTemp.Fields(13).Value)
                    End If
                End If
                rsTemp.MoveNext()
            Next
        End If
        rsTemp.Close()
    End Function

End Class
