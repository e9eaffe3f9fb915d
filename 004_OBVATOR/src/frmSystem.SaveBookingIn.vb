' Checks the booking-entry settings on the form, then rewrites them as keyed rows in the SystemSet
' table, one row per Kind. Validation runs first and stops at the first bad field, showing a
' message and focusing that control. For about twenty Kinds, every delete runs first; only if all
' succeed are the matching inserts built and run. After that, the two design-sheet pictures go
' through the temporary file Cap.jpeg into binary Value3 rows, and the ToothPro row is updated in
' place. A success or failure message ends the save.
Imports System.IO
Imports ADODB

Partial Public Class frmSystem
    Inherits System.Windows.Forms.Form

#Region "保存，录入最小号，最大号，录入后几号位，重复录入，修补，扣单，超时的颜色提醒时间，超时提醒"


#Region "录入最小号，最大号，录入后几号位"
    ''' <summary>
    ''' Rejects the save at the first invalid field and writes nothing in that case; checkbox states
    ''' are stored as 1 or 0 and combo choices as their SelectedIndex.
    ''' </summary>
    Private Function saveBookingIn()

        If Not IsNumeric(Trim(txtRepairNum.Text)) Then
            MsgBox("请输入正确的数字！")
            txtRepairNum.Focus()
            txtRepairNum.SelectAll()
            Exit Function
        ElseIf Trim(txtRepairNum.Text) < 0 Or Trim(txtRepairNum.Text) > 10 Then
            MsgBox("请输入0-10之间的数字！")
            txtRepairNum.Focus()
            txtRepairNum.SelectAll()
            Exit Function
        End If

        If Not IsNumeric(Trim(txtRedoNum.Text)) Then
            MsgBox("请输入正确的数字！")
            txtRedoNum.Focus()
            txtRedoNum.SelectAll()
            Exit Function
        ElseIf Trim(txtRedoNum.Text) < 0 Or Trim(txtRedoNum.Text) > 10 Then
            MsgBox("请输入0-10之间的数字！")
            txtRedoNum.Focus()
            txtRedoNum.SelectAll()
            Exit Function
        End If

        If cboBookingNO.SelectedIndex = -1 Then
            MsgBox("请选择订单号的使用方法！")
            cboBookingNO.Focus()
            Exit Function
        End If

        If cboPriced.SelectedIndex = -1 Then
            MsgBox("请选择实付金额的使用方法！")
            cboPriced.Focus()
            Exit Function
        End If

        If cboProPriceKind.SelectedIndex = -1 Then
            MsgBox("请产品价格的默认值！")
            cboProPriceKind.Focus()
            Exit Function
        End If


        ' A blank or non-numeric digit-count box is rewritten to 0, and that 0 is saved; the two
        ' checks below treat 0 as "not set" and skip.
        If Not (IsNumeric(txtFNMax.Text)) Then
            txtFNMax.Text = 0
        End If
        If Not (IsNumeric(txtFNMin.Text)) Then
            txtFNMin.Text = 0
        End If
        If Not (IsNumeric(txtProcessMax.Text)) Then
            txtProcessMax.Text = 0
        End If

        ' Runs only when both limits are non-zero: min 8 with max 6 is rejected, and min 6 with
        ' max 6 is accepted.
        If Not (txtFNMax.Text = 0) And Not (txtFNMin.Text = 0) Then
            If CInt(txtFNMin.Text) > CInt(txtFNMax.Text) Then
                MsgBox("订单号最小位数必须小于最大位数")
                txtFNMin.Focus()
                Exit Function
            End If
        End If
        ' The process digit count must be strictly below the booking-number minimum: process 3
        ' with min 3 is rejected, and process 2 with min 3 passes.
        If Not (txtProcessMax.Text = 0) And Not (txtFNMin.Text = 0) Then
            If CInt(txtProcessMax.Text) >= CInt(txtFNMin.Text) Then
                MsgBox("订单号最小位数必须大于工序最大位数")
                txtProcessMax.Focus()
                Exit Function
            End If
        End If

        ' Blank is allowed here and is stored as an empty string in ModifyLimitTime Value2.
        If txtFroTime.Text.Trim <> "" Then
            If Not IsNumeric(txtFroTime.Text) Then
                MsgBox("客户合作次数必须为数字！")
                txtFroTime.Focus()
                Exit Function
            End If
        End If

        '保存最大最小号到systemset表
        Dim SqlStr As String = ""
        Dim Customer As Integer = 0
        Dim Product As Integer = 0
        ' Never changed below, so ProPriceKind Value2 is always written as 1.
        Dim PriceValue As Integer = 1
        Dim ProductNo As Integer = 0
        Dim AllowAutoValue As Integer = 0
        Dim DavisionValue As Integer = 0
        Dim laterDate As Integer = 0
        Dim currId As Integer = 0

        Dim boolPicture As Integer = 0
        '模块一,自动保存,保存头像
        Dim pictureAuto As Integer = 0
        '模块二保存
        Dim savePName As Integer = 0
        '模块三图片位置
        Dim picturePath As String = ""
        Dim userName As String = ""
        Dim userPwd As String = ""
        Dim kind As Integer = 0
        '产品所含天数
        Dim ProDay As Integer = 0
        '经要求
        Dim delivery As Integer = 0
        '扣单原因
        Dim backTooth As Integer = 0
        Dim Cinfor As Integer = 0
        '客户强制 、产品选择订单 、客户订单随机分配
        Dim CurrCus As Integer = 0
        Dim CurrPro As Integer = 0
        Dim CurrFNo As Integer = 0
        Dim CurrFinish As Integer = 0
        Dim CurrSend As Integer = 0
        Dim boolPrint As Integer = 0

        '保存是否选择医院
        If chkSelectHospital.Checked = True Then
            currId = 1
        Else
            currId = 0
        End If


        If chkRemindUnDefCus.Checked = True Then
            Customer = 1
        End If
        If chkRemindUnDefPro.Checked = True Then
            Product = 1
        End If
        If chkAllowDefProOnly.Checked = True Then
            ProductNo = 1
        End If
        If chkAutoIndex.Checked = True Then
            AllowAutoValue = 1
        End If
        '分诊
        If chkDivision.Checked = True Then
            DavisionValue = 1
        End If

        ' A non-numeric limit time becomes 0 before it is written to ModifyLimitTime Value1.
        If Not IsNumeric(txtLimitTime.Text) Then
            txtLimitTime.Text = 0
        End If
        If chkLater.Checked = True Then
            laterDate = 1
        End If

        ' With chkPic unchecked, both AutoPic values stay 0 whatever the two auto boxes show.
        If chkPic.Checked = True Then
            boolPicture = 1
            ' Encodes the two auto boxes: both checked gives 3, old only gives 2, new only gives
            ' 1, and neither leaves 0.
            If chkNewAuto.Checked And chkOldAuto.Checked = True Then
                pictureAuto = 3
            ElseIf chkOldAuto.Checked = True Then
                pictureAuto = 2
            ElseIf chkNewAuto.Checked = True Then
                pictureAuto = 1
            End If

        End If

        If chkSavePName.Checked = True Then
            savePName = 1
        Else
            savePName = 0
        End If

        ' Any other combo text leaves kind at 0, so PicturePlace Value1 is 0.
        If cboPicSave.Text = "远程服务硬盘" Then
            kind = 1
        ElseIf cboPicSave.Text = "本机硬盘" Then
            kind = 2
        End If

        ' Path and credentials are kept only for the remote choice; otherwise all three stay empty
        ' and Value4 is saved as just "-".
        If kind = 1 Then
            picturePath = txtURL.Text
            userName = txtUserName.Text
            userPwd = txtUserPass.Text
        End If

        If chkPreDays.Checked = True Then
            ProDay = 1
        End If
        If chkFacReason.Checked = True Then
            delivery = 1
        End If
        If chkFacDeleteReason.Checked = True Then
            backTooth = 1
        End If
        If chkProductPrice.Checked = True Then
            Cinfor = 1
        End If
        ' These are raw indexes, so -1 is stored when nothing is selected.
        CurrCus = cboCoderKind.SelectedIndex
        CurrPro = cboMaterial.SelectedIndex
        If chkChangeAccept.Checked = True Then
            CurrFNo = 1
        End If
        If chkChangeFinish.Checked = True Then
            CurrFinish = 1
        End If
        If chkChangeSend.Checked = True Then
            CurrSend = 1
        End If
        If chkSaveThenPrint.Checked = True Then
            boolPrint = 1
        End If


        ' Each variable first holds the delete for its Kind and is later reused for that Kind's
        ' insert, so each Kind ends up with one fresh row.
        Dim bookingNO As String = "delete from SystemSet where kind='BookingNO'"
        Dim pricedSQL As String = "delete from SystemSet where kind='Priced'"
        Dim proPriceSQL As String = "delete from SystemSet where kind='ProPriceKind'"
        Dim remindSQL As String = "delete from SystemSet where kind='UnDefRemind'"
        Dim fNoCountSQL As String = "delete from SystemSet where kind='FNoCount'"
        Dim autoIndexSQL As String = "delete from SystemSet where kind='AllowAutoIndex'"
        Dim divisionSQL As String = "delete from SystemSet where kind='TimeDivision'"
        Dim redoSQL As String = "delete from SystemSet where kind='RedoNum'"
        Dim colorSQL As String = "delete from SystemSet where kind='BoxColorTime'"
        Dim laterSQL As String = "delete from systemset where kind='TimeLater'"
        Dim hospitalSQL As String = "delete from systemset where kind='SelectHospital'"
        Dim picActionSQL As String = "delete from systemset where kind='AutoPic'"
        Dim picNameSQL As String = "delete from systemset where kind='SavePName'"
        Dim picPositionSQL As String = "delete from systemset where kind='PicturePlace'"
        Dim saveProDaysSQL As String = "delete from systemset where kind='FnoProDays'"
        Dim deliverySql As String = "delete from SystemSet where Kind ='FacReason'"
        Dim CoderSql As String = "delete from SystemSet where Kind ='CorderKind'"
        Dim PressSql As String = "delete from SystemSet where Kind ='Change3Time'"
        Dim PrintSql As String = "delete from SystemSet where Kind ='SaveThenPrint'"

        ' VB's And evaluates every operand, so all nineteen deletes execute even if one returns
        ' False. Any False skips the inserts and shows the failure message, while deletes that
        ' succeeded stay applied.
        If executeSQL(bookingNO) And executeSQL(pricedSQL) And executeSQL(proPriceSQL) And executeSQL(remindSQL) And executeSQL(fNoCountSQL) And executeSQL(autoIndexSQL) And executeSQL(divisionSQL) And executeSQL(redoSQL) And executeSQL(colorSQL) And executeSQL(laterSQL) And executeSQL(hospitalSQL) And executeSQL(picActionSQL) And executeSQL(picNameSQL) And executeSQL(picPositionSQL) And executeSQL(saveProDaysSQL) And executeSQL(deliverySql) And executeSQL(CoderSql) And executeSQL(PressSql) And executeSQL(PrintSql) Then

            ' Value1 is the quoted selected index; Value2 and Value4 are unquoted 1/0 from the two
            ' checkboxes.
            bookingNO = "insert into SystemSet (Kind,Value1,Value2,Value4) values ('BookingNO','" & cboBookingNO.SelectedIndex.ToString & "'," & IIf(chkIsOnlyCode.Checked = True, 1, 0) & "," & IIf(chkBox.Checked = True, 1, 0) & ")"
            pricedSQL = "insert into SystemSet (Kind,Value1) values ('Priced','" & cboPriced.SelectedIndex.ToString & "')"
            proPriceSQL = "insert into SystemSet (Kind,Value1,Value2) values ('ProPriceKind','" & Trim(cboProPriceKind.SelectedIndex) & "','" & PriceValue.ToString & "')"
            remindSQL = "insert into SystemSet (Kind,Value1,Value2) values ('UnDefRemind','" & Customer & "','" & Product & "')"
            ' Writes the text boxes as they stand after the zero substitution above, so an unset
            ' limit is saved as '0'.
            fNoCountSQL = "insert into SystemSet (Kind,Value1,value2,value4) values ('FNoCount','" & txtFNMin.Text & "','" & txtFNMax.Text & "','" & txtProcessMax.Text & "')"
            autoIndexSQL = "insert into SystemSet (Kind,Value1,Value2) values ('AllowAutoIndex','" & AllowAutoValue & "','" & ProductNo & "')"
            ' The date pickers contribute their displayed Text, so the stored format follows the
            ' control's format setting.
            divisionSQL = "insert into SystemSet (Kind,Value1,Value2) values ('TimeDivision','" & DavisionValue & "','" & dtpDivision.Text & "')"
            redoSQL = "insert into SystemSet (Kind,Value1,Value2,Value4) values ('RedoNum','" & txtRepairNum.Text & "','" & txtRedoNum.Text & "','" & chkRedoFree.CheckState & "')"
            colorSQL = "insert into SystemSet (Kind,Value1) values ('BoxColorTime','" & cboBoxColorTime.SelectedIndex & "')"
            laterSQL = "insert into SystemSet (Kind,Value1,Value2) values ('TimeLater','" & laterDate & "','" & dtpLater.Text & "')"
            hospitalSQL = " insert into SystemSet (Kind,Value1) values ('SelectHospital','" & currId & "') "
            picActionSQL = " insert into SystemSet (Kind,Value1,Value2) values ('AutoPic','" & boolPicture & "','" & pictureAuto & "') "
            picNameSQL = "insert into SystemSet (Kind,Value1) values ('SavePName','" & savePName & "')"
            ' Only these three user-typed values have single quotes doubled. Username and password
            ' are joined with "-" into the one Value4 column.
            picPositionSQL = "insert into SystemSet (Kind,Value1,Value2,Value4) values ('PicturePlace','" & kind & "','" & Replace(picturePath, "'", "''") & "','" & Replace(userName, "'", "''") & "-" & Replace(userPwd, "'", "''") & "')"
            saveProDaysSQL = "insert into SystemSet (Kind,Value1,Value2) values ('FnoProDays','" & ProDay & "','" & Cinfor & "')"
            ' These two inserts put the numbers in unquoted, unlike the quoted values in most
            ' other statements.
            deliverySql = "insert into SystemSet (Kind,Value1,Value2) values('FacReason'," & delivery & "," & backTooth & ")"
            CoderSql = "insert into SystemSet (Kind,Value1,Value2) values('CorderKind'," & CurrCus & "," & CurrPro & ")"
            PressSql = "insert into SystemSet (Kind,Value1,Value2,Value4) values ('Change3Time','" & CurrFNo & "','" & CurrFinish & "','" & CurrSend & "')"
            PrintSql = "insert into SystemSet (Kind,Value1) values ('SaveThenPrint','" & boolPrint & "')"


            ' The first nineteen inserts again all run because And does not short-circuit. The
            ' last two commands each carry a delete followed by an insert in one command text, so
            ' SendFinishTime and ModifyLimitTime are replaced only at this stage.
            If executeSQL(bookingNO) And executeSQL(pricedSQL) And executeSQL(proPriceSQL) And executeSQL(remindSQL) And executeSQL(fNoCountSQL) And executeSQL(autoIndexSQL) And executeSQL(divisionSQL) And executeSQL(redoSQL) And executeSQL(colorSQL) And executeSQL(laterSQL) And executeSQL(hospitalSQL) And executeSQL(picActionSQL) And executeSQL(picNameSQL) And executeSQL(picPositionSQL) And executeSQL(saveProDaysSQL) And executeSQL(deliverySql) And executeSQL(CoderSql) And executeSQL(PressSql) And executeSQL(PrintSql) And executeSQL("delete from SystemSet where kind='SendFinishTime' insert into SystemSet (Kind,Value1) values ('SendFinishTime','" & cboSendFinishTime.SelectedIndex & "')") And executeSQL("delete from SystemSet where kind='ModifyLimitTime' insert into SystemSet (Kind,Value1,value2) values ('ModifyLimitTime','" & txtLimitTime.Text & "','" & txtFroTime.Text & "')") Then

