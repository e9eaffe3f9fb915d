Partial Public Class frmOperation
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Loads set.xml from the program folder and returns nothing. The result goes into strFValue3.
    ''' </summary>
    Private Function ReadXML()
        xmlInfo.Load(Application.StartupPath & "\set.xml")
        ' The node is reached only by position: the second top-level node, its fourth child, then
        ' that child's fourth child. A file without that shape throws here.
        strFValue3 = xmlInfo.ChildNodes.Item(1).ChildNodes.Item(3).ChildNodes.Item(3).InnerText
    End Function

    '重做/返修的选择只在勾选“重做和返修”时可用
    Private Sub ChangeKind()
        cboReDoKind.Enabled = chkReDo.Checked
        ' When items exist and none is chosen, the first one is picked so the rework kind is not
        ' left blank.
        If cboReDoKind.SelectedIndex < 0 And cboReDoKind.Items.Count > 0 Then cboReDoKind.SelectedIndex = 0
    End Sub

    '地区条件变化后按省、市、县重新列出客户
    Private Sub cboArea_SelectedIndexChanged()
        ' Each non-empty level adds its own " And" condition, which getCustomTree appends to its
        ' filter as it stands.
        Dim strArea As String = ""
        If cboArea1.Text.Trim <> "" Then strArea &= " And Province='" & EscapeSqlText(cboArea1.Text.Trim) & "'"
        If cboCity.Text.Trim <> "" Then strArea &= " And City='" & EscapeSqlText(cboCity.Text.Trim) & "'"
        If cboCounty.Text.Trim <> "" Then strArea &= " And County='" & EscapeSqlText(cboCounty.Text.Trim) & "'"
        ' While the flag is 1, cboArea1_TextChanged ignores text changes, so rebuilding the tree
        ' does not start it again.
        intFlage = 1
        getCustomTree(cboCountry.Text, strArea)
        intFlage = 0
    End Sub

#Region "统计表"
    Private Sub SetResultColumns(ByVal strFirst As String)
        ' The grid is unbound first, because Rows.Add in FillResult needs an unbound grid with
        ' these three columns.
        dgwDetail.DataSource = Nothing
        dgwDetail.Columns.Clear()
        dgwDetail.Columns.Add("Name", strFirst)
        dgwDetail.Columns.Add("Count", "数量")
        dgwDetail.Columns.Add("Sum", "金额")
        dgwDetail.AllowUserToAddRows = False
    End Sub

    '产品统计表头；intKind=1 为初始显示
    Private Sub clsPro(ByVal intKind As Integer)
        ' intKind is not read, so every value gives the same header.
        SetResultColumns("产品")
    End Sub

    '客户统计表头
    Private Sub clsCli()
        SetResultColumns("客户")
    End Sub

    '统计：按产品或客户分组的牙数和金额，末行合计；strIn 为所选产品或客户（空为全部）
    Private Sub FillResult(ByVal blnProduct As Boolean, ByVal strIn As String)
        Dim strGroup As String = IIf(blnProduct, "md.ToothKind", "m.HName")
        ' strDateKind refers to Mechanic columns, so they are renamed to alias m. Only details
        ' with TPosition 11 to 69 are counted.
        Dim strSQL As String = "select " & strGroup & ",count(md.ID),Isnull(sum(md.Price),0) from Mechanic m join MDetail md on m.ID=md.MID " & _
            " where " & strDateKind.Replace("Mechanic.", "m.") & " and md.TPosition>10 and md.TPosition<70 " & PublicContenStr()
        If strIn <> "" Then strSQL &= " and " & strGroup & " in (" & strIn & ")"
        strSQL &= " group by " & strGroup & " order by " & strGroup
        Dim dt As DataTable = DataS(strSQL)
        Dim decCount As Decimal = 0
        Dim decSum As Decimal = 0
        dgwDetail.Rows.Clear()
        For Each dr As DataRow In dt.Rows
            ' A null group key becomes empty text.
            dgwDetail.Rows.Add(dr(0) & "", dr(1), dr(2))
            decCount += dr(1)
            decSum += dr(2)
        Next
        ' For example, groups with counts 3 and 5 and sums 100 and 50 give a total row of 8 and
        ' 150.
        dgwDetail.Rows.Add("合计：", decCount, decSum)
    End Sub

    Private Sub proResult()
        Dim strIn As String = GetContenStr()
        ' An empty selection is allowed only when the root "全部" is checked, and then every product
        ' is grouped.
        If strIn = "" And Not tvSB.Nodes(0).Checked Then
            MsgBox("请选择产品！")
            Exit Sub
        End If
        FillResult(True, strIn)
    End Sub

    Private Sub cliResult()
        Dim strIn As String = GetContenStr()
        If strIn = "" Then
            MsgBox("请选择客户！")
            Exit Sub
        End If
        FillResult(False, strIn)
    End Sub

    Private Sub AllProResult()
        clsPro(0)
        FillResult(True, "")
    End Sub

    Private Sub AllCliResult()
        clsCli()
        FillResult(False, "")
    End Sub
#End Region
End Class
