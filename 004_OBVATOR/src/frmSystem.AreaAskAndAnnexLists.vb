' Loads and edits the settings this form keeps in the SystemSet table, where each row's Kind says
' what it is and Value1 and Value2 hold the data; it also fills an employee tree, a customer-area
' grid and image boxes. The annex, quality, product-kind and box-color lists share one pattern:
' pressing Enter in a text box inserts a SystemSet row and then adds the text to the list, and
' right-clicking a list item deletes its rows and removes the item. A left click on a product-kind
' or box-color item reads Value2 back into its editor. Every direct write goes through cnnGlobal,
' which is first opened with strConStr if it is not already open. The image button sets
' intInputKind before it shows ofdPic, and the file-OK handler uses that value to choose which
' picture box gets the image.
Imports System.Drawing.Printing
Imports System.Data.SqlClient
Partial Public Class frmSystem
    Inherits System.Windows.Forms.Form

#Region "员工排序"

    ''' <summary>
    ''' Builds tvEmploy as a two-level tree: one root node per department, and under it each
    ''' employee whose Worked is '在职' and whose OtherName is not empty, with the user's PID in Tag.
    ''' This relies on the query's order by Dept, because a change of department is what starts a
    ''' new root node. Rows with a blank Dept are skipped entirely.
    ''' </summary>
    Private Sub SetTVContent()
        Dim tblt As New DataTable
        Dim i As Integer
        Dim j As Integer
        Dim tv As TreeNode
        Dim strSqlT As String = ""
        Dim strDeptT As String = ""
        tv = New TreeNode
        tvEmploy.Nodes.Clear()
        strSqlT = "select Isnull(employ.Dept,'') Dept ,Employ.OtherName,Users.PID from Users,Employ " & _
        " where Users.PID=Employ.ID and Worked='在职' and OtherName<>''  order by Dept,OtherName "
        tblt = DataS(strSqlT)

        ' j is the index of the last root node added, so starting at -1 makes the first department
        ' index 0, and the "**" seed guarantees that the first non-blank department counts as new.
        ' For example, rows (A,x),(A,y),(B,z) give root A at index 0 holding x and y, and root B
        ' at index 1 holding z.
        j = -1
        If tblt.Rows.Count > 0 Then
            strDeptT = "**"
            For i = 0 To tblt.Rows.Count - 1
                If Not tblt.Rows(i)("Dept").ToString.Trim = "" Then
                    If strDeptT <> tblt.Rows(i)("Dept") Then
                        strDeptT = tblt.Rows(i)("Dept")
                        tvEmploy.Nodes.Add(strDeptT)
                        j += 1
                    End If
                    tv = New TreeNode
                    tv.Text = tblt.Rows(i)("OtherName")
                    tv.Tag = tblt.Rows(i)("PID")
                    tvEmploy.Nodes(j).Nodes.Add(tv)
                End If
            Next
        End If

    End Sub

#End Region

