' Fills the system-settings form from the SystemSet table, where each setting is stored as rows
' keyed by Kind, with values in Value1, Value2 and Value4, and image bytes in Value3. For most
' kinds, GetBooking first counts the rows with countKind. If there is not exactly one row, it
' deletes every row of that kind, inserts a default row and shows the defaults. Otherwise it reads
' the single row through one ADO recordset on cnnGlobal and maps the values onto controls. Later
' kinds are read without this repair, some through DataTables from DataS. Combo indices are set
' directly, so the designer's item order must match the stored codes.
Imports System.Data.SqlClient
Imports System.IO
Partial Public Class frmSystem
    Inherits System.Windows.Forms.Form

    'Find Local BookingNo
    Private Function GetBooking()
        ' Loads every system setting into the form's controls. One recordset is reused for every
        ' query, so each Open must be matched by a Close before the next Open, because ADO raises
        ' an error when opening a recordset that is already open.
        Dim rs As New ADODB.Recordset
        Dim SQL As String
        Dim i As Integer
        i = 0
        Me.cboRequireOptions.Items.Clear()
        ' The candidate list for required options comes from the names in frmInputInfo.options.
        ' The options already saved as required are shown separately in lvRequireOptions below.
        For Each op As Model.BookOption In frmInputInfo.options
            cboRequireOptions.Items.Add(op.name)
        Next

        Me.lvRequireOptions.Items.Clear()
        SQL = "select Value1 from SystemSet where Kind='RequireOption'"
        Dim dt As DataTable = modDataBase.DataS(SQL)
        For Each dr As DataRow In dt.Rows
            ' Items.Find matches on the item Name, and each item's Name is set to the stored
            ' value. Duplicate RequireOption rows therefore appear only once in the list.
            If Me.lvRequireOptions.Items.Find(dr(0).ToString, False).GetLength(0) > 0 Then
                Continue For
            End If
            Dim lvItem As New ListViewItem
            lvItem.Name = dr(0).ToString
            lvItem.Text = dr(0).ToString
            Me.lvRequireOptions.Items.Add(lvItem)
        Next
        'Find RedoNum
        SQL = "select ID from SystemSet where kind='RedoNum'"
        ' A count other than 1 covers both a missing row and duplicates. For example, two RedoNum
        ' rows are both deleted and replaced by one default row, and the form then shows 10, 10
        ' and unchecked, matching the inserted values.
        If countKind(SQL) <> 1 Then
            SQL = "delete from SystemSet where kind='RedoNum'"
            executeSQL(SQL)
            SQL = "insert into SystemSet (Kind,Value1,Value2,Value4) values ('RedoNum',10,10,0)"
            executeSQL(SQL)
            Me.txtRepairNum.Text = 10
            Me.txtRedoNum.Text = 10
            Me.chkRedoFree.Checked = False
        Else
            SQL = "select Value1,Value2,Isnull(Value4,0) Value4 from SystemSet where kind='RedoNum'"
            rs.Open(SQL, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
            ' Controls are filled only when exactly one row came back. Otherwise they keep
            ' whatever they already showed.
            If rs.RecordCount = 1 Then
                If Not IsDBNull(rs.Fields(0).Value) Then
                    Me.txtRepairNum.Text = rs.Fields(0).Value
                End If
                If Not IsDBNull(rs.Fields(1).Value) Then
                    Me.txtRedoNum.Text = rs.Fields(1).Value
                End If
                ' Value4 is wrapped in Isnull in the query, so this comparison never sees DBNull.
                ' This branch only sets the box, so when Value4 is not 1 the box keeps its current
                ' state.
                If rs.Fields("Value4").Value = 1 Then
                    Me.chkRedoFree.Checked = True
                End If
            End If
            rs.Close()
        End If
        'Find BookingNO
        SQL = "select ID from SystemSet where kind='BookingNO'"
        If countKind(SQL) <> 1 Then
            SQL = "delete from SystemSet where kind='BookingNO'"
            executeSQL(SQL)
            ' The default row stores '0' for all three values. That corresponds to index 0 in
            ' cboBookingNO and unchecked boxes, which is what the later read path would show for
            ' it.
            SQL = "insert into SystemSet (Kind,Value1,Value2,Value4) values ('BookingNO','0','0','0')"
            executeSQL(SQL)
            Me.cboBookingNO.SelectedIndex = 0
        Else
            SQL = "select Value1,Isnull(Value2,0) Value2,Isnull(Value4,0) Value4 from SystemSet where kind='BookingNO'"
            rs.Open(SQL, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
            If rs.RecordCount = 1 Then
                If Not IsDBNull(rs.Fields(0).Value) Then
                    ' Any non-null Value1 other than "1" selects index 0, so a stored "2" also
                    ' shows index 0. A null Value1 leaves the current selection untouched.
                    If rs.Fields(0).Value <> "1" Then
                        Me.cboBookingNO.SelectedIndex = 0
                    Else
                        Me.cboBookingNO.SelectedIndex = 1
                    End If
                End If
                ' Value2 drives chkIsOnlyCode and Value4 drives chkBox. Both are Isnull'd in the
                ' query, so they are compared without a DBNull check, and each box is set both
                ' ways.
                If rs.Fields(1).Value <> "1" Then
                    Me.chkIsOnlyCode.Checked = False
                Else
                    Me.chkIsOnlyCode.Checked = True
                End If
                If rs.Fields(2).Value <> "1" Then
                    Me.chkBox.Checked = False
                Else
                    Me.chkBox.Checked = True
                End If
            End If
            rs.Close()
        End If
        'Find Priced
        SQL = "select ID from SystemSet where kind='Priced'"
        If countKind(SQL) <> 1 Then
            SQL = "delete from SystemSet where kind='Priced'"
            executeSQL(SQL)
            SQL = "insert into SystemSet (Kind,Value1) values ('Priced','0')"
            executeSQL(SQL)
            Me.cboPriced.SelectedIndex = 0
        Else
            SQL = "select Value1 from SystemSet where kind='Priced'"
            rs.Open(SQL, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
            If rs.RecordCount = 1 Then
                If Not IsDBNull(rs.Fields(0).Value) Then
                    ' Same two-way mapping as BookingNO: "1" selects index 1 and any other
                    ' non-null value selects index 0.
                    If rs.Fields(0).Value <> "1" Then
                        Me.cboPriced.SelectedIndex = 0
                    Else
                        Me.cboPriced.SelectedIndex = 1
                    End If
                End If

            End If
            rs.Close()
        End If
        'Find proPriceKind
        SQL = "select ID from SystemSet where kind='ProPriceKind'"
        If countKind(SQL) <> 1 Then
            SQL = "delete from SystemSet where kind='ProPriceKind'"
            executeSQL(SQL)
            SQL = "insert into SystemSet (Kind,Value1,Value2) values ('ProPriceKind','0','1')"
            executeSQL(SQL)
            Me.cboProPriceKind.SelectedIndex = 0
        Else
            SQL = "select Value1,Value2 from SystemSet where kind='ProPriceKind'"
            rs.Open(SQL, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
            If rs.RecordCount = 1 Then
                If Not IsDBNull(rs.Fields(0).Value) Then
                    ' A three-way mapping: "0" selects 0, "1" selects 1, and anything else, such
                    ' as "2" or unexpected text, falls to index 2. cboProPriceKind therefore needs
                    ' at least three items.
                    If rs.Fields(0).Value = "0" Then
                        Me.cboProPriceKind.SelectedIndex = 0
                    ElseIf rs.Fields(0).Value = "1" Then
                        Me.cboProPriceKind.SelectedIndex = 1
                    Else
                        Me.cboProPriceKind.SelectedIndex = 2
                    End If
                End If

            End If
            rs.Close()
        End If
        'Find UnDefRemind
        SQL = "select ID from SystemSet where kind='UnDefRemind'"
        ' Both boxes are cleared first, so only a stored "1" checks them. The repair branch, which
        ' inserts '0','0', leaves them unchecked.
        Me.chkRemindUnDefCus.Checked = False
        Me.chkRemindUnDefPro.Checked = False
        If countKind(SQL) <> 1 Then
            SQL = "delete from SystemSet where kind='UnDefRemind'"
            executeSQL(SQL)
            SQL = "insert into SystemSet (Kind,Value1,Value2) values ('UnDefRemind','0','0')"
            executeSQL(SQL)
        Else
            SQL = "select Value1,Value2 from SystemSet where kind='UnDefRemind'"
            rs.Open(SQL, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
            If rs.RecordCount = 1 Then
                If Not IsDBNull(rs.Fields(0).Value) Then
                    ' Only numeric values are considered. Among those, only a value equal to "1"
                    ' checks the box.
                    If IsNumeric(rs.Fields(0).Value) Then
                        If rs.Fields(0).Value = "1" Then Me.chkRemindUnDefCus.Checked = True
                    End If
                End If
                If Not IsDBNull(rs.Fields(1).Value) Then
                    If IsNumeric(rs.Fields(1).Value) Then
                        If rs.Fields(1).Value = "1" Then Me.chkRemindUnDefPro.Checked = True
                    End If
                End If
            End If
            rs.Close()
        End If
        'Find FNoCount
        SQL = "select ID from SystemSet where kind='FNoCount'"
        If countKind(SQL) <> 1 Then
            SQL = "delete from SystemSet where kind='FNoCount'"
            executeSQL(SQL)
            ' The default FNoCount row sets only Value1. The repair path does not touch txtFNMin,
            ' txtFNMax or txtProcessMax, so those keep their existing text.
            SQL = "insert into SystemSet (Kind,Value1) values ('FNoCount','0')"
            executeSQL(SQL)
        Else
            SQL = "select Value1,Value2,Value4  from SystemSet where kind='FNoCount'"
            rs.Open(SQL, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
            If rs.RecordCount = 1 Then
                If Not IsDBNull(rs.Fields(0).Value) Then
                    ' Value1, Value2 and Value4 fill the minimum, maximum and process-maximum text
                    ' boxes in that order. A null column leaves its box unchanged.
                    Me.txtFNMin.Text = rs.Fields(0).Value
                End If
                If Not IsDBNull(rs.Fields(1).Value) Then
                    Me.txtFNMax.Text = rs.Fields(1).Value
                End If
                If Not IsDBNull(rs.Fields(2).Value) Then
                    Me.txtProcessMax.Text = rs.Fields(2).Value
                End If
            End If
            rs.Close()
        End If
        'Find AllowAutoIndex
        SQL = "select ID from SystemSet where kind='AllowAutoIndex'"
        If countKind(SQL) <> 1 Then
            SQL = "delete from SystemSet where kind='AllowAutoIndex'"
            executeSQL(SQL)
            SQL = "insert into SystemSet (Kind,Value1,Value2) values ('AllowAutoIndex','0','0')"
            executeSQL(SQL)
        Else
            SQL = "select Value1,Value2 from SystemSet where kind='AllowAutoIndex'"
            rs.Open(SQL, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
            If rs.RecordCount = 1 Then
                If Not IsDBNull(rs.Fields(0).Value) Then
                    ' Only "1" has an effect here, and it only ever checks the boxes. Other values
                    ' leave chkAutoIndex and chkAllowDefProOnly as they were.
                    If rs.Fields(0).Value = "1" Then Me.chkAutoIndex.Checked = True
                End If
                If Not IsDBNull(rs.Fields(1).Value) Then
                    If rs.Fields(1).Value = "1" Then Me.chkAllowDefProOnly.Checked = True
                End If
            End If
            rs.Close()
        End If

        'Find TimeDivision
        SQL = "select ID from SystemSet where kind='TimeDivision'"
        If countKind(SQL) <> 1 Then
            SQL = "delete from SystemSet where kind='TimeDivision'"
            executeSQL(SQL)
            SQL = "insert into SystemSet (Kind,Value1,Value2) values ('TimeDivision','0','20:00:00')"
            executeSQL(SQL)
        Else
            SQL = "select Value1,Value2 from SystemSet where kind='TimeDivision'"
            rs.Open(SQL, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
            If rs.RecordCount = 1 Then
                If Not IsDBNull(rs.Fields(0).Value) Then
                    If rs.Fields(0).Value = "1" Then Me.chkDivision.Checked = True
                End If
                ' The time is loaded only when the line above checked chkDivision. The date comes
                ' from today's short date string joined to the stored time; for example, today
                ' plus " 20:00:00" is converted implicitly to a Date for the picker.
                If Not IsDBNull(rs.Fields(1).Value) And Me.chkDivision.Checked Then
                    Me.dtpDivision.Value = Now.ToShortDateString & " " & rs.Fields(1).Value
                End If
            End If
            rs.Close()
        End If
        'Find TimeLater
        SQL = "select ID from SystemSet where kind='TimeLater'"
        If countKind(SQL) <> 1 Then
            SQL = "delete from SystemSet where kind='TimeLater'"
            executeSQL(SQL)
            SQL = "insert into SystemSet (Kind,Value1,Value2) values ('TimeLater','0','20:00:00')"
            executeSQL(SQL)
        Else
            SQL = "select Value1,Value2 from SystemSet where kind='TimeLater'"
            rs.Open(SQL, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
            If rs.RecordCount = 1 Then
                If Not IsDBNull(rs.Fields(0).Value) Then
                    If rs.Fields(0).Value = "1" Then Me.chkLater.Checked = True
                End If
                ' Same rule as TimeDivision: the stored time, such as the default "20:00:00", is
                ' applied to dtpLater only when chkLater was just checked.
                If Not IsDBNull(rs.Fields(1).Value) And Me.chkLater.Checked Then
                    Me.dtpLater.Value = Now.ToShortDateString & " " & rs.Fields(1).Value
                End If
            End If
            rs.Close()
        End If

        'Find BoxColorTime
        SQL = "select ID from SystemSet where kind='BoxColorTime'"
        If countKind(SQL) <> 1 Then
            SQL = "delete from SystemSet where kind='BoxColorTime'"
            executeSQL(SQL)
            SQL = "insert into SystemSet (Kind,Value1) values ('BoxColorTime','0')"
            executeSQL(SQL)
            Me.cboBoxColorTime.SelectedIndex = 0
        Else
            SQL = "select Value1 from SystemSet where kind='BoxColorTime'"
            rs.Open(SQL, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
            If rs.RecordCount = 1 Then
                If Not IsDBNull(rs.Fields(0).Value) Then
                    ' Codes "0" to "3" map to the same combo index. Any other value leaves the
                    ' selection unchanged, and the repair branch selects index 0.
                    If rs.Fields(0).Value = "0" Then
                        Me.cboBoxColorTime.SelectedIndex = 0
                    ElseIf rs.Fields(0).Value = "1" Then
                        Me.cboBoxColorTime.SelectedIndex = 1
                    ElseIf rs.Fields(0).Value = "2" Then
                        Me.cboBoxColorTime.SelectedIndex = 2
                    ElseIf rs.Fields(0).Value = "3" Then
                        Me.cboBoxColorTime.SelectedIndex = 3
                    End If
                End If

            End If
            rs.Close()
        End If
        'Find AutoRemark
        Me.lstAutoRemark.Items.Clear()
        ' AutoRemark may have several rows, and distinct removes repeated codes. The loop walks
        ' RecordCount rows with MoveNext. For each code "0" to "6" it adds the cboAutoRemark item
        ' at that index, so cboAutoRemark must hold at least seven items, and unknown codes are
        ' skipped.
        SQL = "select distinct Value1 from SystemSet where kind='AutoRemark'"
        rs.Open(SQL, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
        If rs.RecordCount > 0 Then
            For i = 0 To rs.RecordCount - 1
                If Not IsDBNull(rs.Fields(0).Value) Then
                    If rs.Fields(0).Value = "0" Then
                        Me.lstAutoRemark.Items.Add(Me.cboAutoRemark.Items(0))
                    ElseIf rs.Fields(0).Value = "1" Then
                        Me.lstAutoRemark.Items.Add(Me.cboAutoRemark.Items(1))
                    ElseIf rs.Fields(0).Value = "2" Then
                        Me.lstAutoRemark.Items.Add(Me.cboAutoRemark.Items(2))
                    ElseIf rs.Fields(0).Value = "3" Then
                        Me.lstAutoRemark.Items.Add(Me.cboAutoRemark.Items(3))
                    ElseIf rs.Fields(0).Value = "4" Then
                        Me.lstAutoRemark.Items.Add(Me.cboAutoRemark.Items(4))
                    ElseIf rs.Fields(0).Value = "5" Then
                        Me.lstAutoRemark.Items.Add(Me.cboAutoRemark.Items(5))
                    ElseIf rs.Fields(0).Value = "6" Then
                        Me.lstAutoRemark.Items.Add(Me.cboAutoRemark.Items(6))
                    End If
                End If
                rs.MoveNext()
            Next
        End If
        rs.Close()

        ' The stored Value1 is used directly as the combo index. No row clears the selection with
        ' -1, and when several distinct values exist, only the first row is used.
        SQL = "select distinct Value1 from SystemSet where kind='SendFinishTime'"
        rs.Open(SQL, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
        If rs.RecordCount > 0 Then
            If Not IsDBNull(rs.Fields(0).Value) Then Me.cboSendFinishTime.SelectedIndex = rs.Fields(0).Value
        Else
            cboSendFinishTime.SelectedIndex = -1
        End If
        rs.Close()
        'Find ModifyDelayDaysTime
        SQL = "select distinct Isnull(Value1,0),Isnull(value2,0) from SystemSet where kind='ModifyLimitTime'"
        rs.Open(SQL, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
        If rs.RecordCount > 0 Then
            Me.txtLimitTime.Text = rs.Fields(0).Value
            Me.txtFroTime.Text = rs.Fields(1).Value
        End If
        rs.Close()

        '选择送货单位
        SQL = "select value1 from systemset where kind='selecthospital'"
        rs.Open(SQL, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
        If rs.RecordCount > 0 Then
            If Not IsDBNull(rs.Fields(0).Value) Then
                ' 1 checks chkSelectHospital and 0 clears it. Any other value, or no row, leaves
                ' it as it was.
                If rs.Fields(0).Value = 1 Then
                    Me.chkSelectHospital.Checked = True
                ElseIf rs.Fields(0).Value = 0 Then
                    Me.chkSelectHospital.Checked = False
                End If
            End If
        End If
        rs.Close()
        'Find AutoPic
        SQL = "Select Isnull(value1,0),Isnull(value2,0) from systemset where kind='AutoPic'"
        rs.Open(SQL, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
        If rs.RecordCount > 0 Then
            ' Value2 encodes two flags when Value1 is 1. 3 checks both new and old, 2 checks only
            ' old, and 1 checks only new. When Value1 is not 1, none of the three boxes is
            ' changed, chkPic included.
            If rs.Fields(0).Value = 1 Then
                Me.chkPic.Checked = True
                If rs.Fields(1).Value = 3 Then
                    Me.chkNewAuto.Checked = True
                    Me.chkOldAuto.Checked = True
                ElseIf rs.Fields(1).Value = 2 Then
                    Me.chkNewAuto.Checked = False
                    Me.chkOldAuto.Checked = True
                ElseIf rs.Fields(1).Value = 1 Then
                    Me.chkNewAuto.Checked = True
                    Me.chkOldAuto.Checked = False
                End If
            End If
        End If
        rs.Close()
        'FindSavePName
        Me.chkSavePName.Checked = False
        SQL = "Select value1 from systemset where kind='SavePName'"
        rs.Open(SQL, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
        If rs.RecordCount > 0 Then
            If Not IsDBNull(rs.Fields(0).Value) Then
                If rs.Fields(0).Value = 1 Then
                    Me.chkSavePName.Checked = True
                End If
            End If
        End If
        rs.Close()
        'Find PicturePlace
        SQL = "Select Isnull(Value1,0) Value1,Value2,Value4 from systemset where kind='PicturePlace'"
        rs.Open(SQL, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
        If rs.RecordCount > 0 Then
            ' When numeric, Value1 selects the save mode in cboPicSave. Value1 = 1 additionally
            ' loads the URL and credentials stored in Value2 and Value4.
            If IsNumeric(rs.Fields(0).Value) Then Me.cboPicSave.SelectedIndex = rs.Fields(0).Value
            If rs.Fields(0).Value = 1 Then
                If Not IsDBNull(rs.Fields("Value2").Value) Then txtURL.Text = rs.Fields("Value2").Value
                Dim index As Integer = -1
                ' Value4 holds a user name and a password joined at the first hyphen, so "abc-x-y"
                ' gives user "abc" and password "x-y". A null Value4 turns into an empty string
                ' through ToString, IndexOf returns -1, and both text boxes are skipped.
                index = rs.Fields("Value4").Value.ToString.IndexOf("-")
                If rs.Fields("Value4").Value.ToString <> "" And index >= 0 Then
                    txtUserName.Text = rs.Fields("Value4").Value.ToString.Substring(0, index)
                    txtUserPass.Text = rs.Fields("Value4").Value.ToString.Substring(index + 1)
                End If
            End If
        End If
        rs.Close()
        '获取自动屏蔽工单初始化数据
        chkPreDays.Checked = False
        chkFacReason.Checked = False
        chkFacDeleteReason.Checked = False
        Dim dtb As New DataTable
        ' The query replaces nulls with '0', so every cell has a value. Each cell is compared with
        ' 1 through implicit conversion, and only the first row is used.
        dtb = DataS("Select Isnull(Value1,'0'),Isnull(Value2,'0') from systemset where kind='FnoProDays'")
        If dtb.Rows.Count > 0 Then
            If dtb.Rows(0)(0) = 1 Then chkPreDays.Checked = True
            If dtb.Rows(0)(1) = 1 Then chkProductPrice.Checked = True
        End If
        dtb = DataS("Select Isnull(Value1,'0'),Isnull(Value2,'0') from systemset where kind='FacReason'")
        If dtb.Rows.Count > 0 Then
            If dtb.Rows(0)(0) = 1 Then chkFacReason.Checked = True
            If dtb.Rows(0)(1) = 1 Then chkFacDeleteReason.Checked = True
        End If

        ' Both combos start at index 0. CorderKind Value1 of 1, 2 or 3 then selects the same
        ' index, and Value2 of 1 selects index 1 in cboMaterial.
        cboCoderKind.SelectedIndex = 0
        cboMaterial.SelectedIndex = 0
        dtb = DataS("Select Isnull(Value1,'0'),Isnull(Value2,'0') from systemset where kind='CorderKind'")
        If dtb.Rows.Count > 0 Then
            If dtb.Rows(0)(0) = 1 Then cboCoderKind.SelectedIndex = 1
            If dtb.Rows(0)(0) = 2 Then cboCoderKind.SelectedIndex = 2
            If dtb.Rows(0)(0) = 3 Then cboCoderKind.SelectedIndex = 3
            If dtb.Rows(0)(1) = 1 Then cboMaterial.SelectedIndex = 1
        End If
        '三分钟
        dtb = DataS("Select Isnull(Value1,'0'),Isnull(Value2,'0'),Isnull(Value4,'0') from systemset where kind='Change3Time'")
        ' Value1, Value2 and Value4 of the Change3Time row each check one box: accept, finish and
        ' send respectively. They only ever set the boxes to True.
        If dtb.Rows.Count > 0 Then
            If dtb.Rows(0)(0) = 1 Then chkChangeAccept.Checked = True
            If dtb.Rows(0)(1) = 1 Then chkChangeFinish.Checked = True
            If dtb.Rows(0)(2) = 1 Then chkChangeSend.Checked = True
        End If

        SQL = "select Value3 from SystemSet where kind='MDesign1'"
        rs.Open(SQL, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
        ' Value3 holds image bytes. UBound gives the last index, so a 1000-byte blob yields
        ' LastSize 999, a 1000-element buffer, and a copy of all 1000 bytes. The copy is then
        ' decoded by Bitmap.FromStream.
        If rs.RecordCount = 1 Then
            If Not IsDBNull(rs.Fields("Value3").Value) Then
                Dim LastSize As Integer = UBound(rs.Fields("Value3").Value)
                Dim arrBuffer(LastSize) As Byte
                Array.Copy(rs.Fields("Value3").Value, arrBuffer, LastSize + 1)
                ' The MemoryStream is not disposed here. A GDI+ image created from a stream needs
                ' that stream kept open for the image's lifetime.
                Dim stream As New MemoryStream(arrBuffer)
                Me.picDesign1.Image = System.Drawing.Bitmap.FromStream(stream)
                Me.picDesign1.Refresh()
            End If
        End If
        rs.Close()

        ' Same byte-array-to-bitmap steps as MDesign1, loading the second design picture into
        ' picDesign2.
        SQL = "select Value3 from SystemSet where kind='MDesign2'"
        rs.Open(SQL, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
        If rs.RecordCount = 1 Then
            If Not IsDBNull(rs.Fields("Value3").Value) Then
                Dim LastSize As Integer = UBound(rs.Fields("Value3").Value)
                Dim arrBuffer(LastSize) As Byte
                Array.Copy(rs.Fields("Value3").Value, arrBuffer, LastSize + 1)
                Dim stream As New MemoryStream(arrBuffer)
                Me.picDesign2.Image = System.Drawing.Bitmap.FromStream(stream)
                Me.picDesign2.Refresh()
            End If
        End If
        rs.Close()
        '保存后是否自动打印
        dtb = DataS("Select Isnull(Value1,'0') from systemset where kind='SaveThenPrint'")
        If dtb.Rows.Count > 0 Then
            ' A stored 1 checks chkSaveThenPrint. Because the box is never cleared here, any other
            ' value keeps its current state.
            If dtb.Rows(0)(0) = 1 Then chkSaveThenPrint.Checked = True
        End If
        'Find chkShowHospitalProduct由于主打有的加工中心已经成型的款，而附件工厂还在加工。保留个用于控制是否显示不一致工艺的开关。
        chkShowHospitalProduct.Checked = False
        SQL = "select Isnull(Value1,0) Value1,kind from SystemSet where kind='ToothPro'"
        rs.Open(SQL, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
        If rs.RecordCount > 0 Then
            ' Value1 is Isnull'd to 0, so it is never null. IIf maps 0 to unchecked and any other
            ' number, for example 2, to checked.
            chkShowHospitalProduct.Checked = IIf(rs.Fields("Value1").Value = 0, False, True)
        End If
        rs.Close()
    End Function
End Class