#Region "保存设计单图片"
                ' One Recordset is reused for the three opens below, so each block closes it
                ' before the next one opens it.
                Dim Rs As New ADODB.Recordset
                Dim picStream As FileInfo
                ' A relative name, so Cap.jpeg resolves against the process's current directory
                ' and both pictures share the same file.
                picStream = New FileInfo("Cap.jpeg")
                Dim imgStream As FileStream
                Dim imgBytes() As Byte

                ' Both picture rows are removed up front, so a picture box left empty ends up with
                ' no row for its Kind.
                bookingNO = "delete from SystemSet where kind='MDesign1' or kind='MDesign2'"
                executeSQL(bookingNO)

                '支架设计单
                If Not picDesign1.Image Is Nothing Then
                    ' The image is handed to SavePic under the shared file name, and that file is
                    ' then read back as raw bytes.
                    SavePic(picDesign1.Image, "Cap.jpeg")
                    imgStream = picStream.Open(FileMode.Open, FileAccess.Read, FileShare.Read)
                    If picStream.Length > 0 Then
                        ' The upper bound is Length minus one: a 2048-byte file gives indices 0 to
                        ' 2047, read in one call.
                        ReDim imgBytes(CInt(picStream.Length - 1))
                        imgStream.Read(imgBytes, 0, CInt(picStream.Length))
                    End If
                    imgStream.Close()

                    bookingNO = "select * from SystemSet where kind='MDesign1'"
                    ' Filtering on a Kind just deleted yields an empty, updatable recordset, used
                    ' only to AddNew a row with the image bytes in Value3.
                    Rs.Open(bookingNO, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
                    Rs.AddNew()
                    Rs.Fields("kind").Value = "MDesign1"
                    Rs.Fields("Value3").Value = imgBytes
                    Rs.Update()
                    Rs.Close()
                End If

                '基牙设计单
                If Not picDesign2.Image Is Nothing Then
                    SavePic(picDesign2.Image, "Cap.jpeg")
                    ' FileInfo caches Length from its first read, so Refresh is needed for the
                    ' second picture's size; without it, the byte count would come from the first
                    ' image.
                    picStream.Refresh()
                    imgStream = picStream.Open(FileMode.Open, FileAccess.Read, FileShare.Read)
                    If picStream.Length > 0 Then
                        ReDim imgBytes(CInt(picStream.Length - 1))
                        imgStream.Read(imgBytes, 0, CInt(picStream.Length))
                    End If
                    imgStream.Close()

                    bookingNO = "select * from SystemSet where kind='MDesign2'"
                    Rs.Open(bookingNO, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
                    Rs.AddNew()
                    Rs.Fields("Kind").Value = "MDesign2"
                    Rs.Fields("Value3").Value = imgBytes
                    Rs.Update()
                    Rs.Close()
                End If
#End Region

#Region "是否显示牙医院产品"
                ' Unlike the other Kinds, ToothPro is not deleted first: one existing row is
                ' edited in place, and an absent row is added.
                SqlStr = "select Value1,kind from SystemSet where kind='ToothPro'"
                Rs.Open(SqlStr, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
                If Rs.RecordCount = 1 Then
                    ' Stores the checkbox CheckState in Value1.
                    Rs.Fields("Value1").Value = chkShowHospitalProduct.CheckState
                ElseIf Rs.RecordCount = 0 Then
                    Rs.AddNew()
                    Rs.Fields("kind").Value = "ToothPro"
                    Rs.Fields("Value1").Value = chkShowHospitalProduct.CheckState
                End If
                ' Update commits whichever branch ran; with more than one row, it is called with
                ' no field changed.
                Rs.Update()
                Rs.Close()
#End Region

                ' Reached only when every delete, every insert and both combined commands returned
                ' True.
                showMSG("保存成功！", msgStyle.sysOK)
            Else
                ' This message means the deletes succeeded but at least one insert or combined
                ' command returned False.
                MsgBox("保存失败！")
            End If
        Else
            ' This message means at least one of the first-stage deletes returned False, so no
            ' insert ran.
            MsgBox("保存失败！")
        End If


    End Function
#End Region
#End Region

End Class