#Region "客户区管理"
    ''' <summary>
    ''' Fills dgvAreaDetail with the distinct non-blank hospital areas. When PID &gt; 0, areas
    ''' mapped to that PID in OperatorArea rows come back with that PID and are checked, and the PID
    ''' desc sort puts them first. With PID 0 or negative, every area is listed unchecked.
    ''' </summary>
    Private Sub getArea(Optional ByVal PID As Integer = 0)
        Dim strSqlT As String = ""
        Dim tblt As New DataTable
        Dim i As Integer = 0
        Dim j As Integer = 0
        dgvAreaDetail.Rows.Clear()
        If PID > 0 Then
            strSqlT = "select  distinct Area ,Isnull(PID,0) PID " & _
            " from hospital h " & _
            " left join (select Value1,Value2,PID from Systemset " & _
            " where Kind='OperatorArea') aa " & _
            " on h.Area=aa.Value1 "

            ' The PID test is appended to the left join's ON clause, not a WHERE clause, so
            ' unmapped areas are still returned, with Isnull turning their PID into 0. For
            ' example, with 'East' mapped to PID 5 and 'West' unmapped, getArea(5) gives East
            ' checked with PID 5 and West unchecked with PID 0.
            strSqlT = strSqlT & " and pid=" & PID

        Else
            strSqlT = "select  distinct Area ,0 PID " & _
            " from hospital h "
        End If

        strSqlT = strSqlT & " Order by  PID desc,Area "

        tblt = DataS(strSqlT)

        If tblt.Rows.Count > 0 Then
            For i = 0 To tblt.Rows.Count - 1
                ' j counts only the grid rows actually added, separately from i, so skipping blank
                ' areas leaves no gaps in the 1-based sequence written to Column1.
                If Not tblt.Rows(i)("Area").ToString.Trim = "" Then
                    dgvAreaDetail.Rows.Add()
                    dgvAreaDetail.Rows(j).Cells("Column1").Value = j + 1
                    dgvAreaDetail.Rows(j).Cells("Area").Value = tblt.Rows(i)("Area")
                    If (tblt.Rows(i)("PID") > 0) Then
                        dgvAreaDetail.Rows(j).Cells("chk").Value = 1
                    Else
                        dgvAreaDetail.Rows(j).Cells("chk").Value = 0
                    End If
                    j = j + 1
                End If
            Next
        End If

    End Sub
    




#End Region

#Region "添加评价内容"
    ''' <summary>
    ''' Fills the two delay lists with the distinct texts stored under the ADQuestion and ADAnswer
    ''' kinds; nothing is returned.
    ''' </summary>
    Private Function getAskDelayContent()

        ResultToList(lstADQuestion, "select Distinct Value1 from SystemSet where Kind='ADQuestion'")
        ResultToList(lstADAnswer, "select Distinct Value1 from SystemSet where Kind='ADAnswer'")

    End Function

    ''' <summary>
    ''' Kind = 1 saves the two price check boxes as a single HospitalPrice code; any other Kind
    ''' loads that code back into the boxes. The code is 1 when only chkPrice is checked, 2 when
    ''' only chkRPrice is checked, and 0 otherwise. Either way, lstAsk and the hospital-requirement
    ''' controls are refreshed.
    ''' </summary>
    Private Function getAskContent(Optional ByVal Kind As Integer = 0)


        ResultToList(lstAsk, "select Distinct Value1 from SystemSet where Kind='AQuestion'")
        Dim strSqlT As String = ""
        Dim intSelectT As Integer = 0


        If Kind = 1 Then
            strSqlT = "delete from systemset where kind='HospitalPrice'"
            If chkPrice.Checked = True And chkRPrice.Checked = False Then
                intSelectT = 1
            ElseIf chkPrice.Checked = False And chkRPrice.Checked = True Then
                intSelectT = 2
            Else
                intSelectT = 0
            End If

            ' The delete and the insert are sent together as one batch, so the table keeps a
            ' single HospitalPrice row holding the new code.
            strSqlT = strSqlT & "insert into SystemSet (Kind,Value1) values ('HospitalPrice','" & intSelectT & "')"

            executeSQL(strSqlT)

            showMSG("保存成功！", msgStyle.sysOK)

        Else


            ' Any stored value other than 1 or 2, including a missing row read as 0, checks both
            ' boxes. So saving with neither box checked writes 0, and that loads back as both
            ' boxes checked.
            intSelectT = GetFirstRecord("select value1 from systemset where kind ='HospitalPrice'", 1, 0)

            If intSelectT = 1 Then
                chkPrice.Checked = True
                chkRPrice.Checked = False

            ElseIf intSelectT = 2 Then
                chkPrice.Checked = False
                chkRPrice.Checked = True

            Else
                chkPrice.Checked = True
                chkRPrice.Checked = True

            End If

        End If

        'y09-0605-3#专图发票要求选项

        Me.cboHospitalRequire.Items.Clear()
        ' The combo is cleared first and refilled from frmDefHospital.hopitalOptions on every
        ' call, so repeated calls do not duplicate entries.
        For Each itemT As Model.BookOption In frmDefHospital.hopitalOptions
            cboHospitalRequire.Items.Add(itemT.name)
        Next

        Me.lvHopitalRequireOption.Items.Clear()

        strSqlT = "select Value1 from SystemSet where Kind='HospitalRequireOption'"

        Dim tblT As DataTable

        Dim lviT As ListViewItem
        Dim drT As DataRow
        tblT = DataS(strSqlT)
        For Each drT In tblT.Rows
            ' Find matches on item Name without searching sub-items, so a Value1 that is already
            ' in the list view is skipped and duplicate rows show up once. Name is set to the
            ' value below so that later Find calls can match it.
            If lvHopitalRequireOption.Items.Find(drT(0).ToString, False).GetLength(0) > 0 Then


            Else
                lviT = New ListViewItem
                lviT.Name = drT(0).ToString
                lviT.Text = drT(0).ToString
                lvHopitalRequireOption.Items.Add(lviT)
            End If
        Next


    End Function
#End Region

#Region "3shape 远程订单信息"
    ''' <summary>
    ''' 3shape 远程订单信息
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub GetNetOrder()
        ' Copies Value1, Value2 and Value4 of the first ThreeShapeFTP row into the FTP address,
        ' user and password boxes; if there is no row, the boxes keep their current text.
        Dim strSqlT As String
        Dim tblT As New DataTable
        strSqlT = "select Value1,Value2,Value4 from SystemSet where Kind='ThreeShapeFTP'"
        tblT = DataS(strSqlT)
        If tblT.Rows.Count > 0 Then
            Me.txtFTPAddress.Text = tblT.Rows(0)("Value1")
            Me.txtFTPUser.Text = tblT.Rows(0)("Value2")
            Me.txtFTPPassword.Text = tblT.Rows(0)("Value4")
        End If

    End Sub


#End Region

#Region "PE贴图路径"
    ''' <summary>
    ''' Acts only on Enter with non-empty text that is not already in lstAnnex. Single quotes are
    ''' doubled so the text stays inside its SQL literal, and a closed connection is opened with a
    ''' client-side cursor before the insert.
    ''' </summary>
    Private Sub txtAnnex_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAnnex.KeyUp
        Dim intErrNumber As Integer
        Dim strErrDescription As String
        Try
            If Not e.KeyCode = Keys.Enter Then Exit Sub
            If txtAnnex.Text = "" Then Exit Sub
            If lstAnnex.Items.IndexOf(txtAnnex.Text) >= 0 Then
                Exit Sub
            End If
            Dim strSqlT As String
            strSqlT = "insert into SystemSet (Kind,Value1) values ('MAnnex','" & Replace(txtAnnex.Text, "'", "''") & "')"
            If cnnGlobal.State = adStateOpen Then
                cnnGlobal.Execute(strSqlT)
            Else
                cnnGlobal.CursorLocation = adUseClient
                cnnGlobal.Open(strConStr)
                cnnGlobal.Execute(strSqlT)
            End If

            ' The list is updated only after the insert succeeds; a failing insert is reported
            ' and leaves the list unchanged.
            Me.lstAnnex.Items.Add(txtAnnex.Text)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub
    ''' <summary>
    ''' Same flow as the annex box, but the row is stored under Kind 'MQuality' and the text is
    ''' added to lstMQuality.
    ''' </summary>
    Private Sub txtMQuality_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtMQuality.KeyUp
        Dim intErrNumber As Integer
        Dim strErrDescription As String
        Try
            If Not e.KeyCode = Keys.Enter Then Exit Sub
            If txtMQuality.Text = "" Then Exit Sub
            If lstMQuality.Items.IndexOf(txtMQuality.Text) >= 0 Then
                Exit Sub
            End If
            Dim strSqlT As String
            strSqlT = "insert into SystemSet (Kind,Value1) values ('MQuality','" & Replace(txtMQuality.Text, "'", "''") & "')"
            If cnnGlobal.State = adStateOpen Then
                cnnGlobal.Execute(strSqlT)
            Else
                cnnGlobal.CursorLocation = adUseClient
                cnnGlobal.Open(strConStr)
                cnnGlobal.Execute(strSqlT)
            End If

            Me.lstMQuality.Items.Add(txtMQuality.Text)
        Catch ex As Exception
            ' As with the annex list, a failure here is reported to the user.
            MsgBox(ex.Message)
        End Try

    End Sub
    ''' <summary>
    ''' Acts only on a right click. Comparing SelectedItem with "" is also true when nothing is
    ''' selected, so an empty selection exits here. The delete removes every MAnnex row with that
    ''' Value1, and the catch is empty, so a failed delete leaves the item in place with no message.
    ''' </summary>
    Private Sub lstAnnex_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstAnnex.MouseUp
        Dim intErrNumber As Integer
        Dim strErrDescription As String
        Try

            If Not e.Button = Windows.Forms.MouseButtons.Right Then Exit Sub

            If lstAnnex.SelectedItem = "" Then Exit Sub

            Dim strSqlT As String = ""

            strSqlT = "delete from SystemSet where Kind='MAnnex' and Value1='" & Replace(CStr(lstAnnex.SelectedItem), "'", "''") & "'"

            If cnnGlobal.State = adStateOpen Then
                cnnGlobal.Execute(strSqlT)
            Else
                cnnGlobal.CursorLocation = adUseClient
                cnnGlobal.Open(strConStr)
                cnnGlobal.Execute(strSqlT)
            End If

            lstAnnex.Items.Remove(lstAnnex.SelectedItem)
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Right-click delete for MQuality items, following the same steps and silent catch as
    ''' lstAnnex_MouseUp.
    ''' </summary>
    Private Sub lstMQuality_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstMQuality.MouseUp
        Dim intErrNumber As Integer
        Dim strErrDescription As String
        Try

            If Not e.Button = Windows.Forms.MouseButtons.Right Then Exit Sub

            If lstMQuality.SelectedItem = "" Then Exit Sub

            Dim strSqlT As String = ""

            strSqlT = "delete from SystemSet where Kind='MQuality' and Value1='" & Replace(CStr(lstMQuality.SelectedItem), "'", "''") & "'"

            If cnnGlobal.State = adStateOpen Then
                cnnGlobal.Execute(strSqlT)
            Else
                cnnGlobal.CursorLocation = adUseClient
                cnnGlobal.Open(strConStr)
                cnnGlobal.Execute(strSqlT)
            End If

            lstMQuality.Items.Remove(lstMQuality.SelectedItem)
        Catch ex As Exception

        End Try
    End Sub
#End Region

    Private Sub lstAnnex_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstAnnex.SelectedIndexChanged

    End Sub

    Private Sub lstProKind_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstProKind.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' A click with any button except the right one shows the selected kind's stored Value2 in
    ''' txtPreDoDay and stops. A right click deletes that kind's rows and removes the item; errors
    ''' are ignored.
    ''' </summary>
    Private Sub lstProKind_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstProKind.MouseUp
        Dim intErrNumber As Integer
        Dim strErrDescription As String
        Try
            If lstProKind.SelectedItem = "" Then Exit Sub
            If Not e.Button = Windows.Forms.MouseButtons.Right Then
                txtPreDoDay.Text = GetFirstRecord("Select Value2 from SystemSet where Kind='ProKind' and Value1='" & Replace(CStr(lstProKind.SelectedItem), "'", "''") & "'", 0, 0)
                Exit Sub
            End If

            Dim strSqlT As String = ""

            strSqlT = "delete from SystemSet where Kind='ProKind' and Value1='" & Replace(CStr(lstProKind.SelectedItem), "'", "''") & "'"

            If cnnGlobal.State = adStateOpen Then
                cnnGlobal.Execute(strSqlT)
            Else
                cnnGlobal.CursorLocation = adUseClient
                cnnGlobal.Open(strConStr)
                cnnGlobal.Execute(strSqlT)
            End If

            lstProKind.Items.Remove(lstProKind.SelectedItem)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtMQuality_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMQuality.TextChanged

    End Sub

    Private Sub txtProKind_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtProKind.TextChanged

    End Sub

    ''' <summary>
    ''' Besides Enter, non-empty text and no duplicate in the list, this also requires txtPreDoDay
    ''' to be numeric. Its text becomes Value2, which lstProKind_MouseUp reads back.
    ''' </summary>
    Private Sub txtProKind_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtProKind.KeyUp
        Dim intErrNumber As Integer
        Dim strErrDescription As String
        Try
            If Not e.KeyCode = Keys.Enter Then Exit Sub
            If txtProKind.Text = "" Then Exit Sub
            If Not IsNumeric(txtPreDoDay.Text) Then Exit Sub

            If lstProKind.Items.IndexOf(txtProKind.Text) >= 0 Then
                Exit Sub
            End If
            Dim strSqlT As String
            strSqlT = "insert into SystemSet (Kind,Value1,Value2) values ('ProKind','" & Replace(txtProKind.Text, "'", "''") & "','" & txtPreDoDay.Text & "')"
            If cnnGlobal.State = adStateOpen Then
                cnnGlobal.Execute(strSqlT)
            Else
                cnnGlobal.CursorLocation = adUseClient
                cnnGlobal.Open(strConStr)
                cnnGlobal.Execute(strSqlT)
            End If

            Me.lstProKind.Items.Add(txtProKind.Text)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub txtBoxColor_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtBoxColor.TextChanged

    End Sub

    ''' <summary>
    ''' Value2 stores the 0-based SelectedIndex of cboBoxColorDay rather than its text, so an entry
    ''' is saved only once a day is chosen. For example, choosing the third item stores '2'.
    ''' </summary>
    Private Sub txtBoxColor_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtBoxColor.KeyUp
        Dim intErrNumber As Integer
        Dim strErrDescription As String
        Try
            If Not e.KeyCode = Keys.Enter Then Exit Sub
            If txtBoxColor.Text = "" Then Exit Sub

            If cboBoxColorDay.SelectedIndex < 0 Then Exit Sub

            If lstBoxColor.Items.IndexOf(txtBoxColor.Text) >= 0 Then
                Exit Sub
            End If
            Dim strSqlT As String
            strSqlT = "insert into SystemSet (Kind,Value1,Value2) values ('BoxColor','" & Replace(txtBoxColor.Text, "'", "''") & "','" & cboBoxColorDay.SelectedIndex & "')"
            If cnnGlobal.State = adStateOpen Then
                cnnGlobal.Execute(strSqlT)
            Else
                cnnGlobal.CursorLocation = adUseClient
                cnnGlobal.Open(strConStr)
                cnnGlobal.Execute(strSqlT)
            End If

            Me.lstBoxColor.Items.Add(txtBoxColor.Text)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Rewrites Value2 for the selected box color whenever the day index changes, so the new day is
    ''' saved at once. It needs both a combo text and a list selection.
    ''' </summary>
    Private Sub cboBoxColorDay_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim intErrNumber As Integer
        Dim strErrDescription As String
        Dim strSqlT As String
        Try
            If cboBoxColorDay.Text = "" Then Exit Sub
            If lstBoxColor.SelectedItem = "" Then Exit Sub

            strSqlT = "Update SystemSet Set Value2='" & cboBoxColorDay.SelectedIndex & "' where Kind='BoxColor' and Value1='" & Replace(CStr(lstBoxColor.SelectedItem), "'", "''") & "'"

            If cnnGlobal.State = adStateOpen Then
                cnnGlobal.Execute(strSqlT)
            Else
                cnnGlobal.CursorLocation = adUseClient
                cnnGlobal.Open(strConStr)
                cnnGlobal.Execute(strSqlT)
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub lstBoxColor_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstBoxColor.SelectedIndexChanged
        Try

        Catch ex As Exception

        End Try
    End Sub

    Private Sub lstBoxColor_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstBoxColor.MouseUp
        Dim intErrNumber As Integer
        Dim strErrDescription As String
        Try

            If lstBoxColor.SelectedItem = "" Then Exit Sub

            If Not e.Button = Windows.Forms.MouseButtons.Right Then
                ' The stored value is used as the combo index only when it is numeric and between
                ' 0 and 6; anything else falls back to 0. For example, '3' selects index 3, while
                ' '9' or text selects index 0.
                Dim strReturnT As String = GetFirstRecord("Select Value2 from SystemSet where Kind='BoxColor' and Value1='" & Replace(CStr(lstBoxColor.SelectedItem), "'", "''") & "'", 0, 0)
                If IsNumeric(strReturnT) Then
                    If strReturnT >= 0 And strReturnT < 7 Then

                    Else
                        strReturnT = 0
                    End If
                Else
                    strReturnT = 0
                End If
                cboBoxColorDay.SelectedIndex = strReturnT
                Exit Sub
            End If


            Dim strSqlT = ""

            strSqlT = "delete from SystemSet where Kind='BoxColor' and Value1='" & Replace(CStr(lstBoxColor.SelectedItem), "'", "''") & "'"


            If cnnGlobal.State = adStateOpen Then
                cnnGlobal.Execute(strSqlT)
            Else
                cnnGlobal.CursorLocation = adUseClient
                cnnGlobal.Open(strConStr)
                cnnGlobal.Execute(strSqlT)
            End If

            ' Right-click path: all BoxColor rows with that Value1 are deleted before the item is
            ' removed, and failures are ignored.
            lstBoxColor.Items.Remove(lstBoxColor.SelectedItem)
        Catch ex As Exception

        End Try
    End Sub


