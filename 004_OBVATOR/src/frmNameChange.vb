''' <summary>
''' Renames a product throughout the database from a dialog. The caller sets strProName before
''' showing the form, and Load copies it into the text box. OK validates the new name and checks
''' whether a record with that name already exists. It then builds one batch of SQL statements and
''' runs it in a single executeSQL call. If the name is free, rows are renamed; if it exists and the
''' user continues, references move to the existing name and the old product's own rows are deleted.
''' </summary>
Public Class frmNameChange
    ''' <summary>
    ''' Holds the old name while the dialog is open and the new name after a successful change.
    ''' </summary>
    Public strProName As String = ""
    ''' <summary>
    ''' ID of an existing record with the new name, or 0. It selects the rename branch (0) or the
    ''' merge branch, and is reset to 0 when the user declines merging.
    ''' </summary>
    Public intSame As Integer = 0

    Private Sub frmNameChange_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.txtProName.Text = strProName
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub cmdOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOk.Click
        Try

            ' The empty branches cover an unchanged name, empty text or a No answer. The names are
            ' compared after full-width to narrow conversion, so a name differing only in
            ' character width counts as unchanged. These cases fall through to the final Me.Close
            ' with nothing changed.
            If StrConv(Me.txtProName.Text, VbStrConv.Narrow) = StrConv(strProName, VbStrConv.Narrow) Or Me.txtProName.Text = "" Then
            ElseIf MsgBox("当前操作会影响所有订单，是否继续？", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
            ElseIf Array.IndexOf(NotDefined, Trim(txtProName.Text)) >= 0 Then
                MsgBox("不能把该名称定义为产品名称！")
                Return
            ElseIf DetectionSpecialCharacter(Trim(txtProName.Text)) Then
                MsgBox("请不要使用 * ? : | / \ < > 【 】 @ & ' "" [ ] 这些特殊字符", MsgBoxStyle.Information, "提示")
                Return
            Else
                Dim st As String
                Dim strSameSQL As String
                ' Doubling single quotes keeps names with apostrophes valid inside the quoted SQL
                ' literals built below.
                Dim strOld As String = Replace(strProName, "'", "''")
                Dim strNew As String = Replace(txtProName.Text, "'", "''")
                '----------要把材料吸移走---------
                Dim iPJID As Integer = GetFirstRecord(" select ID from PJ where Name ='" & strOld & "' and Isnull(IsMaterial,0)=1 ", 1, 0)
                strSameSQL = ""
                ' A nonzero iPJID means the old name is also a material part, so the duplicate
                ' check looks in PJ as well as Product.
                If iPJID = 0 Then
                    strSameSQL = "select ID from Product where Name='" & strNew & "'"
                Else
                    strSameSQL = "select ID from PJ where Name='" & strNew & "'"
                End If
                intSame = GetFirstRecord(strSameSQL, 1, 0)
                ' When PJ was searched first, Product is also checked through the parameterized
                ' ParFirst, so intSame may hold an ID from either table.
                If intSame = 0 And iPJID <> 0 Then
                    intSame = Val(ParFirst("select ID from Product where Name=@p0", txtProName.Text))
                End If
                If intSame > 0 Then
                    If MsgBox("新产品名称已经存在，是否继续？", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                        intSame = 0
                        ' Exit Try skips the whole update and goes to the Me.Close after End Try.
                        Exit Try
                    End If
                End If

                Dim pp As New PY.StrToPinyin
                Dim strJP As String = ""
                strJP = PY.StrToPinyin.GetChineseSpell(txtProName.Text)

                ' MDetail is updated in both branches, so its rows follow the new name even when
                ' merging.
                st = " update MDetail set ToothKind='" & strNew & "' where ToothKind='" & strOld & "'"
                If intSame = 0 Then
                    st += " update BInMaterial set inputDate=getdate(),ProName ='" & strNew & "' where ProName ='" & strOld & "'"
                    st += " update Product set Name='" & strNew & "',NameJP='" & Replace(strJP, "'", "''") & "' where Name='" & strOld & "'"
                    st += " update DProduct set PName='" & strNew & "' where PName='" & strOld & "'"
                    st += " update DeptToothProduce set Product='" & strNew & "' where Product='" & strOld & "'"
                    If iPJID > 0 Then
                        st += " update PJ set Name ='" & strNew & "' where Name ='" & strOld & "' and Isnull(IsMaterial,0)=1 "
                        st += " update BDetail set Name ='" & strNew & "' where PJID =" & iPJID
                        st += " update Detail set Name ='" & strNew & "' where PJID =" & iPJID
                    End If
                    st += " update MDDetail set ProName='" & strNew & "' where ProName='" & strOld & "'"
                    ' This runs before the PName update because its WHERE needs PName still
                    ' holding the old name; reversing the two would match no rows.
                    st += " update PValue set POtherName='" & strNew & "' where PName =POtherName and PName='" & strOld & "'"
                    st += " update PValue set PName='" & strNew & "' where PName='" & strOld & "'"
                    st += " update CountryP set PName='" & strNew & "' where PName='" & strOld & "'"
                Else
                    ' In the merge branch the old product's definition rows are deleted rather
                    ' than renamed, because the new name already has its own.
                    st += "Delete from Product where Name='" & strOld & "'"
                    st += "Delete from DProduct where PName='" & strOld & "'"
                    st += "Delete from DeptToothProduce where Product='" & strOld & "'"
                    st += "Delete from PValue where PName='" & strOld & "'"
                    st += "Delete from CountryP where PName='" & strOld & "'"
                End If

                executeSQL(st)
                showMSG("名称变更完成。", msgStyle.sysOK)
                ' This is set only after executeSQL returns; an exception leaves the old name in
                ' place.
                strProName = txtProName.Text
                Me.Close()
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        Me.Close()
    End Sub
End Class
