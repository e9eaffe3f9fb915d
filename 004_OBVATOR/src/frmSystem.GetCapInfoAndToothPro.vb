' Loads the form's company registration data and dental-processing options from the SystemSet
' table. That table holds one row per setting Kind, with values in Value1 to Value4. For most
' kinds the code first checks how many rows exist. If there is not exactly one, it deletes every
' row of that kind and inserts a fresh row, built from the current control contents or from fixed
' defaults; otherwise it copies the stored values into the controls. All database work goes
' through the shared cnnGlobal connection and helpers such as countKind, executeSQL, GetDataResult
' and ResultToList.
Imports System.IO

Partial Public Class frmSystem
    Inherits System.Windows.Forms.Form

    ' 获取登记信息
    Private Function getCapInfo()
        ' One recordset is reused for every query below, so each Open must be paired with a Close
        ' before the next Open.
        Dim rsTemp As New ADODB.Recordset
        Dim sqlTemp As String

        sqlTemp = "select ID from SystemSet where kind='CapName'"
        ' Any count other than one (none, or duplicates) resets the kind. Deleting first keeps the
        ' insert from leaving two rows, and the new row takes whatever the name and address boxes
        ' hold at that moment.
        If countKind(sqlTemp) <> 1 Then
            sqlTemp = "delete from SystemSet where kind='CapName'"
            executeSQL(sqlTemp)
            ' Single quotes are doubled so the text stays a valid SQL literal, e.g. A'B is written
            ' as A''B.
            sqlTemp = "insert into SystemSet (Kind,Value1,Value2) values ('CapName','" & Replace(Trim(txtCapName.Text), "'", "''") & "','" & Replace(Trim(txtCapAddress.Text), "'", "''") & "')"
            executeSQL(sqlTemp)
        Else
            sqlTemp = "select Value1,Value2,Value3 from SystemSet where kind='CapName'"
            rsTemp.Open(sqlTemp, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
            ' Only a single matching row is copied into the controls; with any other count the
            ' text boxes keep their current contents.
            If rsTemp.RecordCount = 1 Then
                If Not (IsDBNull(rsTemp.Fields(0).Value)) Then
                    txtCapName.Text = rsTemp.Fields(0).Value
                End If
                If Not (IsDBNull(rsTemp.Fields(1).Value)) Then
                    txtCapAddress.Text = rsTemp.Fields(1).Value
                End If
                ' Value3 holds the logo as raw bytes. For a 1024-byte field UBound is 1023, so
                ' ReDim gives 1024 elements and Array.Copy copies UBound + 1 = 1024 bytes.
                If Not (IsDBNull(rsTemp.Fields("Value3").Value)) Then
                    Dim Bit1() As Byte
                    ReDim Bit1(UBound(rsTemp.Fields("Value3").Value))
                    '把图片的值赋给自定义数组
                    '参数一是指定的数组，参数二是目的数组　参数三是要复制的长度
                    Array.Copy(rsTemp.Fields("Value3").Value, Bit1, UBound(rsTemp.Fields("Value3").Value) + 1)
                    ' The stream is left open because Image.FromStream needs its source stream for
                    ' as long as the image is in use.
                    Dim mstream As New MemoryStream(Bit1)
                    picCapLog.Image = Image.FromStream(mstream)
                    picCapLog.Refresh()
                End If
            End If
            rsTemp.Close()


            ' The customer and firm numbers are read only in this branch, that is, when exactly
            ' one CapName row already existed. ISNULL turns a null into an empty string, so
            ' ToString fills the boxes with blank text.
            sqlTemp = "SELECT ISNULL(Value1,''),ISNULL(Value2,'') FROM SystemSet WHERE Kind ='CapCustomerNo'"

            Dim tmpDT As New DataTable

            tmpDT = GetDataResult(sqlTemp).Tables(0)

            ' The two text boxes are filled only when exactly one CapCustomerNo row is found;
            ' otherwise they are left unchanged.
            If tmpDT.Rows.Count = 1 Then
                txtCustomerNo.Text = tmpDT.Rows(0).Item(0).ToString
                txtFirmNo.Text = tmpDT.Rows(0).Item(1).ToString
            End If


        End If

        sqlTemp = "select ID from SystemSet where kind='CapTel'"
        ' Telephone and fax follow the same reset-or-load pattern, with the reset row built from
        ' the phone and fax boxes.
        If countKind(sqlTemp) <> 1 Then
            sqlTemp = "delete from SystemSet where kind='CapTel'"
            executeSQL(sqlTemp)
            sqlTemp = "insert into SystemSet (Kind,Value1,Value2) values ('CapTel','" & Replace(Trim(txtCapTel.Text), "'", "''") & "','" & Replace(Trim(txtCapFax.Text), "'", "''") & "')"
            executeSQL(sqlTemp)
        Else
            sqlTemp = "select Value1,Value2 from SystemSet where kind='CapTel'"
            rsTemp.Open(sqlTemp, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
            If rsTemp.RecordCount = 1 Then
                If Not (IsDBNull(rsTemp.Fields(0).Value)) Then
                    txtCapTel.Text = rsTemp.Fields(0).Value
                End If
                If Not (IsDBNull(rsTemp.Fields(1).Value)) Then
                    txtCapFax.Text = rsTemp.Fields(1).Value
                End If
            End If
            rsTemp.Close()
        End If

        sqlTemp = "select ID from SystemSet where kind='CapNo'"
        If countKind(sqlTemp) <> 1 Then
            sqlTemp = "delete from SystemSet where kind='CapNo'"
            executeSQL(sqlTemp)
            ' The reset row stores only Value1 and Value2. Value4, which the load branch shows in
            ' txtCapNo0, is not written on this path.
            sqlTemp = "insert into SystemSet (Kind,Value1,Value2) values ('CapNo','" & Replace(Trim(txtCapNo1.Text), "'", "''") & "','" & Replace(Trim(txtCapNo2.Text), "'", "''") & "')"
            executeSQL(sqlTemp)

        Else
            ' Value4, not Value3, is read into the third number box.
            sqlTemp = "select Value1,Value2,Value4 from SystemSet where kind='CapNo'"
            rsTemp.Open(sqlTemp, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
            If rsTemp.RecordCount = 1 Then
                If Not (IsDBNull(rsTemp.Fields(0).Value)) Then
                    txtCapNo1.Text = rsTemp.Fields(0).Value
                End If
                If Not (IsDBNull(rsTemp.Fields(1).Value)) Then
                    txtCapNo2.Text = rsTemp.Fields(1).Value
                End If
                If Not (IsDBNull(rsTemp.Fields(2).Value)) Then
                    txtCapNo0.Text = rsTemp.Fields(2).Value
                End If
            End If
            rsTemp.Close()
        End If

        sqlTemp = "select ID from SystemSet where kind='CapAD'"
        ' The advertising text and web address use the same pattern, stored in Value1 and Value2.
        If countKind(sqlTemp) <> 1 Then
            sqlTemp = "delete from SystemSet where kind='CapAD'"
            executeSQL(sqlTemp)
            sqlTemp = "insert into SystemSet (Kind,Value1,Value2) values ('CapAD','" & Replace(Trim(txtCapAD.Text), "'", "''") & "','" & Replace(Trim(txtWeb.Text), "'", "''") & "')"
            executeSQL(sqlTemp)
        Else
            sqlTemp = "select Value1,Value2 from SystemSet where kind='CapAD'"
            rsTemp.Open(sqlTemp, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
            If rsTemp.RecordCount = 1 Then
                If Not (IsDBNull(rsTemp.Fields(0).Value)) Then
                    txtCapAD.Text = rsTemp.Fields(0).Value
                End If
                If Not (IsDBNull(rsTemp.Fields(1).Value)) Then
                    txtWeb.Text = rsTemp.Fields(1).Value
                End If
            End If
            rsTemp.Close()
        End If

        '二维码格式
        sqlTemp = "select ID from SystemSet where kind='CapQRCode'"
        If countKind(sqlTemp) <> 1 Then
            sqlTemp = "delete from SystemSet where kind='CapQRCode'"
            executeSQL(sqlTemp)
            ' Only Value1 is written for the QR code format.
            sqlTemp = "insert into SystemSet (Kind,Value1) values ('CapQRCode','" & Replace(Trim(txtQRCode.Text), "'", "''") & "' )"
            executeSQL(sqlTemp)
        Else
            sqlTemp = "select Value1,Value2 from SystemSet where kind='CapQRCode'"
            rsTemp.Open(sqlTemp, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
            If rsTemp.RecordCount = 1 Then
                If Not (IsDBNull(rsTemp.Fields(0).Value)) Then
                    txtQRCode.Text = rsTemp.Fields(0).Value
                End If
            End If
            rsTemp.Close()
        End If
        ' CapProvincesInfo
        sqlTemp = "select Value1,Value2,Value4 from SystemSet where kind='CapProvincesInfo'"
        rsTemp.Open(sqlTemp, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
        If rsTemp.RecordCount = 1 Then
            If Not (IsDBNull(rsTemp.Fields(0).Value)) Then
                cboProvince.Text = rsTemp.Fields(0).Value
            End If
            If Not (IsDBNull(rsTemp.Fields(1).Value)) Then
                cboCity.Text = rsTemp.Fields(1).Value
            End If
            If Not (IsDBNull(rsTemp.Fields(2).Value)) Then
                cboCounty.Text = rsTemp.Fields(2).Value
            End If
        End If
        rsTemp.Close()

        sqlTemp = "select Value1 from SystemSet where kind='CapCreationTime'"

        rsTemp.Open(sqlTemp, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
        If rsTemp.RecordCount = 1 Then
            If Not (IsDBNull(rsTemp.Fields(0).Value)) Then
                ' The stored Value1 is assigned straight to the date picker, so it must convert to
                ' a Date.
                dtpCapCreationTime.Value = rsTemp.Fields(0).Value
            End If
        End If
        rsTemp.Close()

    End Function


    ' 获取齿科处理信息
    Private Function getToothPro()
        Dim iTemp As Integer
        iTemp = 0
        Dim rsTemp As New ADODB.Recordset
        Dim sqlTemp As String

        ' Procedure days use a count greater than zero rather than exactly one, so with duplicate
        ' rows the first row returned is shown.
        sqlTemp = "Select Value1 from systemset where kind='ProcedureDay'"
        rsTemp.Open(sqlTemp, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
        If rsTemp.RecordCount > 0 Then
            If Not (IsDBNull(rsTemp.Fields(0).Value)) Then
                txtProcedureDay.Text = rsTemp.Fields(0).Value
            End If
        Else
            ' The default of 3 applies only when no row exists. An existing row whose value is
            ' null leaves the box unchanged and inserts nothing.
            txtProcedureDay.Text = 3
        End If
        rsTemp.Close()

        ' 获取配件

        ResultToList(lstAnnex, "select Value1 from SystemSet where kind='MAnnex'")

        ' 获取材质
        ResultToList(lstMQuality, "select Value1 from SystemSet where kind='MQuality'")

        ' 获取修复种类
        ResultToList(lstProKind, "select Value1 from SystemSet where kind='ProKind'")

        ' 获取药盒颜色
        ResultToList(lstBoxColor, "select Value1 from SystemSet where kind='BoxColor'")

        ' 获取病人性别
        ResultToList(lstPSex, "select Value1 from SystemSet where kind='PatientSex'")

        ' The country list comes from the distinct HCountry values in the Hospital table, sorted,
        ' rather than from SystemSet.
        ResultToList(lstAllCountry, "select distinct HCountry from Hospital order by HCountry")

        ' PosFormatKind rows are split by their Value1 code: 0 goes to lstChina, 1 to lstEurope
        ' and 2 to lstUSA, each showing Value2.
        ResultToList(lstChina, "select Value2 from SystemSet where kind='PosFormatKind' and Value1='0'")

        ResultToList(lstEurope, "select Value2 from SystemSet where kind='PosFormatKind' and Value1='1'")

        ResultToList(lstUSA, "select Value2 from SystemSet where kind='PosFormatKind' and Value1='2'")


        ' 属性向导
        Dim strSQL As String

        ' 支台选项
        strSQL = "select ID from SystemSet where kind='ProShowAddKind'"
        ' Unlike the company settings, a reset here inserts fixed values of '0','0' instead of the
        ' checkbox states, so both options start unchecked.
        If countKind(strSQL) <> 1 Then
            strSQL = "delete from SystemSet where kind='ProShowAddKind'"
            executeSQL(strSQL)
            strSQL = "insert into SystemSet (Kind,Value1,Value2) values ('ProShowAddKind','0','0')"
            executeSQL(strSQL)
        Else
            sqlTemp = "select Value1,Value2 from SystemSet where kind='ProShowAddKind'"
            rsTemp.Open(sqlTemp, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
            If rsTemp.RecordCount = 1 Then
                If Not (IsDBNull(rsTemp.Fields(0).Value)) Then
                    ' Only the exact string "1" checks the box and any other non-null value
                    ' unchecks it. A null leaves the box as it was.
                    If rsTemp.Fields(0).Value = "1" Then
                        chkUseChPro.Checked = True
                    Else
                        chkUseChPro.Checked = False
                    End If
                End If
                ' Value2 drives chkNoAddToHos with the same "1" rule.
                If Not (IsDBNull(rsTemp.Fields(1).Value)) Then
                    If rsTemp.Fields(1).Value = "1" Then
                        chkNoAddToHos.Checked = True
                    Else
                        chkNoAddToHos.Checked = False
                    End If
                End If

            End If
            rsTemp.Close()
        End If

        ' 是否仅显示大科医生做的所有未完成工作
        strSQL = "select ID from SystemSet where kind='BigDeptProOnly'"
        ' The option for showing only the senior department's unfinished work follows the same
        ' reset rule, with default '0','0'.
        If countKind(strSQL) <> 1 Then
            strSQL = "delete from SystemSet where kind='BigDeptProOnly'"
            executeSQL(strSQL)
            strSQL = "insert into SystemSet (Kind,Value1,Value2) values ('BigDeptProOnly','0','0')"
            executeSQL(strSQL)
        Else
            sqlTemp = "select Value1,Value2 from SystemSet where kind='BigDeptProOnly'"
            rsTemp.Open(sqlTemp, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
            If rsTemp.RecordCount = 1 Then
                ' Only Value1 is applied here, again checking the box only for "1".
                If Not (IsDBNull(rsTemp.Fields(0).Value)) Then
                    If rsTemp.Fields(0).Value = "1" Then
                        chkBigDeptProOnly.Checked = True
                    Else
                        chkBigDeptProOnly.Checked = False
                    End If
                End If
            End If
            rsTemp.Close()
        End If

    End Function

End Class
