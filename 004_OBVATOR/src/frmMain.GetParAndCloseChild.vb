' Menu handlers open each MDI child window lazily: a Boolean flag plus a shared form variable per
' window means the first click creates, parents and shows the form, and later clicks reuse the
' stored instance through ShowChildform. closeChild reads the same flags to close every child that
' was opened. getPar and SetlstNotProcedure read rows from the SystemSet table over the shared ADO
' connection cnnGlobal into globals and a list. Errors in the handlers are reported with MsgBox
' and logged with WriteErrLogFile.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form
#Region "数据初始化定义"
    ''' <summary>
    ''' The first click creates frmSalary, makes this form its MDI parent, shows it and sets
    ''' blnSalary. Later clicks skip creation and only pass the stored g_frmSalary to ShowChildform.
    ''' </summary>
    Private Sub mnuSalary_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSalary.Click
        Try
            If blnSalary = False Then
                g_frmSalary = New frmSalary
                g_frmSalary.MdiParent = Me
                g_frmSalary.Show()
                blnSalary = True
            End If
            ShowChildform(g_frmSalary)
        Catch ex As Exception
            ' Inside a Catch, VB fills the Err object from the caught exception, so Err.Number,
            ' Source and Description describe the same failure as ex.
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmMain", "mnuSalary_Click", Err.Description)
        End Try
    End Sub

    ''' <summary>
    ''' Follows the same create-once, then ShowChildform pattern as mnuSalary_Click, keyed on
    ''' blnIssueSalary and g_frmIssueSalary.
    ''' </summary>
    Private Sub mnuIssueSalary_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuIssueSalary.Click
        Try
            If blnIssueSalary = False Then
                g_frmIssueSalary = New frmIssueSalary
                g_frmIssueSalary.MdiParent = Me
                g_frmIssueSalary.Show()
                blnIssueSalary = True
            End If
            ShowChildform(g_frmIssueSalary)
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmMain", "mnuProfit_Click", Err.Description)
        End Try
    End Sub
    ''' <summary>
    ''' Follows the same create-once pattern, keyed on blnDefDept and g_frmDefDept.
    ''' </summary>
    Private Sub mnuDefDept_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDefDept.Click
        Try
            If blnDefDept = False Then
                g_frmDefDept = New frmDefDept
                g_frmDefDept.MdiParent = Me
                g_frmDefDept.Show()
                blnDefDept = True
            End If
            ShowChildform(g_frmDefDept)
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmMain", "mnuDefDept_Click", Err.Description)
        End Try
    End Sub

    ''' <summary>
    ''' Follows the same create-once pattern, keyed on blnParameter and g_frmParameter.
    ''' </summary>
    Private Sub mnuParameter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuParameter.Click
        Try
            If blnParameter = False Then
                g_frmParameter = New frmParameter
                g_frmParameter.MdiParent = Me
                g_frmParameter.Show()
                blnParameter = True
            End If
            ShowChildform(g_frmParameter)
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmMain", "mnuParameter_Click", Err.Description)
        End Try
    End Sub

    ''' <summary>
    ''' Builds lstNotProcedure from fixed procedure names plus two names that SystemSet
    ''' 'WordContrast' rows may rename. arrValue1 holds the two default words, and arrValue2 holds a
    ''' replacement at the same index. For example, a row with Value1='质检' and Value2='X' sets
    ''' arrValue2(0)='X', so 'X' goes into the list in place of '质检'.
    ''' </summary>
    Private Sub SetlstNotProcedure()
        Dim i As Integer
        Dim arrValue1 As New ArrayList
        Dim arrValue2 As New ArrayList
        Dim rs As ADODB.Recordset
        Dim strSetwz As String = ""
        Dim strSetzh As String = ""

        ' The list is cleared first, so calling this again does not add duplicate entries.
        lstNotProcedure.Clear()
        arrValue1.Add("质检")
        arrValue1.Add("发货")

        arrValue2.Add("")
        arrValue2.Add("")
        rs = New ADODB.Recordset
        Dim strSQL As String = "select Value1,Value2 from SystemSet where kind='WordContrast'"
        rs.Open(strSQL, cnnGlobal, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        If rs.RecordCount > 0 Then
            For i = 0 To rs.RecordCount - 1
                If Not IsDBNull(rs.Fields(0).Value) And Not IsDBNull(rs.Fields(1).Value) Then
                    ' Rows whose Value1 is neither default word are ignored. If two rows name the
                    ' same word, the later row overwrites the earlier one.
                    If arrValue1.IndexOf(rs.Fields(0).Value) >= 0 Then
                        arrValue2(arrValue1.IndexOf(rs.Fields(0).Value)) = rs.Fields(1).Value
                    End If
                End If
                rs.MoveNext()
            Next i
        End If
        rs.Close()

        ' With Option Strict Off, the ArrayList elements convert to String at run time. A slot
        ' left empty falls back to its default word on the next two lines.
        strSetwz = arrValue2(0)
        strSetzh = arrValue2(1)
        If strSetwz = "" Then strSetwz = "质检"
        If strSetzh = "" Then strSetzh = "发货"
        '不执行的工序
        lstNotProcedure.Add("订单录入")
        lstNotProcedure.Add("待问")
        lstNotProcedure.Add("终审照相")
        lstNotProcedure.Add("装箱发货")
        lstNotProcedure.Add("装箱")
        lstNotProcedure.Add(strSetwz)
        lstNotProcedure.Add(strSetzh)
    End Sub
    ''' <summary>
    ''' Loads display and behaviour settings into globals, one SystemSet kind at a time. The single
    ''' Recordset is opened, read and closed before it is reused for the next query. A global is set
    ''' only when its field is non-null, so a missing setting keeps the value the global already
    ''' had.
    ''' </summary>
    Private Sub getPar()
        Dim i As Integer
        Dim strsql As String
        Dim rs As ADODB.Recordset
        Dim len As Integer
        Dim buff() As Byte
        Dim gMemSt As System.IO.MemoryStream
        rs = New ADODB.Recordset
        strsql = "select Value1,Value2,Value3 from SystemSet where kind='CapName'"
        rs.Open(strsql, cnnGlobal, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        ' Only a single matching row is used. Zero rows or duplicate rows leave all three globals
        ' unchanged.
        If rs.RecordCount = 1 Then
            If Not IsDBNull(rs.Fields(0).Value) Then g_strCaption = rs.Fields(0).Value
            If Not IsDBNull(rs.Fields(1).Value) Then g_strAddress = rs.Fields(1).Value
            ' Value3 holds image bytes. UBound returns the last index, so the buffer needs len+1
            ' elements: a 1000-byte field gives UBound 999, buff(999) has 1000 slots, and
            ' Array.Copy copies 1000. The MemoryStream is left open because Image.FromStream needs
            ' the stream to live as long as the image.
            If Not IsDBNull(rs.Fields("Value3").Value) Then
                len = UBound(rs.Fields("Value3").Value)
                ReDim buff(len)
                Array.Copy(rs.Fields("Value3").Value, buff, len + 1)
                gMemSt = New System.IO.MemoryStream(buff)
                g_CapLog = Image.FromStream(gMemSt)
            End If

        End If
        rs.Close()
        strsql = "select Value1,Value2 from SystemSet where kind='CapTel'"
        rs.Open(strsql, cnnGlobal, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        If rs.RecordCount = 1 Then
            If Not IsDBNull(rs.Fields(0).Value) Then g_strCompanyPhone = rs.Fields(0).Value
            If Not IsDBNull(rs.Fields(1).Value) Then g_strCompanyFax = rs.Fields(1).Value
        End If
        rs.Close()
        strsql = "select Value4,Value1,Value2 from SystemSet where kind='CapNo'"
        rs.Open(strsql, cnnGlobal, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        If rs.RecordCount = 1 Then
            If Not IsDBNull(rs.Fields(0).Value) Then g_strCapNo0 = rs.Fields(0).Value
            If Not IsDBNull(rs.Fields(1).Value) Then g_strCapNo1 = rs.Fields(1).Value
            If Not IsDBNull(rs.Fields(2).Value) Then g_strCapNo2 = rs.Fields(2).Value
        End If
        rs.Close()

        strsql = "select Value1,Value2 from SystemSet where kind='CapAD'"
        rs.Open(strsql, cnnGlobal, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        If rs.RecordCount = 1 Then
            ' The same Value1 feeds both g_strFAD and g_strEnglishAD.
            If Not IsDBNull(rs.Fields(0).Value) Then
                g_strFAD = rs.Fields(0).Value
                g_strEnglishAD = rs.Fields(0).Value
            End If
            If Not IsDBNull(rs.Fields(1).Value) Then
                ' Value2 is stored with the prefix "网址：" already attached.
                g_strAD = "网址：" & rs.Fields(1).Value
            End If
        End If
        rs.Close()

        strsql = "select Value1 from SystemSet where kind='ProRemindKind'"
        rs.Open(strsql, cnnGlobal, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        If rs.RecordCount = 1 Then
            If Not IsDBNull(rs.Fields(0).Value) Then
                gProRemindKind = rs.Fields(0).Value
            End If
        End If
        rs.Close()
        strsql = "select Value1,Value2 from SystemSet where kind='RemarkKind'"
        rs.Open(strsql, cnnGlobal, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        If rs.RecordCount = 1 Then
            If Not IsDBNull(rs.Fields(0).Value) Then
                gstrRemarkeContent = rs.Fields(0).Value
            End If
            If Not IsDBNull(rs.Fields(1).Value) Then
                ' The IsNumeric check keeps gintIsPrintBar unchanged when the text is not a
                ' number.
                If IsNumeric(rs.Fields(1).Value) Then gintIsPrintBar = rs.Fields(1).Value
            End If
        End If
        rs.Close()
        ' RemarkKind Value1 only acts as a switch. "0" empties the remark, and any other value,
        ' including an unset one, is replaced by the CapName address plus "  电话：" and the CapTel
        ' phone when a phone exists. For example, address 'A' and phone '123' give "A  电话：123".
        If gstrRemarkeContent = "0" Then
            gstrRemarkeContent = ""
        Else
            gstrRemarkeContent = GetFirstRecord("select Value2 from SystemSet where kind='CapName'", 0, 0)
            If GetFirstRecord("select Value1 from SystemSet where kind='CapTel'", 0, 0) <> "" Then
                gstrRemarkeContent = gstrRemarkeContent & "  电话：" & GetFirstRecord("select Value1 from SystemSet where kind='CapTel'", 0, 0)
            End If

        End If
        strsql = "select Value1 from SystemSet where kind='FooterContent'"
        rs.Open(strsql, cnnGlobal, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        If rs.RecordCount = 1 Then
            If Not IsDBNull(rs.Fields(0).Value) Then
                gstrFooterContent = rs.Fields(0).Value
            End If
        End If
        rs.Close()
        ' Unlike the other settings, this one is read through GetFirstRecord instead of the
        ' Recordset.
        gstrDealUnfinishRecord = GetFirstRecord("select Value1 from SystemSet where kind='DealUnfinishRecord'", 0, 0)
        '获取自定义字段名称
        getUserDefName()

        ' Joins every WareHouseClass row into a quoted, comma-separated list. For example, rows A
        ' and B give "'A','B'", a form that fits an SQL IN clause. It appends to whatever
        ' gstrWareHouseClass already holds.
        strsql = "select Value1 from SystemSet where kind='WareHouseClass'"
        rs.Open(strsql, cnnGlobal, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        If rs.RecordCount > 0 Then
            For i = 0 To rs.RecordCount - 1
                If gstrWareHouseClass = "" Then
                    gstrWareHouseClass = "'" & rs.Fields(0).Value & "'"
                Else
                    gstrWareHouseClass = gstrWareHouseClass & ",'" & rs.Fields(0).Value & "'"
                End If
                rs.MoveNext()
            Next
        End If
        rs.Close()
        ' isnull in the SQL turns a null into '', so no IsDBNull check is needed before the
        ' assignment.
        strsql = "select isnull(Value1,'') from SystemSet where kind='VersionPower'"
        rs.Open(strsql, cnnGlobal, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        If rs.RecordCount > 0 Then
            g_strLocalPower = rs.Fields(0).Value
        End If
        rs.Close()

        ' Nulls become 0 in the SQL. IsNumeric still guards each assignment, so non-numeric text
        ' leaves intEndExplorer or intSignOut unchanged.
        strsql = "select isnull(Value1,0),isnull(Value2,0) from SystemSet where kind='ProcedureOnly'"
        rs.Open(strsql, cnnGlobal, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        If rs.RecordCount = 1 Then
            If IsNumeric(rs.Fields(0).Value) Then intEndExplorer = rs.Fields(0).Value
            If IsNumeric(rs.Fields(1).Value) Then intSignOut = rs.Fields(1).Value
        End If
        rs.Close()

    End Sub
    ''' <summary>
    ''' Closes each of the twenty child forms whose open flag is set, in the listed order. It is
    ''' declared as a Function but returns no value, so a caller receives Nothing.
    ''' </summary>
    Private Function closeChild()
        If blnBooking = True Then g_frmBooking.Close()
        If blnPJBooking = True Then g_frmPJBooking.Close()
        If blnPJDef = True Then g_frmPJDef.Close()
        If blnPJSet = True Then g_frmPJSet.Close()
        If blnEmploy = True Then g_frmEmploy.Close()
        If blnPower = True Then g_frmPower.Close()
        If blnSearch = True Then g_frmSearch.Close()
        If blnColorSet = True Then g_frmColorSet.Close()
        If blnDefpro = True Then g_frmDefPro.Close()
        If blnProRemind = True Then g_frmProRemind.Close()
        If blnProSet = True Then g_frmProSet.Close()
        If blnDefHospital = True Then g_frmDefHospital.Close()
        If blnDefDept = True Then g_frmDefDept.Close()
        If blnSalary = True Then g_frmSalary.Close()
        If blnSPro = True Then g_frmSPro.Close()
        If blnParameter = True Then g_frmParameter.Close()
        If blnIssueSalary = True Then g_frmIssueSalary.Close()
        If blnSystem = True Then g_frmSystem.Close()
        If blnFinance = True Then g_frmFinance.Close()
        If blnOperation = True Then g_frmOperation.Close()
    End Function




    ''' <summary>
    ''' Follows the same create-once pattern, keyed on blnSystem and g_frmSystem.
    ''' </summary>
    Private Sub mnuSystem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSystem.Click
        Try
            If blnSystem = False Then
                g_frmSystem = New frmSystem
                g_frmSystem.MdiParent = Me
                g_frmSystem.Show()
                blnSystem = True
            End If
            ShowChildform(g_frmSystem)
        Catch ex As Exception
            ' The OkCancel choice is not read, and the 1 passed as the title is shown as the text
            ' "1".
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description & "。", MsgBoxStyle.OkCancel, 1)
            WriteErrLogFile("frmMain", "mnuSystem_Click", Err.Description)
        End Try
    End Sub

    Private Sub mnuFinance_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFinance.Click
        Try
            If blnFinance = False Then
                ' The Finance menu stores an instance of frmSearchSalary in g_frmFinance and
                ' tracks it with blnFinance.
                g_frmFinance = New frmSearchSalary
                g_frmFinance.MdiParent = Me
                g_frmFinance.Show()
                blnFinance = True
            End If
            ShowChildform(g_frmFinance)
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description & "。", MsgBoxStyle.OkCancel, 1)
            WriteErrLogFile("frmMain", "mnuFinance_Click", Err.Description)
        End Try
    End Sub
    Private Sub mnuOperation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuOperation.Click
        Try
            ' Follows the same create-once pattern, keyed on blnOperation and g_frmOperation.
            If blnOperation = False Then
                g_frmOperation = New frmOperation
                g_frmOperation.MdiParent = Me
                g_frmOperation.Show()
                blnOperation = True
            End If
            ShowChildform(g_frmOperation)
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description & "。", MsgBoxStyle.OkCancel, 1)
            WriteErrLogFile("frmMain", "mnuOperation_Click", Err.Description)
        End Try
    End Sub
    ''' <summary>
    ''' No child form or flag is involved here, and each click starts a new process.
    ''' </summary>
    Private Sub mnuHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHelp.Click
        Try
            ' Process.Start with a URL (本机设置 Help/Url) opens it in the default browser; failures come
            ' here instead of ending the program.
            System.Diagnostics.Process.Start(ReadTheOneXmlNode("Help", "Url"))
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description & "。", MsgBoxStyle.OkCancel, 1)
            WriteErrLogFile("frmMain", "mnuHelp_Click", Err.Description)
        End Try
    End Sub

#End Region
End Class
