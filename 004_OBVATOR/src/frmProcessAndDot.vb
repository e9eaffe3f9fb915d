''' <summary>
''' Lets the user view, edit, save, copy and export per-department dot counts for products, kept in
''' the processproductdot table. Choosing a level-2 tree node calls SetDgvProductAndDot, which loads
''' either one model/order row (departments with IsModle 1 or 2, keyed by ProductID -1 or -2) or one
''' row per product with five dot columns and a Standard code. That code, 0/1/2, maps through
''' lstStandard to the text in the 点数标准 column and decides which dot cells are editable;
''' CellValueChanged keeps this in step. SaveDot writes rows back through an ADO recordset, and
''' CopyDot pushes the same values to other departments with generated UPDATE or INSERT statements.
''' </summary>
Public Class frmProcessAndDot
    ''' <summary>
    ''' The position of each text in this list is the Standard code stored in the database (0 总点数, 1
    ''' 前/后牙, 2 基牙/缺失牙), so the order must not change; SaveDot and CopyDot turn the grid text back
    ''' into a code with IndexOf.
    ''' </summary>
    Private lstStandard As New ArrayList '总数 前/后 基/缺的ArrayList 要用来保存与数据库对应保存，
    Private lstStard As New ArrayList '用于保存datagridview点数标准的内容
    ''' <summary>
    ''' Re-entrancy guard for dgwProductAndDot_CellValueChanged: it is 1 while that handler is
    ''' writing cell values, so the change events those writes raise return at once.
    ''' </summary>
    Private Flage As Integer = 0
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Try
            ' Clears the shared flag, then closes; the FormClosed handler clears it too, so it is
            ' reset however the form is closed.
            blnfrmProcessAndDot = False
            Me.Close()
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmProcessAndDot", "btnClose_Click", Err.Description)
        End Try
    End Sub

    Private Sub frmProcessAndDot_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try
            ' Covers closing by any route other than btnClose, such as the window's close box.
            blnfrmProcessAndDot = False
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmProcessAndDot", "btnClose_Click", Err.Description)
        End Try

    End Sub

    ''' <summary>
    ''' Reloads the grid for one department ID; the tree passes 0 when no department node is
    ''' selected. The layout depends on the department's IsModle value, and the editable dot cells
    ''' of each row depend on its Standard code.
    ''' </summary>
    Private Sub SetDgvProductAndDot(ByVal PID As Integer)
        Dim SqlStr As String = ""
        Dim Index, IsModle As Integer
        IsModle = 0
        ' Rebuilds the text list on every load so that index 0, 1 and 2 line up with the Standard
        ' codes read below.
        lstStandard.Clear()
        lstStandard.Add("总点数")
        lstStandard.Add("前/后牙")
        lstStandard.Add("基牙/缺失牙")


        ' Reads the department's IsModle value, ignoring departments whose IsExist is 1; a value
        ' above 0 marks a model (1) or order (2) department that has a single overall dot count
        ' and no per-product rows.
        IsModle = CInt(GetFirstRecord("select IsModle from dept Where  IsExist<>1 And id =" & PID, 1, 0))
        ' Example: IsModle 2 gives one row with ProductID -2 and product text 订单; its dot comes
        ' from the processproductdot row with that department as PID and a negative ProductID, or
        ' -1 if none exists.
        If IsModle > 0 Then
            '只读单个部门，取部门本身的点数
            SqlStr = "select d.ID PID, (case IsModle when 1 then -1 when 2 then -2 end ) ProductID, (case IsModle when 1 then '模型' when 2 then '订单' end)  '产品',Isnull(pd.dot,-1) '总点数' " & _
                    "from dept d  left join (select PID,ProductID,dot from processproductdot Where ProductID <0 ) pd on pd.PID=d.id  Where d.ID=" & PID & ""
        Else
            ' Lists every product linked to the department through dproduct by product name. The
            ' left join keeps products that have no saved dots; for them every dot reads -1 and
            ' Standard reads 0, so they show as 总点数.
            SqlStr = " Select DID PID, p.ID ProductID,PName '产品',Isnull(pd.dot,-1) '总点数', " & _
                " IsNull(FDot,-1) '前牙点数',IsNull(BDot,-1) '后牙点数',IsNull(BasicDot,-1) '基牙点数',IsNull(LostDot,-1) '缺失牙点数',Isnull(Standard,0) Standard from dproduct dp join product p on dp.Pname=p.name left join " & _
                "(select PID,ProductID, Dot,FDot,BDot,BasicDot,LostDot,Standard from processproductdot Where PID = " & PID & " ) pd on pd.PID=DID  and ProductID=p.id Where DID = " & PID & "  Order by PName "
        End If

        ' The 点数标准 column is not among the query's columns; the loop below fills it from the
        ' hidden Standard column.
        dgwProductAndDot.DataSource = DataS(SqlStr)
        If dgwProductAndDot.Columns.Count > 0 Then
            dgwProductAndDot.Columns("PID").Visible = False
            dgwProductAndDot.Columns("ProductID").Visible = False
            dgwProductAndDot.Columns("产品").Width = 170
            dgwProductAndDot.Columns("产品").ReadOnly = True
            dgwProductAndDot.Columns("总点数").Width = 70
            ' Only product departments return the four split dot columns and Standard, so they are
            ' only configured in this branch.
            If IsModle = 0 Then
                dgwProductAndDot.Columns("前牙点数").Width = 65
                dgwProductAndDot.Columns("后牙点数").Width = 65
                dgwProductAndDot.Columns("基牙点数").Width = 65
                dgwProductAndDot.Columns("缺失牙点数").Width = 70
                dgwProductAndDot.Columns("Standard").Visible = False
                dgwProductAndDot.Columns("点数标准").Visible = True
                dgwProductAndDot.Columns("点数标准").DisplayIndex = 3
            Else
                dgwProductAndDot.Columns("点数标准").Visible = False
            End If
        End If
        If IsModle = 0 Then '多部门的情况下才会出现不同的点数，这里进行处理
            ' Stops at Rows.Count - 2 because the grid's last row holds no data.
            For Index = 0 To dgwProductAndDot.Rows.Count - 2
                ' Example: Standard 1 shows 前/后牙; that row then allows only 前牙点数 and 后牙点数 to be
                ' edited, and the other dot cells become read-only.
                dgwProductAndDot.Rows(Index).Cells("点数标准").Value = lstStandard(CInt(dgwProductAndDot.Rows(Index).Cells("Standard").Value))
                If dgwProductAndDot.Rows(Index).Cells("Standard").Value = 0 Then
                    dgwProductAndDot.Rows(Index).Cells("总点数").ReadOnly = False
                    dgwProductAndDot.Rows(Index).Cells("前牙点数").ReadOnly = True
                    dgwProductAndDot.Rows(Index).Cells("后牙点数").ReadOnly = True
                    dgwProductAndDot.Rows(Index).Cells("基牙点数").ReadOnly = True
                    dgwProductAndDot.Rows(Index).Cells("缺失牙点数").ReadOnly = True
                ElseIf dgwProductAndDot.Rows(Index).Cells("Standard").Value = 1 Then
                    dgwProductAndDot.Rows(Index).Cells("总点数").ReadOnly = True
                    dgwProductAndDot.Rows(Index).Cells("前牙点数").ReadOnly = False
                    dgwProductAndDot.Rows(Index).Cells("后牙点数").ReadOnly = False
                    dgwProductAndDot.Rows(Index).Cells("基牙点数").ReadOnly = True
                    dgwProductAndDot.Rows(Index).Cells("缺失牙点数").ReadOnly = True
                Else
                    dgwProductAndDot.Rows(Index).Cells("总点数").ReadOnly = True
                    dgwProductAndDot.Rows(Index).Cells("前牙点数").ReadOnly = True
                    dgwProductAndDot.Rows(Index).Cells("后牙点数").ReadOnly = True
                    dgwProductAndDot.Rows(Index).Cells("基牙点数").ReadOnly = False
                    dgwProductAndDot.Rows(Index).Cells("缺失牙点数").ReadOnly = False
                End If
            Next
        End If

        ' Sorting is disabled because 点数标准 is filled by row position and is not part of the bound
        ' data.
        For Index = 0 To dgwProductAndDot.Columns.Count - 1
            '设置默认排序不可用，在点击标题头时会出现灰向下箭头，但是排序功能不可用，以免点击标题头让点数标准跑位
            dgwProductAndDot.Columns(Index).SortMode = DataGridViewColumnSortMode.NotSortable
        Next
        '设置最后一行不可写
        dgwProductAndDot.Rows(dgwProductAndDot.Rows.Count - 1).ReadOnly = True
    End Sub
    ''' <summary>
    ''' Saves each data row to processproductdot, updating the row that matches PID and ProductID or
    ''' adding one if none exists. Rows whose values are all negative are skipped, so untouched rows
    ''' that still show the -1 defaults are not written.
    ''' </summary>
    Private Sub SaveDot()

        Dim i As Integer = 0

        Dim Rs As ADODB.Recordset
        Dim SqlStr As String = ""
        Dim StandardIndex As Integer

        Rs = New ADODB.Recordset '初始化
        StandardIndex = 0

        ' Fewer than two rows means only the last, empty row exists, so there is nothing to save.
        If dgwProductAndDot.Rows.Count < 2 Then
            Exit Sub
        End If

        '判断时候有空着的，如果有，就不保存
        For i = 0 To dgwProductAndDot.Rows.Count - 2
            ' Guards rows whose key cells are not set.
            If IsNothing(dgwProductAndDot.Rows(i).Cells("PID").Value) Or IsNothing(dgwProductAndDot.Rows(i).Cells("ProductID").Value) Then
                Continue For
            End If
            ' A negative ProductID marks a model/order row, which has only 总点数; a negative total
            ' means no count was entered, so the row is skipped.
            If (dgwProductAndDot.Rows(i).Cells("ProductID").Value < 0) Then
                If dgwProductAndDot.Rows(i).Cells("总点数").Value < 0 Then
                    Continue For
                End If
            Else
                ' Empty product cells become 0 before the comparisons below, so they are saved as
                ' 0 and no longer count as negative.
                If IsDBNull(dgwProductAndDot.Rows(i).Cells("总点数").Value) Then
                    dgwProductAndDot.Rows(i).Cells("总点数").Value = 0
                End If
                If IsDBNull(dgwProductAndDot.Rows(i).Cells("前牙点数").Value) Then
                    dgwProductAndDot.Rows(i).Cells("前牙点数").Value = 0
                End If
                If IsDBNull(dgwProductAndDot.Rows(i).Cells("后牙点数").Value) Then
                    dgwProductAndDot.Rows(i).Cells("后牙点数").Value = 0
                End If
                If IsDBNull(dgwProductAndDot.Rows(i).Cells("基牙点数").Value) Then
                    dgwProductAndDot.Rows(i).Cells("基牙点数").Value = 0
                End If
                If IsDBNull(dgwProductAndDot.Rows(i).Cells("缺失牙点数").Value) Then
                    dgwProductAndDot.Rows(i).Cells("缺失牙点数").Value = 0
                End If
                ' Skips the row only when all five counts are negative, which is how a product
                ' with no saved dots is loaded.
                If dgwProductAndDot.Rows(i).Cells("总点数").Value < 0 And _
                dgwProductAndDot.Rows(i).Cells("前牙点数").Value < 0 And _
                dgwProductAndDot.Rows(i).Cells("后牙点数").Value < 0 And _
                dgwProductAndDot.Rows(i).Cells("基牙点数").Value < 0 And _
                dgwProductAndDot.Rows(i).Cells("缺失牙点数").Value < 0 Then
                    Continue For
                End If

            End If
            ' Looks for an existing record for this department and product so that the same key is
            ' updated, not stored twice.
            SqlStr = "Select * from processproductdot Where PID=" & dgwProductAndDot.Rows(i).Cells("PID").Value & _
                     " and ProductID=" & dgwProductAndDot.Rows(i).Cells("ProductID").Value & " "
            ' A dynamic cursor with optimistic locking allows the record to be edited in place or
            ' added with AddNew, and then saved by Update.
            Rs.Open(SqlStr, cnnGlobal, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
            If Rs.RecordCount > 0 Then
            Else
                Rs.AddNew()
            End If

            Rs.Fields("PID").Value = dgwProductAndDot.Rows(i).Cells("PID").Value
            Rs.Fields("ProductID").Value = dgwProductAndDot.Rows(i).Cells("ProductID").Value
            ' Model/order rows store only Dot; their split columns are not touched.
            If dgwProductAndDot.Rows(i).Cells("ProductID").Value < 0 Then
                Rs.Fields("Dot").Value = dgwProductAndDot.Rows(i).Cells("总点数").Value
            Else
                ' All five columns start at -1, so after the branch below only the columns of the
                ' chosen standard hold values.
                Rs.Fields("Dot").Value = -1
                Rs.Fields("FDot").Value = -1
                Rs.Fields("BDot").Value = -1
                Rs.Fields("BasicDot").Value = -1
                Rs.Fields("LostDot").Value = -1


                ' Turns the displayed text back into its code; example: 基牙/缺失牙 gives 2, so
                ' BasicDot and LostDot are written and Dot, FDot and BDot stay -1.
                StandardIndex = lstStandard.IndexOf(dgwProductAndDot.Rows(i).Cells("点数标准").Value)
                Rs.Fields("Standard").Value = StandardIndex
                If StandardIndex = 0 Then
                    Rs.Fields("Dot").Value = dgwProductAndDot.Rows(i).Cells("总点数").Value
                ElseIf StandardIndex = 1 Then
                    Rs.Fields("FDot").Value = dgwProductAndDot.Rows(i).Cells("前牙点数").Value
                    Rs.Fields("BDot").Value = dgwProductAndDot.Rows(i).Cells("后牙点数").Value
                ElseIf StandardIndex = 2 Then
                    Rs.Fields("BasicDot").Value = dgwProductAndDot.Rows(i).Cells("基牙点数").Value
                    Rs.Fields("LostDot").Value = dgwProductAndDot.Rows(i).Cells("缺失牙点数").Value
                End If
            End If
            Rs.Update()
            ' Closing the recordset is required before it is opened again for the next row.
            Rs.Close()
        Next
        showMSG("保存成功！", msgStyle.sysOK)


    End Sub

    Private Sub CopyProductDot(ByVal StrDID As String)


    End Sub

    ''' <summary>
    ''' Copies each valid grid row to the same product in other departments. StrDID is a
    ''' comma-separated list of department IDs used in an IN clause; when it is empty, every
    ''' matching department is included. Each target row is updated by its processproductdot ID if
    ''' one exists, otherwise a new row is inserted.
    ''' </summary>
    Private Sub CopyDot(Optional ByVal StrDID As String = "")
        '复制当前工序的点数列表到其它工序的相同工序中，并更新相同的，不存在的添加上
        Dim i, j As Integer
        Dim mdtTemp As New DataTable
        Dim SqlStr As String = ""
        Dim ValueStr As String = ""
        i = 0
        j = 0
        ' Uses the same skip and zero-fill rules as SaveDot, so copying and saving treat
        ' incomplete rows the same way.
        For i = 0 To dgwProductAndDot.Rows.Count - 2
            If IsNothing(dgwProductAndDot.Rows(i).Cells("PID").Value) Or IsNothing(dgwProductAndDot.Rows(i).Cells("ProductID").Value) Then
                Continue For
            End If
            If IsDBNull(dgwProductAndDot.Rows(i).Cells("ProductID").Value) Then
                Continue For
            End If
            If (dgwProductAndDot.Rows(i).Cells("ProductID").Value < 0) Then
                If dgwProductAndDot.Rows(i).Cells("总点数").Value < 0 Then
                    Continue For
                End If
            Else
                If IsDBNull(dgwProductAndDot.Rows(i).Cells("总点数").Value) Then
                    dgwProductAndDot.Rows(i).Cells("总点数").Value = 0
                End If
                If IsDBNull(dgwProductAndDot.Rows(i).Cells("前牙点数").Value) Then
                    dgwProductAndDot.Rows(i).Cells("前牙点数").Value = 0
                End If
                If IsDBNull(dgwProductAndDot.Rows(i).Cells("后牙点数").Value) Then
                    dgwProductAndDot.Rows(i).Cells("后牙点数").Value = 0
                End If
                If IsDBNull(dgwProductAndDot.Rows(i).Cells("基牙点数").Value) Then
                    dgwProductAndDot.Rows(i).Cells("基牙点数").Value = 0
                End If
                If IsDBNull(dgwProductAndDot.Rows(i).Cells("缺失牙点数").Value) Then
                    dgwProductAndDot.Rows(i).Cells("缺失牙点数").Value = 0
                End If
                If dgwProductAndDot.Rows(i).Cells("总点数").Value < 0 And _
                dgwProductAndDot.Rows(i).Cells("前牙点数").Value < 0 And _
                dgwProductAndDot.Rows(i).Cells("后牙点数").Value < 0 And _
                dgwProductAndDot.Rows(i).Cells("基牙点数").Value < 0 And _
                dgwProductAndDot.Rows(i).Cells("缺失牙点数").Value < 0 Then
                    Continue For
                End If
            End If
            If (dgwProductAndDot.Rows(i).Cells("ProductID").Value < 0) Then
                ' For a model/order row, targets are departments whose IsModle equals the absolute
                ' ProductID; example: ProductID -1 matches IsModle 1. PDID is the id of their
                ' existing dot record, or 0 if there is none.
                SqlStr = "select d.ID PID, (case IsModle when 1 then -1 when 2 then -2 end ) ProductID, " & _
                " (case IsModle when 1 then '模型' when 2 then '订单' end)  '产品',Isnull(pd.dot,-1) '总点数' ,Isnull(Pd.ID,0) PDID " & _
                " from dept d  left join (select ID,ProductID, PID,dot from processproductdot Where ProductID <0 ) pd on pd.PID=d.id   " & _
                " Where IsModle= abs(" & dgwProductAndDot.Rows(i).Cells("ProductID").Value & " ) "
                If StrDID <> "" Then
                    SqlStr += " And d.ID In (" & StrDID & ")"
                End If
            Else
                ' For a product row, targets are departments that carry a product with the same
                ' name; single quotes in the name are doubled so it fits in the SQL literal.
                SqlStr = " Select DID PID, p.ID ProductID,PName,Isnull(pd.dot,-1) Dot,IsNull(FDot,-1) FDot, IsNull(BDot,-1) BDot," & _
                "IsNull(BasicDot,-1) BasicDot,IsNull(LostDot,-1) LostDot,Isnull(Standard,0) Standard ,Isnull(pd.id,0) PDID " & _
                "from dproduct dp join product p on dp.Pname=p.name " & _
                "Left join (select ID,PID,ProductID, Dot,FDot,BDot,BasicDot,LostDot,Standard from processproductdot ) pd on pd.PID=DID  " & _
                "And ProductID=p.id  Where PName='" & Convert.ToString(dgwProductAndDot.Rows(i).Cells("产品").Value).Replace("'", "''") & "' "
                If StrDID <> "" Then
                    SqlStr += " And DID In (" & StrDID & ")"
                End If

            End If
            mdtTemp = DataS(SqlStr)
            If mdtTemp.Rows.Count > 0 Then
                '有记录的时候，判断是否已存在，不存在则添加
                For j = 0 To mdtTemp.Rows.Count - 1
                    SqlStr = ""
                    ValueStr = ""
                    ' PDID above 0 means the target already has a record, so it is updated by its
                    ' ID; 0 means it has none and a row is inserted.
                    If mdtTemp.Rows(j)("PDID") > 0 Then
                        If (dgwProductAndDot.Rows(i).Cells("ProductID").Value < 0) Then
                            SqlStr = " Update processproductdot set Dot=" & dgwProductAndDot.Rows(i).Cells("总点数").Value & _
                                " Where PID=" & mdtTemp.Rows(j)("PID").ToString & " and ProductID=" & mdtTemp.Rows(j)("ProductID").ToString & _
                                " and ID =" & mdtTemp.Rows(j)("PDID").ToString
                        Else
                            ' As in SaveDot, only the columns of the chosen standard get values
                            ' and the others are set to -1, so the target ends up with the same
                            ' standard as the source row.
                            If lstStandard.IndexOf(dgwProductAndDot.Rows(i).Cells("点数标准").Value) = 0 Then
                                ValueStr = ",Dot=" & dgwProductAndDot.Rows(i).Cells("总点数").Value
                                ValueStr = ValueStr & ",FDot=-1 ,BDot=-1,BasicDot=-1,LostDot=-1"
                            ElseIf lstStandard.IndexOf(dgwProductAndDot.Rows(i).Cells("点数标准").Value) = 1 Then
                                ValueStr = ",FDot=" & dgwProductAndDot.Rows(i).Cells("前牙点数").Value & _
                                           " ,BDot=" & dgwProductAndDot.Rows(i).Cells("后牙点数").Value
                                ValueStr = ValueStr & ",Dot=-1,BasicDot=-1,LostDot=-1"
                            ElseIf lstStandard.IndexOf(dgwProductAndDot.Rows(i).Cells("点数标准").Value) = 2 Then
                                ValueStr = ",BasicDot=" & dgwProductAndDot.Rows(i).Cells("基牙点数").Value & _
                                           " ,LostDot=" & dgwProductAndDot.Rows(i).Cells("缺失牙点数").Value
                                ValueStr = ValueStr & ",Dot=-1,FDot=-1 ,BDot=-1"
                            End If
                            SqlStr = " Update processproductdot set Standard =" & lstStandard.IndexOf(dgwProductAndDot.Rows(i).Cells("点数标准").Value) & _
                                    ValueStr & _
                                    " Where PID=" & mdtTemp.Rows(j)("PID").ToString & " and ProductID=" & mdtTemp.Rows(j)("ProductID").ToString & _
                                    " and ID =" & mdtTemp.Rows(j)("PDID").ToString
                        End If

                    Else
                        If (dgwProductAndDot.Rows(i).Cells("ProductID").Value < 0) Then
                            SqlStr = " Insert Into processproductdot (PID,ProductID,Dot) values(" & mdtTemp.Rows(j)("PID").ToString & "," & mdtTemp.Rows(j)("ProductID").ToString & ", " & dgwProductAndDot.Rows(i).Cells("总点数").Value & ") "
                        Else
                            If lstStandard.IndexOf(dgwProductAndDot.Rows(i).Cells("点数标准").Value) = 0 Then
                                ' The insert column order is Dot, FDot, BDot, BasicDot, LostDot,
                                ' Standard, so each branch pads with -1 to keep positions.
                                ValueStr = "," & dgwProductAndDot.Rows(i).Cells("总点数").Value
                                ValueStr = ValueStr & ",-1,-1,-1,-1"

                            ElseIf lstStandard.IndexOf(dgwProductAndDot.Rows(i).Cells("点数标准").Value) = 1 Then
                                ' Example: FDot 5 and BDot 3 give values (PID, ProductID, -1, 5,
                                ' 3, -1, -1, 1).
                                ValueStr = ",-1," & dgwProductAndDot.Rows(i).Cells("前牙点数").Value & _
                                           " ," & dgwProductAndDot.Rows(i).Cells("后牙点数").Value
                                ValueStr = ValueStr & ",-1,-1 "
                            ElseIf lstStandard.IndexOf(dgwProductAndDot.Rows(i).Cells("点数标准").Value) = 2 Then
                                ' Example: BasicDot 4 and LostDot 6 give values (PID, ProductID,
                                ' -1, -1, -1, 4, 6, 2).
                                ValueStr = ",-1,-1,-1," & dgwProductAndDot.Rows(i).Cells("基牙点数").Value & _
                                           " ," & dgwProductAndDot.Rows(i).Cells("缺失牙点数").Value
                            End If
                            SqlStr = " Insert Into processproductdot (PID,ProductID,Dot,FDot,BDot,BasicDot,LostDot,Standard) values(" & mdtTemp.Rows(j)("PID").ToString & "," & mdtTemp.Rows(j)("ProductID").ToString & ValueStr & "," & lstStandard.IndexOf(dgwProductAndDot.Rows(i).Cells("点数标准").Value) & " ) "
                        End If
                    End If
                    ' SqlStr stays empty only if no branch above built a statement, and then
                    ' nothing is run for this target.
                    If SqlStr <> "" Then
                        executeSQL(SqlStr)
                    End If
                Next

            End If
        Next
        showMSG("复制成功！", msgStyle.sysOK)
    End Sub

    ''' <summary>
    ''' Loads an empty grid first (department ID 0), then fills the department tree and expands it
    ''' fully.
    ''' </summary>
    Private Sub frmProcessAndDot_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try



            SetDgvProductAndDot(0)

            lstStandard.Add("总点数")
            lstStandard.Add("前/后牙")
            lstStandard.Add("基牙/缺失牙")

            ' The tree query lists departments, excluding those whose IsExist is 1, in NewDID
            ' order; the selection handler reads a department ID from the Tag of each level-2
            ' node.
            SetTree("Select NDName, p.name,p.id ,p.IsModle from NewDeptProcedure np left join dept p on np.pid=p.id Where p.IsExist<>1  Order by NewDID,p.id ", tvProcess, 1)
            tvProcess.ExpandAll()
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmProcessAndDot", "frmProcessAndDot_Load", Err.Description)
        End Try
    End Sub

    Private Sub tvProcess_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvProcess.AfterSelect
        Try
            '只有当选中的节点为部门的时候才获取部门的点数
            If tvProcess.SelectedNode.Level = 2 Then
                SetDgvProductAndDot(CInt(tvProcess.SelectedNode.Tag))
            Else
                SetDgvProductAndDot(0)
            End If
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmProcessAndDot", "tvProcess_AfterSelect", Err.Description)
        End Try
    End Sub

    ''' <summary>
    ''' Sets one number, entered in frmTempNum, into every selected cell that can take it.
    ''' </summary>
    Private Sub tsmnSetSameDot_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmnSetSameDot.Click
        Try
            If dgwProductAndDot.SelectedCells.Count > 0 Then
                ' A single selected cell on the last, empty row gives nothing to fill, so the
                ' dialog is not shown.
                If dgwProductAndDot.SelectedCells.Count = 1 Then
                    If dgwProductAndDot.CurrentRow.Index = dgwProductAndDot.Rows.Count - 1 Then
                        Exit Sub
                    End If
                End If
                Dim i As Integer = 0
                Dim frm As New frmTempNum
                frm.StrTitle = "请输入点数"
                frm.ShowDialog()
                ' A result of 0 or less is treated as cancel.
                If frm.Dot <= 0 Then
                    Exit Sub
                End If
                For i = 0 To dgwProductAndDot.SelectedCells.Count - 1
                    ' Only numeric, editable cells outside the last row are filled; this leaves
                    ' out the product name and 点数标准 cells and any dot cells locked by the row's
                    ' current standard.
                    If Not IsNumeric(dgwProductAndDot.SelectedCells(i).Value) Or _
                        dgwProductAndDot.SelectedCells(i).RowIndex = dgwProductAndDot.Rows.Count - 1 Or dgwProductAndDot.SelectedCells(i).ReadOnly = True Then
                        Continue For
                    End If
                    dgwProductAndDot.SelectedCells(i).Value = frm.Dot
                Next
            End If
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmProcessAndDot", "tsmnSetSameDot_Click", Err.Description)
        End Try
    End Sub

    ''' <summary>
    ''' Any error raised while saving is reported and logged here, because SaveDot has no error
    ''' handling of its own.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            SaveDot()
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmProcessAndDot", "btnSave_Click", Err.Description)
        End Try
    End Sub

    Private Sub btnCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCopy.Click
        Try
            ' Cancel ends here; OK opens frmCopyDot to choose the target departments.
            If MsgBox("复制当前工序点数到其他所有工序吗？这会覆盖其他工序已经定义的点数，请慎重使用！", MsgBoxStyle.OkCancel, "温馨提示") = MsgBoxResult.Cancel Then
                Exit Sub
            End If

            Dim frm As New frmCopyDot
            frm.ShowDialog()
            ' An empty PidStr means no target was chosen, so nothing is copied; "*" characters are
            ' removed before the text is used as the ID list in CopyDot's IN clause.
            If frm.PidStr <> "" Then
                CopyDot(frm.PidStr.Replace("*", ""))
            End If
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmProcessAndDot", "btnCopy_Click", Err.Description)
        End Try
    End Sub

    Private Sub dgwProductAndDot_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgwProductAndDot.CellContentClick

    End Sub

    ''' <summary>
    ''' When the user changes 点数标准, applies the standard of the current cell to every selected row:
    ''' it unlocks that standard's dot cells, locks the others, and sets the other counts to -1 so
    ''' that saving and copying ignore them.
    ''' </summary>
    Private Sub dgwProductAndDot_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgwProductAndDot.CellValueChanged
        Try
            ' Returns if only the last, empty row is present or if this handler is already writing
            ' cells.
            If dgwProductAndDot.Rows.Count <= 1 Or Flage = 1 Then
                Exit Sub
            End If
            ' Reacts only when the current cell is in the 点数标准 column; edits to dot cells pass
            ' through.
            If Not (dgwProductAndDot.Columns("点数标准").Index = dgwProductAndDot.CurrentCellAddress.X) Then
                Exit Sub
            End If


            Flage = 1 '防止相同的事件重复运行
            Dim I As Integer = 0
            Dim IRow As Integer = 0
            For I = 0 To dgwProductAndDot.SelectedCells.Count - 1
                IRow = dgwProductAndDot.SelectedCells(I).RowIndex
                ' The current cell's text is used for every selected row, not each selected cell's
                ' own value.
                If dgwProductAndDot.CurrentCell.Value = "总点数" Then
                    dgwProductAndDot.Rows(IRow).Cells("总点数").ReadOnly = False
                    dgwProductAndDot.Rows(IRow).Cells("前牙点数").ReadOnly = True
                    dgwProductAndDot.Rows(IRow).Cells("后牙点数").ReadOnly = True
                    dgwProductAndDot.Rows(IRow).Cells("基牙点数").ReadOnly = True
                    dgwProductAndDot.Rows(IRow).Cells("缺失牙点数").ReadOnly = True
                    dgwProductAndDot.Rows(IRow).Cells("前牙点数").Value = -1
                    dgwProductAndDot.Rows(IRow).Cells("后牙点数").Value = -1
                    dgwProductAndDot.Rows(IRow).Cells("基牙点数").Value = -1
                    dgwProductAndDot.Rows(IRow).Cells("缺失牙点数").Value = -1
                ElseIf dgwProductAndDot.CurrentCell.Value = "前/后牙" Then
                    dgwProductAndDot.Rows(IRow).Cells("总点数").ReadOnly = True
                    dgwProductAndDot.Rows(IRow).Cells("前牙点数").ReadOnly = False
                    dgwProductAndDot.Rows(IRow).Cells("后牙点数").ReadOnly = False
                    dgwProductAndDot.Rows(IRow).Cells("基牙点数").ReadOnly = True
                    dgwProductAndDot.Rows(IRow).Cells("缺失牙点数").ReadOnly = True
                    dgwProductAndDot.Rows(IRow).Cells("总点数").Value = -1
                    dgwProductAndDot.Rows(IRow).Cells("基牙点数").Value = -1
                    dgwProductAndDot.Rows(IRow).Cells("缺失牙点数").Value = -1
                ElseIf dgwProductAndDot.CurrentCell.Value = "基牙/缺失牙" Then
                    dgwProductAndDot.Rows(IRow).Cells("总点数").ReadOnly = True
                    dgwProductAndDot.Rows(IRow).Cells("前牙点数").ReadOnly = True
                    dgwProductAndDot.Rows(IRow).Cells("后牙点数").ReadOnly = True
                    dgwProductAndDot.Rows(IRow).Cells("基牙点数").ReadOnly = False
                    dgwProductAndDot.Rows(IRow).Cells("缺失牙点数").ReadOnly = False
                    dgwProductAndDot.Rows(IRow).Cells("总点数").Value = -1
                    dgwProductAndDot.Rows(IRow).Cells("前牙点数").Value = -1
                    dgwProductAndDot.Rows(IRow).Cells("后牙点数").Value = -1
                End If
            Next
            ' Released only after the loop ends, so the value changes made inside it are ignored
            ' by this handler.
            Flage = 0
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmProcessAndDot", "dgwProductAndDot_CellValueChanged", Err.Description)
        End Try

    End Sub

    ''' <summary>
    ''' Applies one standard, chosen in frmTempNum as a number 0, 1 or 2, to every selected 点数标准
    ''' cell outside the last row.
    ''' </summary>
    Private Sub tsmnSetSameStard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmnSetSameStard.Click
        Try
            If dgwProductAndDot.SelectedCells.Count > 0 Then
                If dgwProductAndDot.SelectedCells.Count = 1 Then
                    If dgwProductAndDot.CurrentRow.Index = dgwProductAndDot.Rows.Count - 1 Then
                        Exit Sub
                    End If
                End If
                Dim i As Integer = 0
                Dim frm As New frmTempNum

                frm.StrTitle = "请选择点数标准"
                frm.ShowDialog()
                ' Unlike the dot dialog, 0 is a valid answer here (总点数), so only a negative value
                ' cancels.
                If frm.Dot < 0 Then
                    Exit Sub
                End If
                For i = 0 To dgwProductAndDot.SelectedCells.Count - 1
                    If dgwProductAndDot.SelectedCells(i).ColumnIndex <> dgwProductAndDot.Columns("点数标准").Index Or _
                        dgwProductAndDot.SelectedCells(i).RowIndex = dgwProductAndDot.Rows.Count - 1 Then
                        Continue For
                    End If
                    ' The number is converted to an integer and used as an index into lstStandard;
                    ' example: 1 writes 前/后牙.
                    dgwProductAndDot.SelectedCells(i).Value = lstStandard(Convert.ToInt32(frm.Dot))
                Next
            End If
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmProcessAndDot", "tsmnSetSameDot_Click", Err.Description)
        End Try
    End Sub

    Private Sub btnOutput_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOutput.Click
        ' One row or fewer means only the last, empty row exists, so nothing is exported.
        If dgwProductAndDot.Rows.Count <= 1 Then Exit Sub
        ExcelOutToExcel(dgwProductAndDot)
    End Sub
End Class
