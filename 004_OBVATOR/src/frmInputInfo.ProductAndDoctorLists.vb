' Fills the order-entry form's lookup controls from the database once a hospital is chosen: kinds,
' products, materials, colour codes, doctors, area and salesman. Control runs from selectHNCode,
' which resolves the typed text as a hospital Name or NameCode, into selectDoc, which sets
' salesman and area, refreshes cboKind through selectKind, the product list through selectPro and
' selectFPro, then fills cboDoctor by hospital ID. Queries are built by concatenation with single
' quotes doubled, and run through DataS into a DataTable or through ADODB Recordsets on the shared
' cnnGlobal. Flags such as intAllowDelete, IsForegin, IsCode and strInputKind switch the filters
' and ordering. GetOldDetail separately reloads a saved record's details into listOldDetail.
Imports ADODB
Imports System.Math

Partial Public Class frmInputInfo
    Inherits System.Windows.Forms.Form

    '# 所有患者的Detail 内容

    '# 更具工号部门获得的产品表----

    '# 是否是海外产品新加功能 2008-05-14

    Private Function selectMaterial(Optional ByVal strProName As String = "")
        '#--- 产品名称录入后 自动显示已选产品的材料
        Me.cboMaterial1.DataSource = Nothing

        ' With no product name every non-deleted material in PJ is offered; with a name, only
        ' materials mapped to that product by SystemSet rows of kind WareHouseAndPro that are
        ' still live materials in PJ.
        Dim dtMaterial As DataTable, strSQL As String
        If strProName = "" Then
            strSQL = "select distinct Name from PJ where IsMaterial=1 and Name is not null and Isnull(IsDelete,0)=0 "
        Else
            strSQL = "select isnull(Value2,'') Name from SystemSet where Kind='WareHouseAndPro' and Value1='" & Replace(strProName, "'", "''") & "' and value2 in(select distinct name from PJ where ismaterial =1 and Isnull(IsDelete,0)=0 )  "
        End If
        dtMaterial = DataS(strSQL)
        ' When no rows come back the combo stays unbound, because DataSource was already cleared
        ' at entry, so the list is empty.
        If dtMaterial.Rows.Count > 0 Then
            cboMaterial1.DataSource = Nothing
            cboMaterial1.DataSource = dtMaterial
            cboMaterial1.DisplayMember = "Name"
            cboMaterial1.ValueMember = "Name"
        End If

        '#---默认选择为空
        Me.cboMaterial1.Text = ""
        ' Binding selects the first row, so the index is reset to leave no material chosen.
        Me.cboMaterial1.SelectedIndex = -1
    End Function

    ''' <summary>
    ''' Lists distinct kinds of valid products in cboKind behind a leading 全部 entry, which selectPro
    ''' and selectFPro treat as no kind filter.
    ''' </summary>
    Private Function selectKind()
        Dim strGetKindAndPro As String = ""

        Dim strSQL As String
        Dim rec As New Recordset
        strSQL = "select distinct Kind from Product Where IsInvalid<>1   "

        '##还需要判断 根据部门 显示产品
        If intAllowDelete = 1 And Me.cboHName.Text <> "" Then
            ' When intAllowDelete is 1, only products that have a PValue row for the current,
            ' non-removed hospital count.
            strSQL &= " and Name in (select PName from PValue where HID in (select ID from Hospital where Name='" & Replace(Me.cboHName.Text, "'", "''") & "' and isnull(hospital.isexist,0)<>1 ))"
        End If

        ' When IsForegin is 0 the list narrows to products listed in CountryP for the hospital's
        ' country, but only if countKind finds at least one; otherwise the broader query is kept
        ' so the list is not emptied.
        If CType(IsForegin, Integer) = 0 Then

            strGetKindAndPro = strSQL & " and Name in (Select pname from CountryP where CName =(Select HCountry  from Hospital where Name ='" & Replace(Me.cboHName.Text, "'", "''") & "')) "
            If countKind(strGetKindAndPro) > 0 Then
                strSQL = strGetKindAndPro
            End If
        End If
        rec.Open(strSQL, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
        ' If the query returns nothing, cboKind keeps its previous items.
        If rec.RecordCount > 0 Then
            rec.MoveFirst()
            Me.cboKind.Items.Clear()

            Me.cboKind.Items.Add("全部")
            For i As Integer = 0 To rec.RecordCount - 1
                If Not IsDBNull(rec.Fields("Kind").Value) Then Me.cboKind.Items.Add(rec.Fields("Kind").Value)
                rec.MoveNext()
            Next

        End If
        rec.Close()
    End Function

    ''' <summary>
    ''' Binds the searchable product dropdown ExCbo with columns 产品, 编码 and 简拼, after clearing its
    ''' text and AccessibleDescription.
    ''' </summary>
    Private Function selectPro()
        '#---根据选择的 类别搜索该产品
        Dim dtPro As New DataTable
        Me.ExCbo.Text = ""
        Me.ExCbo.AccessibleDescription = ""
        Dim strSQL As String
        If Trim(Me.cboKind.Text) = "" Or Trim(Me.cboKind.Text) = "全部" Then
            strSQL = "select Name as 产品,Type as 编码,NameJP as 简拼 from Product where ID >0 And IsInvalid <>1 "
        Else
            strSQL = "select Name as 产品,Type as 编码,NameJP as 简拼 from Product where IsInvalid <>1 And Kind='" & Replace(Me.cboKind.Text, "'", "''") & "'"
        End If
        '##还需要判断 根据部门 显示产品
        If intAllowDelete = 1 And Me.cboHName.Text <> "" Then
            strSQL &= " and Name in (select PName from PValue where HID in (select ID from Hospital where Name='" & Replace(Me.cboHName.Text, "'", "''") & "' and isnull(hospital.isexist,0)<>1 ))"
        End If

        ' strBigDeptProOnly "1" together with a non-empty gUserBigDept limits products to the
        ' user's BigDept.
        If strBigDeptProOnly = "1" And gUserBigDept <> "" Then
            strSQL &= " and BigDept='" & Replace(gUserBigDept, "'", "''") & "'"
        End If

        ' strInputKind "1" lists the most frequent products first; any other value sorts by name.
        If strInputKind = "1" Then
            strSQL &= " order by Frequency desc"
        Else
            strSQL &= " order by Name"
        End If

        ' When IsCode is positive the lowercase select keywords become select top 0, so the query
        ' returns the columns with no rows and ExCbo binds an empty list.
        If IsCode > 0 Then
            strSQL = strSQL.Replace("select", "select top 0 ")
        End If

        dtPro = DataS(strSQL)
        ExCbo.SelectFields = "产品,编码,简拼"
        ExCbo.ResultTextField = "产品"
        ExCbo.ResultValueField = "产品"
        ExCbo.SearchFields = "产品,编码,简拼"

        ExCbo.DataBind(dtPro)
        ExCbo.RowFilterVisible = True
    End Function

    ''' <summary>
    ''' Colour codes are loaded only on the first call; once cboColor has items the function returns
    ''' at once.
    ''' </summary>
    Private Function selectColor()
        '#--- 获得所有颜色的code
        If Me.cboColor.Items.Count > 0 Then Exit Function

        Dim strSQL As String
        Dim rec As New Recordset
        strSQL = "select * from Color"
        rec.Open(strSQL, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
        If rec.RecordCount > 0 Then
            rec.MoveFirst()
            Me.cboColor.Items.Clear()
            For i As Integer = 0 To rec.RecordCount - 1
                If Not IsDBNull(rec.Fields("Code").Value) Then Me.cboColor.Items.Add(rec.Fields("Code").Value)
                rec.MoveNext()
            Next
        End If
        rec.Close()
    End Function

    ''' <summary>
    ''' Only when strInputKind is "1", raises the Frequency of the hospital named in cboHName by
    ''' one, e.g. 5 becomes 6.
    ''' </summary>
    Private Function AddSque()

        Dim strSQL As String, rec As New Recordset
        If Not strInputKind = "1" Then Exit Function
        strSQL = "select Frequency,id from Hospital where Name='" & Replace(cboHName.Text, "'", "''") & "' and isnull(isexist,0)<>1"
        rec.Open(strSQL, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
        ' If no live hospital has that name nothing is written.
        If rec.RecordCount > 0 Then
            rec.MoveFirst()
            If Not IsDBNull(rec.Fields(0).Value) Then
                If IsNumeric(rec.Fields(0).Value) Then
                    rec.Fields(0).Value = rec.Fields(0).Value + 1
                Else
                    rec.Fields(0).Value = 0
                End If
            Else
                rec.Fields(0).Value = 0
            End If
            ' Writing back through the recordset needs the dynamic cursor and optimistic lock
            ' used in Open. A null or non-numeric Frequency restarts at 0 rather than 1.
            rec.Update()
        End If
        rec.Close()
    End Function

    ''' <summary>
    ''' First tries the text as an exact hospital name; on a hit it clears the doctor, loads doctors
    ''' through selectDoc and focuses cboDoctor when it has more than one entry, otherwise txtPName.
    ''' IsIDSelect stays True for the whole lookup and is reset on every exit after it is set.
    ''' </summary>
    Private Function selectHNCode()
        If Me.cboHName.Text = "" Then Exit Function
        '#--- 根据医院搜索Doc And cust

        Dim rec As New Recordset
        '#--- 在ComBox那选择时
        IsIDSelect = True
        Dim strSQL As String
        strSQL = "select Name from Hospital where Name='" & Replace(cboHName.Text, "'", "''") & "' and isnull(isexist,0)<>1"
        rec.Open(strSQL, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
        If rec.RecordCount > 0 Then
            If Not IsDBNull(rec.Fields(0).Value) Then
                cboHName.Text = rec.Fields(0).Value
                rec.Close()

                Me.cboDoctor.Text = ""
                selectDoc()
                If cboDoctor.Items.Count > 1 Then
                    Me.cboDoctor.Focus()
                Else
                    Me.txtPName.Focus()
                End If
                IsIDSelect = False
                Exit Function
            End If
        End If
        rec.Close()
        '#--- 实时搜索
        strSQL = "select Name from Hospital where NameCode='" & Replace(cboHName.Text, "'", "''") & "' and isnull(isexist,0)<>1"
        rec.Open(strSQL, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
        If rec.RecordCount > 0 Then
            If Not IsDBNull(rec.Fields(0).Value) Then
                cboHName.Text = rec.Fields(0).Value
                cboDoctor.Text = ""
            End If
        Else
            ' With no code match and intAllowUnDefCus 1 the text is cleared, a message shown and
            ' no doctors loaded; with any other value the unknown text is kept and selectDoc still
            ' runs.
            If intAllowUnDefCus = 1 Then
                rec.Close()
                cboHName.Text = ""
                MsgBox("您刚才输入的医院信息没有定义，请和管理员联系。")
                cboHName.Focus()
                IsIDSelect = False
                Exit Function
            End If
        End If
        rec.Close()
        selectDoc()
        IsIDSelect = False
    End Function

    ''' <summary>
    ''' When IsForegin is not "0" no foreign product names are loaded and only a row is added.
    ''' </summary>
    Private Function selectFPro()
        '如果选择了医院，搜索该医院的所有产品 ----2008-04-12
        If IsForegin <> "0" Then
            Call addRow(0, 0, 0)
            Exit Function
        End If
        Dim intRows As Integer = 0
        Dim strSQL As String = ""
        Dim dtFPro As New DataTable
        Me.ExCbo.Text = ""
        Me.ExCbo.AccessibleDescription = ""
        ' Lists the FName of CountryP rows for the hospital's country, limited to products with a
        ' PValue row for that hospital and skipping empty FName; an optional kind filter narrows
        ' it further.
        strSQL = "select FName as 产品,'' as 编码,'' as 简拼 from CountryP where CName in (select HCountry from Hospital where Name='" & Replace(Me.cboHName.Text, "'", "''") & "' and isnull(isexist,0)<>1) and PName in (select PName from Pvalue where HID in (select ID from Hospital where Name='" & Replace(Me.cboHName.Text, "'", "''") & "' and isnull(isexist,0)<>1)) and FName<>''"
        If Me.cboKind.Text.Trim.Length > 0 And Me.cboKind.Text.Trim <> "全部" Then
            strSQL &= " AND PName in (select Name from Product WHERE  IsInvalid<>1 and Kind ='" & Replace(Me.cboKind.Text.Trim, "'", "''") & "')"
        End If
        If IsCode > 0 Then
            strSQL = strSQL.Replace("select", "select top 0 ")
        End If
        dtFPro = DataS(strSQL)
        ' Without any foreign names it falls back to the ordinary list from selectPro; each path
        ' calls addRow(0, 0, 0) exactly once.
        If dtFPro.Rows.Count > 0 Then
            ExCbo.SelectFields = "产品,编码,简拼"
            ExCbo.ResultTextField = "产品"
            ExCbo.ResultValueField = "产品"
            ExCbo.SearchFields = "产品,编码,简拼"

            ExCbo.DataBind(dtFPro)
            ExCbo.RowFilterVisible = True
        Else
            selectPro()
            Call addRow(0, 0, 0)
            Exit Function
        End If

        Call addRow(0, 0, 0)
    End Function

    ''' <summary>
    ''' Order matters: salesman, kinds and products are refreshed before the doctors, and selectFPro
    ''' runs last among them, so when it finds foreign names its binding replaces the one from
    ''' selectPro.
    ''' </summary>
    Private Function selectDoc()
        Dim intDocID As Integer
        ''#--- 根据Hospital Name 查找 Doc
        Me.txtSalesMan.Text = GetFirstRecord("select Salesman from Hospital where Name='" & Replace(cboHName.Text, "'", "''") & "' and isnull(isexist,0)<>1", 0, 0)
        cboGetPerson.Text = Me.txtSalesMan.Text
        '#--- 选择后 即时显示该HName涉及到的Kind And Pro
        selectKind()

        If intAllowDelete = 1 Then
            selectPro()
        End If

        selectFPro()

        Dim rec As New Recordset
        ' DeductPercent is cast to int and kept in txtArea.AccessibleDescription as AreaID, with 0
        ' when it is null.
        Dim strShowAreaSQL As String = "select ID,Area,cast(isnull(DeductPercent,0) as int) AreaID from Hospital where Name='" & Replace(cboHName.Text, "'", "''") & "' and isnull(isexist,0)<>1"
        rec.Open(strShowAreaSQL, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
        If rec.RecordCount > 0 Then
            '#--- 当Area 为空时 不报错

            If Not IsDBNull(rec.Fields("Area").Value) Then
                Me.txtArea.Text = rec.Fields("Area").Value
                Me.txtArea.AccessibleDescription = rec.Fields("AreaID").Value
            Else
                Me.txtArea.Clear()
            End If

            ' If no hospital matched, intDocID keeps its default 0 and the doctor query below uses
            ' HID=0.
            intDocID = rec.Fields("ID").Value
        End If
        rec.Close()
        '#--- 使用id 搜索医生
        Me.cboDoctor.Items.Clear()
        Dim strsql As String = "select Name from Doctor where HID=" & intDocID & " order by Name"
        rec.Open(strsql, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
        If rec.RecordCount > 0 Then
            rec.MoveFirst()
            For i As Integer = 0 To rec.RecordCount - 1
                If Not IsDBNull(rec.Fields("Name").Value) Then
                    cboDoctor.Items.Add(rec.Fields("Name").Value)
                End If
                rec.MoveNext()
            Next
        Else
            ' An empty entry is added when the hospital has no doctors, so Items.Count is 1 and
            ' the later check moves focus to txtPName.
            cboDoctor.Items.Add("")
        End If
        rec.Close()
        ' A doctor name already typed stays selected if it is in the new list.
        If cboDoctor.Items.IndexOf(cboDoctor.Text) > -1 Then
            cboDoctor.SelectedIndex = cboDoctor.Items.IndexOf(cboDoctor.Text)
        End If

        '#-- 当客户存在不允许加入的产品时，弹出窗口，点击选择时，执行该代码，导致该客户必须输入
        '--- 产品属于该客户有定义的产品
        Dim strProSQL As String = "select Name,id from Hospital where ID in (select HID from Doctor where Name='" & Replace(cboDoctor.Text, "'", "''") & "') and Name='" & Replace(cboHName.Text, "'", "''") & "' and isnull(hospital.isexist,0)<>1 "
        ' The empty Then branch keeps the doctor only when the name is non-empty and registered
        ' under this hospital; any other name is cleared.
        If countKind(strProSQL) > 0 And Me.cboDoctor.Text <> "" Then
        Else
            cboDoctor.Text = ""
            Me.cboDoctor.Focus()
        End If
        ' With the text now empty the first doctor is selected, and a single-entry list moves
        ' focus on to the patient name.
        If Me.cboDoctor.Items.Count > 0 And Me.cboDoctor.Text = "" Then
            cboDoctor.SelectedIndex = 0
            If Me.cboDoctor.Items.Count = 1 Then
                Me.txtPName.Focus()
            End If
        End If
    End Function

    ''' <summary>
    ''' Rebuilds listOldDetail for record intMID in two passes: one ToothKind per kind, taken from
    ''' the row with the lowest ID, then every MDetail row of each kind.
    ''' </summary>
    Private Function GetOldDetail()
        Dim TKind As Integer
        Dim listTkind As New ArrayList
        Dim strOldProKind As OldContent
        Dim rec As New Recordset
        Dim strSQL As String = ""
        strSQL = " select toothkind from mdetail where  id in(select distinct min(id) from MDetail where MID=" & intMID & " group by  toothkind) "
        rec.Open(strSQL, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
        If rec.RecordCount > 0 Then
            For TKind = 0 To rec.RecordCount - 1
                If Not IsDBNull(rec.Fields("ToothKind").Value) Then
                    listTkind.Add(rec.Fields("ToothKind").Value)
                End If
                rec.MoveNext()
            Next
        End If
        rec.Close()

        '#--- 读取每个牙齿少齿情况3m/3m-
        strOldProKind = New OldContent
        listOldDetail = New ArrayList
        For TKind = 0 To listTkind.Count - 1
            ' Each kind becomes one OldContent holding the kind as strPName, IsCard as intIsCount,
            ' the current hospital's price from getRPrice and the trimmed TPosition values in
            ' listPos.
            strSQL = "select * from MDetail where MID=" & intMID & " and ToothKind='" & Replace(listTkind(TKind), "'", "''") & "'"
            rec.Open(strSQL, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
            ' A kind whose query returns no rows still adds a fresh, empty OldContent to the list.
            If rec.RecordCount > 0 Then
                rec.MoveFirst()
                strOldProKind = New OldContent
                strOldProKind.listPos = New ArrayList
                If Not IsDBNull(rec.Fields("ToothKind").Value) Then strOldProKind.strPName = rec.Fields("ToothKind").Value
                If Not IsDBNull(rec.Fields("IsCard").Value) Then strOldProKind.intIsCount = CInt(rec.Fields("IsCard").Value)
                strOldProKind.decOneRPrice = getRPrice(cboHName.Text, strOldProKind.strPName)
                For T As Integer = 0 To rec.RecordCount - 1
                    If Not IsDBNull(rec.Fields("TPosition").Value) Then strOldProKind.listPos.Add(Trim(rec.Fields("TPosition").Value))
                    rec.MoveNext()
                Next
            End If
            rec.Close()
            listOldDetail.Add(strOldProKind)
            strOldProKind.listPos = Nothing
            strOldProKind = New OldContent
        Next
    End Function

End Class
