' Saves the settings pages of a system form into the SystemSet table, where each setting is one or
' more rows keyed by the Kind column with values in Value1, Value2 and Value4 (Value3 holds the
' company logo). Each save routine builds SQL text from the form's controls and deletes the rows
' for its kinds. It inserts fresh rows only if every delete reported success, or updates them in
' place through a T-SQL count-then-update-or-insert batch. All statements go through the shared
' executeSQL helper, and each routine ends with the showMSG success notice or a "保存失败！" (save
' failed) message box. The company routine also writes the logo image to a file, reads it back as
' bytes and stores them through an ADODB recordset on the global connection.
Imports ADODB
Imports System.IO

Partial Public Class frmSystem
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Saves the company profile (name, contacts, numbers, address, customer and firm numbers,
    ''' region, creation time, QR code and logo); it exits early with a failure box if any delete or
    ''' insert stage fails, so the logo step runs only after both stages succeed.
    ''' </summary>
    Private Function SaveCompanyInfo()

        Dim sqlstr As String, sqlStr01 As String, sqlstr02 As String
        Dim sqlstr03 As String, sqlstr04 As String, sqlstr05 As String
        Dim sqlStr06 As String, sqlstr08 As String

        Dim bytes() As Byte, fs As FileStream
        Dim fInfo As System.IO.FileInfo
        Dim rst As New ADODB.Recordset
        Dim strSQL As String

        sqlstr = "delete from SystemSet where kind='CapName'"
        sqlStr01 = "delete from SystemSet where kind='CapTel'"
        sqlstr02 = "delete from SystemSet where kind='CapNo'"
        sqlstr03 = "delete from SystemSet where kind='CapAD'"
        sqlstr04 = "DELETE FROM SystemSet WHERE Kind = 'CapCustomerNo'"
        ' Upsert batch for CapQRCode: it counts existing rows into @i and updates Value1 when @i >
        ' 0, else inserts one row. For example, with two old CapQRCode rows both are updated, and
        ' with none a single row is created; this Kind is never deleted.
        sqlstr05 = " declare @i as int select @i = count(id) from systemset where kind='CapQRCode' "
        sqlstr05 = sqlstr05 & " if @i>0 begin update systemset set value1='" & Replace(Trim(txtQRCode.Text), "'", "''") & "' where kind='CapQRCode' end "
        sqlstr05 = sqlstr05 & " else begin " & " insert into systemset(kind,value1) "
        sqlstr05 = sqlstr05 & " values('CapQRCode','" & Replace(Trim(txtQRCode.Text), "'", "''") & "')"
        sqlstr05 = sqlstr05 & " end "
        sqlStr06 = "delete from SystemSet where kind='CapProvincesInfo'"
        sqlstr08 = "delete from SystemSet where kind='CapCreationTime'"

        ' VB's And does not short-circuit, so all eight statements run in this order even if an
        ' earlier one fails; any failure skips the inserts and shows the failure box.
        If executeSQL(sqlstr) And executeSQL(sqlStr01) And executeSQL(sqlstr02) _
           And executeSQL(sqlstr03) And executeSQL(sqlstr04) And executeSQL(sqlstr05) And _
            executeSQL(sqlStr06) And executeSQL(sqlstr08) Then


            ' Replace doubles each single quote so user text cannot end the SQL literal early,
            ' e.g. a'b becomes a''b. The CapName row also receives the logo bytes in Value3
            ' further down.
            sqlstr = "insert into SystemSet (Kind,Value1,Value2) values ('CapName','" & Replace(Trim(txtCapName.Text), "'", "''") & "','" & Replace(Trim(txtCapAddress.Text), "'", "''") & "')"
            sqlStr01 = "insert into SystemSet (Kind,Value1,Value2) values ('CapTel','" & Replace(Trim(txtCapTel.Text), "'", "''") & "','" & Replace(Trim(txtCapFax.Text), "'", "''") & "')"
            ' CapNo keeps three numbers, with txtCapNo0 stored in Value4 rather than Value1, so
            ' readers of CapNo must look there for it.
            sqlstr02 = "insert into SystemSet (Kind,Value1,Value2,Value4) values ('CapNo','" & Replace(Trim(txtCapNo1.Text), "'", "''") & "','" & Replace(Trim(txtCapNo2.Text), "'", "''") & "','" & Replace(Trim(txtCapNo0.Text), "'", "''") & "')"
            sqlstr03 = "insert into SystemSet (Kind,Value1,Value2) values ('CapAD','" & Replace(Trim(txtCapAD.Text), "'", "''") & "','" & Replace(Trim(txtWeb.Text), "'", "''") & "')"

            sqlstr04 = " INSERT INTO SystemSet (Kind ,Value1,Value2 ) VALUES ('CapCustomerNo','" & Replace(Trim(txtCustomerNo.Text), "'", "''") & "','" & Replace(Trim(txtFirmNo.Text), "'", "''") & "')"


            sqlStr06 = "insert into SystemSet (Kind,Value1,Value2,Value4) " & _
                       " VALUES('CapProvincesInfo','" & Replace(Trim(cboProvince.Text), "'", "''") & "','" & Replace(Trim(cboCity.Text), "'", "''") & "','" & Replace(Trim(cboCounty.Text), "'", "''") & "')"
            ' The date is written with DateTime.ToString(), so its text follows the current
            ' culture's date format of the machine that saves.
            sqlstr08 = "insert into SystemSet(Kind,Value1) VALUES('CapCreationTime','" & dtpCapCreationTime.Value.ToString() & "')"

            ' Same non-short-circuit evaluation as the delete stage: every insert is attempted,
            ' and the CapQRCode upsert is not repeated here because it already ran in the first
            ' group.
            If executeSQL(sqlstr) And executeSQL(sqlStr01) And executeSQL(sqlstr02) _
                And executeSQL(sqlstr03) And executeSQL(sqlstr04) And _
                executeSQL(sqlStr06) And executeSQL(sqlstr08) Then
            Else
                MsgBox("保存失败！")
                Exit Function
            End If

        Else
            MsgBox("保存失败！")
            Exit Function
        End If

        ' Without a logo, Value3 of the CapName row is cleared and the routine ends with success,
        ' skipping the file and recordset work below.
        If picCapLog.Image Is Nothing Then
            strSQL = "update SystemSet set Value3=Null where kind='CapName'"
            executeSQL(strSQL)
            showMSG("保存成功！", msgStyle.sysOK)
            Exit Function
        End If
        ' The following steps read Cap.jpeg from the current working directory, so they depend on
        ' SavePic leaving the image under that relative name.
        SavePic(picCapLog.Image, "Cap.jpeg")

        '图片路径
        fInfo = New System.IO.FileInfo("Cap.jpeg")
        ' 打开图片
        fs = fInfo.Open(FileMode.Open, FileAccess.Read, FileShare.Read)
        ' 读图片
        If fInfo.Length > 0 Then     '文件长度大于0才读取
            ' The upper bound is Length - 1 because VB array bounds are inclusive; a 2048-byte
            ' file gives indices 0 to 2047. A zero-length file leaves bytes unassigned.
            ReDim bytes(fInfo.Length - 1)

            fs.Read(bytes, 0, fInfo.Length)
        End If

        fs.Close()

        strSQL = "select * from SystemSet where kind='CapName'"
        ' The binary logo is written through an updatable recordset (dynamic cursor, optimistic
        ' lock) instead of SQL text, so the byte array is assigned to the field and saved with
        ' Update.
        rst.Open(strSQL, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)

        ' The bytes are stored only when exactly one CapName row exists, which the insert above
        ' leaves in the normal case.
        If rst.RecordCount = 1 Then
            rst.Fields("Value3").Value = bytes
            rst.Update()
        End If
        rst.Close()

        showMSG("保存成功！", msgStyle.sysOK)

    End Function
    '保存加工信息设置
    Private Function SaveProcceInfo()

        ' Saves the processing settings; checkbox states are turned into "0"/"1" strings or 0/1
        ' integers before being spliced into the SQL text.
        Dim sqlStr As String, sqlStr01 As String, sqlstr02 As String, sqlstr03 As String, sqlstr04 As String
        Dim sqlstr05 As String, sqlStr06 As String, sqlstr07 As String, sqlstr09 As String
        Dim sqlStr10 As String, sqlStr11 As String, sqlStr12 As String, sqlStr13 As String, sqlStr14 As String
        Dim strContent As String, strSQL As String, isFinished As String, isNotChanged As String
        Dim lngStartNewTry As Integer = 0

        Dim strOpenTemp As String = "0"
        Dim strAssessor As String = "0"
        Dim strWorkerSelf As String = "0"
        Dim strTryShelf As String = "0"
        Dim strAutoChangeTryState As String = "0"
        Dim strAutoShowInput As String = "0"
        Dim strAutoShowFinish As String = "0"
        Dim strAutoChangeTBState As String = "0"
        Dim strSaveMakePerson As String = "0"
        Dim strGetAtFirst As String = "0"  '报价录入时自动完成收货
        Dim strTryCanRedo As String = "0"
        Dim strWorkCount As String = "0"
        Dim strRedoPersonUseCode As String = "0"
        Dim strAskQues As String = "0"
        Dim strRollBackState As String = "0"
        Dim lngEndExplorer As Integer = 0
        Dim lngSignOut As Integer = 0
        Dim rst As New ADODB.Recordset
        Dim i As Integer

        ' EmploysDept stores this flag in Value1 and the "not change finish time" flag in Value2.
        If chkEmployDept.Checked Then
            isFinished = "1"
        Else
            isFinished = "0"
        End If
        If chkIsNotChangeFTime.Checked Then
            isNotChanged = "1"
        Else
            isNotChanged = "0"
        End If
        If chkAssessor.Checked Then strAssessor = "1"
        If chkWorkerSelf.Checked Then strWorkerSelf = "1"
        If chkTryShelf.Checked Then strTryShelf = "1"
        If chkAutoChangeTryState.Checked Then strAutoChangeTryState = "1"
        If chkAutoShowInput.Checked Then strAutoShowInput = "1"
        If chkAutoShowFinish.Checked Then strAutoShowFinish = "1"
        If chkAutoChangeTBState.Checked Then strAutoChangeTBState = "1"
        If chkSaveMakePerson.Checked Then strSaveMakePerson = "1"
        If chkGetAtFirst.Checked Then strGetAtFirst = "1"
        If chkTryCanRedo.Checked Then strTryCanRedo = "1"
        If chkWorkCount.Checked Then strWorkCount = "1"
        If chkRedoPerson.Checked Then strRedoPersonUseCode = "1"
        If chkAskQues.Checked Then strAskQues = "1"
        If chkOpenProduceTemp.Checked Then strOpenTemp = "1"
        If chkRollBackState.Checked Then strRollBackState = "1"
        If chkStarNewTry.Checked Then lngStartNewTry = 1
        If chkEndExplorer.Checked Then lngEndExplorer = 1
        If chkSignOut.Checked Then lngSignOut = 1

        ' An empty box leaves the stored IntervalTime row untouched; a numeric value replaces it
        ' through one delete-then-insert batch, written unquoted as a number; any other text
        ' aborts the whole save before anything else is written.
        If txtIntervalTime.Text.Trim() <> "" Then
            If IsNumeric(txtIntervalTime.Text) Then
                executeSQL(" Delete from Systemset where Kind='IntervalTime'  Insert Into Systemset (value1,Kind) Values(" & txtIntervalTime.Text & ",'IntervalTime')")
            Else
                MsgBox("请输入正确的数字！")
                txtIntervalTime.Focus()
                Exit Function
            End If
        End If

        ' Both list kinds are always cleared first, so when their checkbox is off the stored lists
        ' end up empty.
        executeSQL("Delete from Systemset where Kind='NotFinished' Delete from Systemset Where Kind ='DirectFinish' ")
        strSQL = ""
        ' One INSERT is appended per list item and the batch runs once; three items give three
        ' INSERT statements in a single executeSQL call.
        If lstNotFinished.Items.Count > 0 And chkMustFinished.CheckState = CheckState.Checked Then
            For i = 0 To lstNotFinished.Items.Count - 1
                strSQL = strSQL & " Insert Into Systemset (value1,Kind) Values('" & Replace(CStr(lstNotFinished.Items(i)), "'", "''") & "','NotFinished') "
            Next
            If strSQL <> "" Then executeSQL(strSQL)
        End If

        strSQL = ""
        ' DirectFinish items are kept only while chkGetAtFirst is checked, the same flag saved as
        ' Value4 of DealUnfinishRecord.
        If lstDirectFinish.Items.Count > 0 And chkGetAtFirst.CheckState = CheckState.Checked Then
            For i = 0 To lstDirectFinish.Items.Count - 1
                strSQL = strSQL & " Insert Into Systemset (value1,Kind) Values('" & Replace(CStr(lstDirectFinish.Items(i)), "'", "''") & "','DirectFinish') "
            Next
            If strSQL <> "" Then executeSQL(strSQL)
        End If
        strSQL = ""

        sqlStr = "delete from SystemSet where kind='EmploysDept'"
        sqlStr01 = "delete from SystemSet where kind='DeptProcedure'"
        sqlstr02 = "delete from SystemSet where kind='ProceReDoSet'"
        sqlstr03 = "delete from SystemSet where kind='AssessorAndWorker'"
        sqlstr04 = "delete from SystemSet where kind='TryMSet'"
        sqlstr05 = "delete from SystemSet where kind='AutoShowProDetail'"
        sqlStr06 = "delete from SystemSet where kind='DealUnfinishRecord'"

        sqlstr07 = "delete from SystemSet where kind='TryBackCanRedo'"
        sqlstr09 = " delete from SystemSet where kind='WorkCount'"
        sqlStr10 = " delete from SystemSet where kind='RedoPersonUseCode'"
        sqlStr14 = " delete from SystemSet where kind='ProcedureOnly'"

        strContent = " declare @i as int select @i = count(id) from systemset where kind='AutoAccept' "
        ' CheckState is concatenated as its numeric value: 0 unchecked, 1 checked, 2
        ' indeterminate. AutoAccept keeps accept, finish and must-finish states in Value1, Value2
        ' and Value4.
        strContent = strContent & " if @i>0 begin update systemset set value1='" & chkAutoAccept.CheckState & "',value2='" & chkAutoFinish.CheckState & "',Value4='" & chkMustFinished.CheckState & "' where kind='AutoAccept' end "
        strContent = strContent & " else begin " & " insert into systemset(kind,value1,value2,Value4) "
        strContent = strContent & " values('AutoAccept','" & chkAutoAccept.CheckState & "','" & chkAutoFinish.CheckState & "','" & chkMustFinished.CheckState & "')"
        strContent = strContent & " end "

        ' OpenTemp and StartNewTry use the same count-then-update-or-insert batch as CapQRCode, so
        ' they are updated in place rather than deleted.
        sqlStr11 = " declare @i as int select @i = count(id) from systemset where kind='OpenTemp' "
        sqlStr11 = sqlStr11 & " if @i>0 begin update systemset set value1='" & strOpenTemp & "' where kind='OpenTemp' end "
        sqlStr11 = sqlStr11 & " else begin insert into systemset(kind,value1)"
        sqlStr11 = sqlStr11 & " values('OpenTemp','" & strOpenTemp & "')"
        sqlStr11 = sqlStr11 & " end "

        sqlStr12 = "DELETE FROM SystemSet WHERE Kind = 'RollBackState'"
        '插入打开新单号开始试戴设置
        sqlStr13 = " declare @i as int select @i = count(id) from systemset where kind='StartNewTry' "
        sqlStr13 = sqlStr13 & " if @i>0 begin update systemset set value1='" & lngStartNewTry & "' where kind='StartNewTry' end "
        sqlStr13 = sqlStr13 & " else begin insert into systemset(kind,value1)"
        sqlStr13 = sqlStr13 & " values('StartNewTry','" & lngStartNewTry & "')"
        sqlStr13 = sqlStr13 & " end "

        ' When starting a new try is enabled, mechanic rows with a null IsPersonal and a positive
        ' trystate (null counted as 0) are marked personal. This runs before the settings below
        ' and is not undone if they fail.
        If lngStartNewTry = 1 Then
            executeSQL("update mechanic set IsPersonal=1  where IsPersonal is null and Isnull(trystate,0)>0")
        End If

        ' All deletes plus the StartNewTry upsert run, with no short-circuit, before any insert;
        ' one failure skips every insert below.
        If executeSQL(sqlStr) And executeSQL(sqlStr01) And executeSQL(sqlstr02) And executeSQL(sqlstr03) And _
           executeSQL(sqlstr04) And executeSQL(sqlstr05) And _
           executeSQL(sqlStr06) And executeSQL(sqlstr07) And executeSQL(sqlstr09) And executeSQL(sqlStr10) And _
           executeSQL(sqlStr12) And executeSQL(sqlStr13) And executeSQL(sqlStr14) Then

            sqlStr = "insert into SystemSet (Kind,Value1,Value2) values ('EmploysDept','" & isFinished & "','" & isNotChanged & "')"
            ' SelectedIndex is stored as text, so an empty selection is saved as -1.
            sqlstr02 = "insert into SystemSet (Kind,Value1) values ('ProceReDoSet','" & cboProceReDoSet.SelectedIndex & "')"
            sqlstr03 = "insert into SystemSet (Kind,Value1,Value2) values ('AssessorAndWorker','" & strAssessor & "','" & strWorkerSelf & "')"
            sqlstr04 = "insert into SystemSet (Kind,Value1,Value2,Value4) values ('TryMSet','" & strTryShelf & "','" & strAutoChangeTryState & "','" & strAutoChangeTBState & "')"
            sqlstr05 = "insert into SystemSet (Kind,Value1,Value2) values ('AutoShowProDetail','" & strAutoShowInput & "','" & strAutoShowFinish & "')"
            sqlStr06 = "insert into SystemSet (Kind,Value1,Value2,Value4) values ('DealUnfinishRecord','" & cboDealUnfinishRecord.SelectedIndex & "','" & strSaveMakePerson & "','" & strGetAtFirst & "')"
            sqlstr07 = "insert into SystemSet (Kind,Value1) values ('TryBackCanRedo','" & strTryCanRedo & "')"

            sqlstr09 = "insert into SystemSet(Kind,Value1) values ('WorkCount','" & strWorkCount & "')"
            sqlStr10 = "insert into SystemSet(Kind,Value1,Value2) values ('RedoPersonUseCode','" & strRedoPersonUseCode & "','" & strAskQues & "')"

            sqlStr12 = " INSERT INTO SystemSet (Kind,Value1) VALUES ('RollBackState','" & strRollBackState & "')"

            ' ProcedureOnly stores the end-explorer flag in Value1 and the sign-out flag in
            ' Value2, as 0/1 integers.
            sqlStr14 = "insert into SystemSet (Kind,Value1,Value2) values ('ProcedureOnly','" & lngEndExplorer & "','" & lngSignOut & "')"
            '保存单号模式

            If executeSQL(sqlStr) And _
               executeSQL(sqlstr02) And executeSQL(sqlstr03) And _
               executeSQL(sqlstr04) And executeSQL(sqlstr05) And _
               executeSQL(sqlStr06) And executeSQL(sqlstr07) And executeSQL(sqlstr09) And executeSQL(sqlStr10) And _
               executeSQL(strContent) And executeSQL(sqlStr11) And executeSQL(sqlStr12) And executeSQL(sqlStr14) Then
                ' The RecordOnlySeqOrUserBar upsert runs only after every insert and upsert above
                ' succeeded; its own result is not checked, so the success notice still follows.
                sqlStr = "declare @i as int select @i = count(*) from systemset where kind='RecordOnlySeqOrUserBar' " & _
                "if @i>0 begin update systemset set value1='" & chkRecordOnlySeq.CheckState & "',value2='" & chkUseEmployBar.CheckState & "' where kind='RecordOnlySeqOrUserBar' end " & _
                "else begin " & "insert into systemset(kind,value1,value2)" & _
                "values('RecordOnlySeqOrUserBar','" & chkRecordOnlySeq.CheckState & "','" & chkUseEmployBar.CheckState & "') end"

                executeSQL(sqlStr)
            Else
                MsgBox("保存失败！")
                Exit Function
            End If
        Else
            MsgBox("保存失败！")
            Exit Function
        End If

        showMSG("保存成功！", msgStyle.sysOK)

    End Function

    ''' <summary>
    ''' Saves user-chosen replacement wording: each WordContrast row pairs a fixed Chinese label in
    ''' Value1 with the user's term in Value2.
    ''' </summary>
    Private Function SaveContrast()

        Dim sqlStr As String, sqlStr01 As String
        Dim str01 As String, str02 As String, str03 As String, str04 As String
        Dim str05 As String, str06 As String, str07 As String, str08 As String
        Dim str09 As String, str10 As String, str11 As String, str12 As String
        Dim str13 As String

        ' One delete removes every WordContrast row at once, since all fourteen labels share this
        ' Kind and differ only in Value1.
        sqlStr01 = "delete from SystemSet where kind='WordContrast'"


        If executeSQL(sqlStr01) Then
            sqlStr = "insert into SystemSet (Kind,Value1,Value2) values ('WordContrast','质检','" & Replace(Trim(txtFinish.Text), "'", "''") & "')"
            str12 = "insert into SystemSet (Kind,Value1,Value2) values ('WordContrast','发货','" & Replace(Trim(txtSend.Text), "'", "''") & "')"

            str08 = "insert into SystemSet (Kind,Value1,Value2) values ('WordContrast','认证号1','" & Replace(Trim(txtCerNum1.Text), "'", "''") & "')"
            str09 = "insert into SystemSet (Kind,Value1,Value2) values ('WordContrast','认证号2','" & Replace(Trim(txtCerNum2.Text), "'", "''") & "')"
            str10 = "insert into SystemSet (Kind,Value1,Value2) values ('WordContrast','上颌','" & Replace(Trim(txtPosUp.Text), "'", "''") & "')"
            str11 = "insert into SystemSet (Kind,Value1,Value2) values ('WordContrast','下颌','" & Replace(Trim(txtPosDown.Text), "'", "''") & "')"
            str13 = "insert into SystemSet (Kind,Value1,Value2) values ('WordContrast','性别','" & Replace(Trim(txtSex.Text), "'", "''") & "')"
            str01 = "insert into SystemSet (Kind,Value1,Value2) values ('WordContrast','试戴类型','" & Replace(Trim(txtTryKind.Text), "'", "''") & "')"
            str02 = "insert into SystemSet (Kind,Value1,Value2) values ('WordContrast','订单类型','" & Replace(Trim(txtReasonDept.Text), "'", "''") & "')"

            str03 = "insert into SystemSet (Kind,Value1,Value2) values ('WordContrast','烤瓷','" & Replace(Trim(txtQCKind1.Text), "'", "''") & "')"
            str04 = "insert into SystemSet (Kind,Value1,Value2) values ('WordContrast','铸造冠','" & Replace(Trim(txtQCKind2.Text), "'", "''") & "')"
            str05 = "insert into SystemSet (Kind,Value1,Value2) values ('WordContrast','活动','" & Replace(Trim(txtQCKind3.Text), "'", "''") & "')"
            str06 = "insert into SystemSet (Kind,Value1,Value2) values ('WordContrast','报价','" & Replace(Trim(txtPrice.Text), "'", "''") & "')"
            str07 = "insert into SystemSet (Kind,Value1,Value2) values ('WordContrast','实价','" & Replace(Trim(txtRPrice.Text), "'", "''") & "')"

            ' All fourteen inserts are attempted because And does not short-circuit; a failure in
            ' any of them shows the failure box, but rows that did insert stay in the table.
            If executeSQL(sqlStr) And executeSQL(str12) And _
                executeSQL(str08) And executeSQL(str09) And executeSQL(str10) And executeSQL(str11) And _
                executeSQL(str13) And executeSQL(str01) And executeSQL(str02) And executeSQL(str03) And _
                executeSQL(str04) And executeSQL(str05) And executeSQL(str06) And executeSQL(str07) Then
                showMSG("保存成功！", msgStyle.sysOK)
            Else
                MsgBox("保存失败！")
            End If
        Else
            MsgBox("保存失败！")
        End If

    End Function

    ''' <summary>
    ''' Saves processing property options: two display flags in ProShowAddKind, the BigDeptProOnly
    ''' flag, and the ProcedureDay text.
    ''' </summary>
    Private Function saveToothPro()        '保存加工属性设置
        Dim shortShowPro As Integer = 0, noAddToHos As Integer = 0, BigDeptProOnly As Integer = 0
        Dim strSQL As String, strSQL01 As String, strSQL02 As String

        If chkUseChPro.Checked Then shortShowPro = 1
        If chkNoAddToHos.Checked Then noAddToHos = 1
        If chkBigDeptProOnly.Checked Then BigDeptProOnly = 1

        strSQL = "delete from SystemSet where kind='ProShowAddKind'"
        strSQL01 = "delete from SystemSet where kind='BigDeptProOnly'"
        strSQL02 = " delete from SystemSet where kind='ProcedureDay'"

        ' The three deletes all run before any insert; if any fails, nothing is inserted and the
        ' failure box is shown.
        If executeSQL(strSQL) And _
           executeSQL(strSQL01) And executeSQL(strSQL02) Then
            strSQL = "insert into SystemSet (Kind,Value1,Value2) values ('ProShowAddKind','" & shortShowPro & "','" & noAddToHos & "')"
            strSQL01 = "insert into SystemSet (Kind,Value1) values ('BigDeptProOnly','" & BigDeptProOnly & "')"
            ' ProcedureDay is saved exactly as typed, neither trimmed nor checked to be numeric,
            ' unlike IntervalTime; only single quotes are doubled.
            strSQL02 = "insert into SystemSet (Kind,Value1) values ('ProcedureDay','" & Replace(txtProcedureDay.Text, "'", "''") & "')"

            If executeSQL(strSQL) And executeSQL(strSQL01) And executeSQL(strSQL02) Then
                showMSG("保存成功！", msgStyle.sysOK)
            Else
                MsgBox("保存失败！")
            End If

        Else
            MsgBox("保存失败！")
        End If

    End Function
End Class
