''' <summary>
''' 医院客户变更
''' </summary>
Public Class frmHNameCharge

    ''' <summary>
    ''' The old values must be filled before the form loads: Load copies them into the text boxes,
    ''' and every check and update matches rows on them.
    ''' </summary>
    Public strOldHName As String
    Public strOldArea As String
    Public strNewHName As String
    Public strNewArea As String

    ''' <summary>
    ''' Doubles single quotes so a value can sit inside a '...' SQL literal, e.g. O'Neil becomes
    ''' O''Neil.
    ''' </summary>
    Private Shared Function SqlText(ByVal s As String) As String
        Return Replace(s, "'", "''")
    End Function

    ''' <summary>
    ''' Seeds the editors with the old name and area, so saving without edits renames to the same
    ''' values. Errors here are silently ignored.
    ''' </summary>
    Private Sub frmHNameCharge_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try

            Me.txtNewName.Text = strOldHName
            Me.txtNewArea.Text = strOldArea
            strNewHName = Trim(txtNewName.Text)
            strNewArea = Trim(txtNewArea.Text)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub cmdOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOk.Click
        Try
            Dim strSql As String

            ' Both checks run before any database work, so a rejected name writes nothing.
            If Trim(Me.txtNewName.Text) = "" Then
                MsgBox("请输入单位名称。")
                Exit Sub
            End If
            If modGlobalFunction.DetectionSpecialCharacter(Me.txtNewName.Text.Trim) Then ''检测特殊字符

                MsgBox("请不要使用 * ? : | / \ < > 【 】 @ & ' "" [ ] 这些特殊字符", MsgBoxStyle.Information, "提示")

                Exit Sub

            End If
            strNewHName = Trim(txtNewName.Text)
            strNewArea = Trim(txtNewArea.Text)
            ' Any other Hospital row with this name blocks the rename, whatever its area. Reuse of the
            ' name in Mechanic only asks first.
            If GetFirstRecord("select count(ID) from Hospital where Name='" & SqlText(strNewHName) & "' and not (Name='" & SqlText(strOldHName) & "' and Area='" & SqlText(strOldArea) & "') ", 1, 0) > 0 Then
                MsgBox("本次变更的新名称在医院信息中被使用过，这样会出现2个相同的单位，请使用其他名称。")
                Exit Sub
            End If
            ' Answering No leaves the database untouched, because the log and all updates come
            ' after this prompt.
            If GetFirstRecord("select count(ID) from Mechanic where HName='" & SqlText(strNewHName) & "'", 1, 0) > 0 Then
                If MsgBox("本次变更的新名称在以前订单中被使用过，如果您继续操作有可能引起订单信息混乱，是否继续？", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                    Exit Sub
                End If
            End If

            '保存日志
            InsertHospitalOrEmployChangeLog(strOldHName, strNewHName, "医院客户变更", "由医院【" & strOldHName & "】改为医院【" & strNewHName & "】", 0)


            ' Mechanic rows must match both the old name and the old area, so the same name under
            ' another area keeps its orders.
            strSql = "update Mechanic set HName='" & SqlText(strNewHName) & "',Area='" & SqlText(strNewArea) & "' where HName='" & SqlText(strOldHName) & "' and Area='" & SqlText(strOldArea) & "' "
            '由于 sendinfo地区用的实时医院库中的地区  并且 很少单位有2个地区  数据库已有大部分不存在问题   这里只更新单位名 可以避免此单位其他地区也被改成新地区情况
            executeSQL(strSql)
            ' The Hospital and SendInfo statements go as one batch in a single executeSQL call.
            ' SendInfo matches on name only and only for SendKind 0.
            strSql = "update Hospital set Name='" & SqlText(strNewHName) & "',Area='" & SqlText(strNewArea) & "' where Name='" & SqlText(strOldHName) & "'  and Area='" & SqlText(strOldArea) & "' "
            strSql = strSql & " update SendInfo set CustomName='" & SqlText(strNewHName) & "' where CustomName='" & SqlText(strOldHName) & "' And SendKind =0 "
            executeSQL(strSql)
            ' The bank table is touched only when getExsitSQL reports it as "存在". Rows with a
            ' nonzero isman are skipped, and a null isman counts as 0.
            If getExsitSQL("bank") = "存在" Then
                strSql = "update bank set HName='" & SqlText(strNewHName) & "' where HName='" & SqlText(strOldHName) & "'  and isnull(isman,0) =0  "  ''剔除业务员
                executeSQL(strSql)
            End If
            ' The MCDInsert update rides in the same batch, so it runs only when sendmonthcheck
            ' exists.
            If getExsitSQL("sendmonthcheck") = "存在" Then '金额恢复表
                strSql = " Update sendmonthcheck set company='" & SqlText(strNewHName) & "' where company='" & SqlText(strOldHName) & "'  and isnull(IsSalesMan,0) =0  "  ''剔除业务员
                strSql = strSql & " Update MCDInsert Set HospitalName='" & SqlText(strNewHName) & "' Where HospitalName='" & SqlText(strOldHName) & "' "
                executeSQL(strSql)
            End If
            showMSG("更新成功！", msgStyle.sysOK)
            Me.Close()
        Catch ex As Exception
            ' Statements that already ran stay applied when a later one fails; this handler only
            ' shows the message.
            MsgBox(ex.Message)
        End Try

    End Sub
End Class
