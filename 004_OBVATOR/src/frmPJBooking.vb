'领料申请：新的申请（待审批，Saled=1），或 strID 指定的申请记录（统计查询打开）
Public Class frmPJBooking

    ''' <summary>
    ''' Empty means a new request. It must be set before the form loads, because Load reads it to
    ''' choose between reading an existing record and starting a new one.
    ''' </summary>
    Public strID As String = ""
    ''' <summary>
    ''' Parallel to cboUnit.Items: the unit shown at index i has the ID stored at index i here.
    ''' </summary>
    Dim listUnitID As New ArrayList

    Private Sub frmPJBooking_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Places the form a quarter of the way down and centred across the parent size.
            Me.Top = (sizePForm.Height - Me.Height) / 4
            Me.Left = (sizePForm.Width - Me.Width) / 2
            ResultToCBO(cboWareName, "select distinct Name from PJ where Isnull(IsDelete,0)=0 and Isnull(Name,'')<>'' order by Name")
            ResultToCBO(cboPName, "select DName from NewDept where Isnull(IsExist,0)<>1 order by DName")
            If strID <> "" Then
                ReadBooking()
            Else
                txtPerson.Text = gUserName
                ' The department is looked up from Employ by the logged-in user's name. Appending
                ' an empty string turns a missing result into an empty box.
                cboPName.Text = ParamScalar("select Dept from Employ where OtherName=@p0", gUserName & "") & ""
            End If
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmPJBooking", "frmPJBooking_Load", Err.Description)
        End Try
    End Sub

    Private Sub frmPJBooking_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' A modal instance leaves the flag alone, so only the non-modal window clears it.
        If Me.Modal = False Then blnPJBooking = False
    End Sub

    Private Sub ReadBooking()
        ' Val turns a non-numeric strID into 0. If no record is found, the fields keep their
        ' defaults.
        Dim dt As DataTable = ParamTable("select WareName,WareType,UnitID,Num,PName,Person,Phone,Remark from NeedBooking where ID=@p0", Val(strID))
        If dt.Rows.Count = 0 Then Exit Sub
        ' The order matters: setting the material name refills the specifications, and setting the
        ' specification refills cboUnit and listUnitID, before the unit is looked up.
        cboWareName.Text = dt.Rows(0)("WareName") & ""
        cboWareType.Text = dt.Rows(0)("WareType") & ""
        ' IndexOf returns -1 when the stored UnitID is not among the loaded units, which leaves no
        ' unit selected.
        cboUnit.SelectedIndex = listUnitID.IndexOf(dt.Rows(0)("UnitID"))
        ' Val turns a null quantity into 0.
        txtNum.Text = Val(dt.Rows(0)("Num") & "")
        cboPName.Text = dt.Rows(0)("PName") & ""
        txtPerson.Text = dt.Rows(0)("Person") & ""
        txtPhone.Text = dt.Rows(0)("Phone") & ""
        txtRemark.Text = dt.Rows(0)("Remark") & ""
    End Sub

    '材料的规格
    Private Sub cboWareName_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboWareName.SelectedIndexChanged
        ' Selecting the first specification raises cboWareType's handler, which loads its units.
        ParResultToCBO(cboWareType, "select Type from PJ where Name=@p0 and Isnull(IsDelete,0)=0 order by Type", 0, cboWareName.Text)
        If cboWareType.Items.Count > 0 Then cboWareType.SelectedIndex = 0
    End Sub

    '该材料的单位
    Private Sub cboWareType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboWareType.SelectedIndexChanged
        ' The combo and the ID list are cleared and filled together so their indexes stay aligned.
        cboUnit.Items.Clear()
        listUnitID.Clear()
        For Each dr As DataRow In ParamTable("select u.ID,u.Unit from Unit u join PJ on PJ.ID=u.PJID where PJ.Name=@p0 and PJ.Type=@p1 order by u.ID", cboWareName.Text, cboWareType.Text).Rows
            listUnitID.Add(dr("ID"))
            cboUnit.Items.Add(dr("Unit") & "")
        Next
        If cboUnit.Items.Count > 0 Then cboUnit.SelectedIndex = 0
    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Try
            If cboWareName.Text = "" Or cboWareType.Text = "" Then
                MsgBox("请选择申请的材料和规格。")
                Exit Sub
            End If
            ' OrElse stops CDec from running on text that is not numeric. Zero and negative
            ' quantities are rejected.
            If Not IsNumeric(txtNum.Text) OrElse CDec(txtNum.Text) <= 0 Then
                MsgBox("请输入申请数量。")
                txtNum.Focus()
                Exit Sub
            End If
            ' Returns Nothing when no material has this name and specification.
            Dim objPJID As Object = ParamScalar("select ID from PJ where Name=@p0 and Type=@p1", cboWareName.Text, cboWareType.Text)
            ' Reads the unit's ID through the shared index, or passes Nothing when no unit is
            ' chosen.
            Dim objUnitID As Object = If(cboUnit.SelectedIndex >= 0, listUnitID(cboUnit.SelectedIndex), Nothing)
            If strID = "" Then
                ' A new request starts with RealNum equal to Num, the server's current time as
                ' BDate, and Saled=1. Only the quantity and remark are cleared afterwards, so the
                ' next request can reuse the same material and requester.
                ParamExecute("insert into NeedBooking (PJID,UnitID,WareName,WareType,Num,RealNum,PName,Person,Phone,Remark,BDate,Saled) " & _
                             "values (@p0,@p1,@p2,@p3,@p4,@p4,@p5,@p6,@p7,@p8,getdate(),1)", objPJID, objUnitID, cboWareName.Text, cboWareType.Text, CDec(txtNum.Text), Trim(cboPName.Text), Trim(txtPerson.Text), Trim(txtPhone.Text), Trim(txtRemark.Text))
                txtNum.Text = ""
                txtRemark.Text = ""
            Else
                ' An edit rewrites every field except BDate and Saled, which keep their stored
                ' values.
                ParamExecute("update NeedBooking set PJID=@p0,UnitID=@p1,WareName=@p2,WareType=@p3,Num=@p4,RealNum=@p4,PName=@p5,Person=@p6,Phone=@p7,Remark=@p8 where ID=@p9", _
                             objPJID, objUnitID, cboWareName.Text, cboWareType.Text, CDec(txtNum.Text), Trim(cboPName.Text), Trim(txtPerson.Text), Trim(txtPhone.Text), Trim(txtRemark.Text), Val(strID))
            End If
            showMSG("保存成功！", msgStyle.sysOK)
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmPJBooking", "cmdSave_Click", Err.Description)
        End Try
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub
End Class
