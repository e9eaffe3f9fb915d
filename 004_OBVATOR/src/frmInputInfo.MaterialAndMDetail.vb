' Writes a case's material and per-tooth detail rows to the database, counts the teeth a bridge
' spans, finds a case number from a box number or customer number, and reads the case's last
' logged work time. The methods share form state: intMID is the case key used by every SQL
' statement here, and cnnGlobal is the connection. intMID must be set before Material,
' UpdateMDetail or getLastTime run. selectBoxNo and selectCustomNum can set it, but only when
' several matches force a choice in frmSelectNO.
Imports ADODB
Imports System.Drawing.Imaging
Imports System.Math

Partial Public Class frmInputInfo
    Inherits System.Windows.Forms.Form

#Region "用原料字段类型"
    ''' <summary>
    ''' Kind 0 replaces the case's material rows, and any other Kind appends to them. Nothing is
    ''' written when NoWareHouse is 0.
    ''' </summary>
    Private Sub Material(ByVal MContent As Content, ByVal Kind As Integer)
        If NoWareHouse = 0 Then
            '如果不储存在原料仓库,则直接退出函数
            Exit Sub
        End If

        Dim strTemp As String = MContent.strColor
        Dim tmpStr() As String = strTemp.Split(New Char() {CChar("/")})
        Dim TmpType As String = ""
        Dim sql As String = ""

        '获取所做内容的材质
        Dim num As Integer = 0
        ' Turns the slash-separated strColor into a quoted SQL list, with embedded quotes doubled;
        ' for example "A/B" gives 'A','B', and an empty strColor gives a single empty string ''.
        For num = 0 To tmpStr.Length - 1
            If TmpType = "" Then
                TmpType = "'" & Replace(tmpStr(num), "'", "''") & "'"
            Else
                TmpType = TmpType & ",'" & Replace(tmpStr(num), "'", "''") & "'"
            End If
        Next

        '添加新材料
        If Kind = 0 Then
            sql = "delete from CertificateMaterial where mid=" & intMID
        End If
        ' Copies every MaterialSet row that is linked to the product named strPName and whose type
        ' is in that list or is marked metal. MCount is left null, CNum1 takes LotNO2 and CNum2
        ' takes LotNO1.
        sql = sql & " insert into CertificateMaterial(MID,Material,Provider,MCount,CNum1,CNum2,Operator,OTime,Dept,Color,Product,Barcode) select " & intMID & _
                    ",MS.Name,MS.Producer,null,MS.LotNO2,MS.LotNO1,'" & Replace(gUserName, "'", "''") & "','" & Now() & "','" & Replace(gUserDept, "'", "''") & "',MS.Type,'" & Replace(MContent.strPName, "'", "''") & "',''  from" & _
                    "(select Name,Type,LotNO2,LotNO1,Producer from MaterialSet where (type in(" & TmpType & ") " & _
                    "or IsMetal=1)  and ID in(select MID from MaterialSet_Product where PID in(select ID from Product where Name='" & Replace(MContent.strPName, "'", "''") & "'))) MS "
        ' The SQL runs only when the connection is open; otherwise nothing is written.
        If cnnGlobal.State = ObjectStateEnum.adStateOpen Then
            ' The optional delete and the insert are sent together as one batch.
            cnnGlobal.Execute(sql)
        End If
    End Sub
#End Region

#Region "将所有的牙位增加至数据库中"
    '将所有的牙位增加至数据库中
    Private Sub UpdateMDetail()
        Dim I, J As Integer

        Dim strWHere As String = ""

        ' Builds one insert per tooth position. listPrice and listRPrice are read at the same
        ' index as listPos, so they need at least as many items. The prices are inserted unquoted
        ' as numbers.
        For I = 0 To listDetail.Count - 1

            MContent = New Content
            ' MContent is a form field and still holds the last detail item after the loop.
            MContent = listDetail.Item(I)

            For J = 0 To MContent.listPos.Count - 1

                strWHere += " insert into MDetail (MID,ToothKind,TPosition,Color,Material,Price,RPrice,IsCard,Remark) values (" & _
                    intMID & ",'" & Replace(MContent.strPName, "'", "''") & "','" & Replace(Trim(MContent.listPos.Item(J)), "'", "''") & "','" & Replace(MContent.strColor, "'", "''") & _
                    "','" & Replace(MContent.strMaterial, "'", "''") & "'," & MContent.listPrice.Item(J) & "," & MContent.listRPrice.Item(J) & _
                    "," & MContent.intIsCount & ",'" & Replace(MContent.strDetailInfo, "'", "''") & "')"
            Next
        Next

        '先删除所有打开的信息,在插入所有得内容
        UpdateDate("Delete from MDetail Where MID=" & intMID & strWHere)
    End Sub