#Region "胶囊处理图片"
    ''' <summary>
    ''' Setting intInputKind to 2 routes the chosen image to picCapLog. FilterIndex is 1-based, so 2
    ''' preselects the Jpeg filter. FileName is cleared after the dialog closes so the next open
    ''' starts empty, and errors are only written to the log file.
    ''' </summary>
    Private Sub cmdCapLogInput_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCapLogInput.Click
        Try
            intInputKind = 2
            ofdPic.FilterIndex = 2
            ofdPic.Filter = "Bitmap文件(*.bmp)|*.bmp|Jpeg文件(*.jpg)|*.jpg|Tif文件(*.tif)|*.tif|所有合适文件(*.bmp/*.jpg/*.tif)|*.bmp;*.jpg;*.tif"
            ofdPic.ShowDialog()
            ofdPic.FileName = ""
        Catch ex As Exception
            WriteErrLogFile("MedicalRecode", "cmdImport_Click", Err.Description)
        End Try
    End Sub

    ''' <summary>
    ''' Reads the whole file into a byte array, closes the file in Finally, and decodes the image
    ''' from a MemoryStream over those bytes, so the file is not held open afterwards. For a
    ''' zero-length file, by stays Nothing, the MemoryStream constructor throws, and the error is
    ''' logged.
    ''' </summary>
    Private Sub ofdPic_FileOk(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs)
        Try
            Dim by() As Byte
            Dim fi As System.IO.FileInfo
            Dim fs As System.IO.FileStream
            If Not ofdPic.FileName = "" Then
                fi = New System.IO.FileInfo(ofdPic.FileName)
                fs = fi.Open(IO.FileMode.Open, System.IO.FileAccess.Read, IO.FileShare.Read)
                Dim img As Image
                Try
                    If fi.Length > 0 Then
                        ReDim by(fi.Length - 1)
                        fs.Read(by, 0, fi.Length)
                    End If
                    img = System.Drawing.Image.FromStream(New System.IO.MemoryStream(by))
                Finally
                    fs.Close()
                End Try
                If IsNothing(img) Then Exit Sub

                ' intInputKind 2 goes to picCapLog, 0 to picDesign1 and 1 to picDesign2; any other
                ' value drops the image.
                If intInputKind = 2 Then
                    picCapLog.Image = img
                ElseIf intInputKind = 0 Then
                    picDesign1.Image = img
                ElseIf intInputKind = 1 Then
                    picDesign2.Image = img

                End If
            End If
        Catch ex As Exception
            WriteErrLogFile("MedicalRecode", "ofdPic_FileOk", Err.Description)
        End Try
    End Sub

    ''' <summary>
    ''' A right click clears the capsule image; other buttons do nothing.
    ''' </summary>
    Private Sub picCapLog_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picCapLog.MouseUp
        Try
            If e.Button = Windows.Forms.MouseButtons.Right Then
                picCapLog.Image = Nothing

            End If
        Catch ex As Exception

        End Try
    End Sub


#End Region


End Class