#End Region

    '获取义齿的颗数(桥的实际颗数)
    Private Function getBridgeCount(ByVal intS As Integer, ByVal intE As Integer) As Integer
        ' Returns 0 when the end position is zero or negative.
        If intE <= 0 Then Exit Function

        Dim tmpInt As Integer

        '将牙位转化成数字
        intS = ExchangePos(intS, 2)
        intE = ExchangePos(intE, 2)

        '确保起始编号小于中止编号
        If intS > intE Then
            tmpInt = intE
            intE = intS
            intS = tmpInt
        End If

        ' If ExchangePos gives 6 and 3, the values are swapped and the count is 6 - 3 + 1 = 4.
        getBridgeCount = intE - intS + 1
    End Function

    Private Function selectBoxNo()
        If Trim(txtBoxNo.Text) = "" Then Exit Function
        Dim rsMID As New ADODB.Recordset
        ' Cases with Finished equal to 1 or 5 are excluded from the match.
        Dim strMID As String = "select FactureNo from Mechanic where BoxNo='" & Replace(Trim(txtBoxNo.Text), "'", "''") & "' and Finished<>1 and Finished<>5"
        rsMID.Open(strMID, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
        If rsMID.RecordCount > 0 Then
            ' A single match sets only txtID. Several matches let the user pick one, and
            ' cancelling (intResult 0) leaves txtID and intMID unchanged.
            If rsMID.RecordCount = 1 Then
                txtID.Text = rsMID.Fields(0).Value
            Else
                Dim frmSel As New frmSelectNO
                frmSel.intParaKind = 2
                frmSel.strFNO = Trim(txtBoxNo.Text)
                frmSel.ShowDialog()

                If frmSel.intResult = 0 Then
                    rsMID.Close()
                    Exit Function
                Else
                    intMID = frmSel.intFID
                    txtID.Text = frmSel.strFNO
                End If
            End If
        End If
        rsMID.Close()
    End Function

    Private Function selectCustomNum()
        If Trim(txtCustomNum.Text) = "" Then Exit Function
        Dim rsMID As New ADODB.Recordset
        Dim strMID As String = "select FactureNo from Mechanic where CustomNum='" & Replace(Trim(txtCustomNum.Text), "'", "''") & "'"
        rsMID.Open(strMID, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)

        ' Unlike the box lookup, there is no Finished filter, and the chosen case's FactureNo is
        ' read back by its ID.
        If rsMID.RecordCount = 1 Then
            txtID.Text = rsMID.Fields(0).Value
        ElseIf rsMID.RecordCount > 1 Then
            Dim frmSel As New frmSelectNO
            frmSel.strFNO = Trim(txtCustomNum.Text)
            frmSel.intParaKind = 1
            frmSel.ShowDialog()

            If frmSel.intResult = 0 Then
                rsMID.Close()
                Exit Function
            Else
                intMID = frmSel.intFID
                txtID.Text = GetFirstRecord("select FactureNo from Mechanic where ID=" & intMID, 0, 0)
            End If
        End If
        rsMID.Close()
    End Function


    Private Sub getLastTime()
        ' Style 120 formats WorkTime as yyyy-mm-dd hh:mi:ss. The row used is the case's highest
        ' log id, skipping the three listed content kinds.
        FacLastTime = GetFirstRecord("select top 1 convert(varchar(20), WorkTime,120)  from BookingInLog Where ID=(select max(id) from BookingInLog Where MID =" & intMID & " and WorkContent not in ('送货单','制卡','打印确认单') ) ", 0, 0)
    End Sub

End Class
