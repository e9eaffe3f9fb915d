' Prints reports through the grproLib GridppReport engine and supplies the values its templates
' ask for. getCompanyInfo answers the template variable names listed in PublicVariables, reading
' company details from SystemSet rows and caching them in fields. GetTwoTableRelation and
' relationWhere build join conditions from the TableRelation table for the tables held in
' TableNameLst. Before each record is posted, Report_BeforePostRecord builds a filter from the
' current record's grouping field, chosen by GroupKindStr, and passes it to the summary
' calculators. InitityContent must run before PrintDefinPrice, Path or lstMoney are read.
Imports System.Data.SqlClient
Imports grproLib
Imports DentalLibrary.report
Imports Model
Partial Public Class frmReport

#Region "Defined Variables"
    ''' <summary>
    ''' The OLE DB provider clause is stripped because SqlConnection rejects a Provider keyword in
    ''' its connection string.
    ''' </summary>
    Dim sqlConn As New SqlConnection(strConStr.Replace("Provider=sqloledb;", ""))
    ''' <summary>
    ''' The report engine instance whose DetailGrid and FieldByName are used by MergerColumns and
    ''' Report_BeforePostRecord.
    ''' </summary>
    Dim Report As GridppReport = New GridppReportClass()
    ''' <summary>
    ''' Filled by InitityContent with the parent folder of the startup folder, including a trailing
    ''' backslash.
    ''' </summary>
    Private Path As String = ""

    Private pro As New DentalLibrary.report.ProductModel
    Private CompanyName As String = "" ''公司名称
    Private CompanyTelephone As String = "" ''公司联系电话
    Private CompanyFax As String = "" ''公司传真
    Private CompanyAddress As String = "" '公司地址
    Private CompanyAllowLicense As String = "" ''公司经营许可证
    Private CompanyRegisterLicense As String = "" ''企业营业执照注册号
    Private CompanyMedicalRegisterNum As String = "" ''医疗器械注册证书编号
    Private CompanyWeb As String = "" ''公司网址
    ''' <summary>
    ''' Set from value3 of the CapName row, or to Nothing when that column is null.
    ''' </summary>
    Private CompanyPicture As Byte() ''公司图片

    Private CompanyPropaganda As String = "" ''公司宣传语
    Private Operators As String = "" ''操作员
    ''' <summary>
    ''' Captured once when the form is created, so every PrintTime request from this instance
    ''' returns the same text.
    ''' </summary>
    Private PrintTime As String = Now().ToString ''打印时间
    Private PrintTimes As String = ""
    Private ReserveA As String = "" 'A预留
    Private ReserveB As String = "" 'B预留
    Private ReserveC As String = "" 'C预留
    Private lstSumMoney As New ArrayList
    Private ColumnLst As New ArrayList
    ''' <summary>
    ''' InitityContent fills this with three lowercase names; calling it again appends duplicates.
    ''' </summary>
    Private lstMoney As New ArrayList

    ''' <summary>
    ''' GetTwoTableRelation compares lowercased SendTableName values against this list, so entries
    ''' must be lowercase. Report_BeforePostRecord removes "binmaterial" from it and requires
    ''' "mechanic" to be present.
    ''' </summary>
    Private TableNameLst As New ArrayList '表名数组
    ''' <summary>
    ''' When not empty, MergerColumns uses it as the column list that the MID group header occupies.
    ''' </summary>
    Private StrMegerColumns As String = "" '需要合并的列


    '当库存领用打印的时候，是否按天数统计增加打印设置的笛卡尔乘积
    Dim FacNo As Boolean = False
    ''要打印的数据 PanelID 
    Public PanelID As Integer = 0
    'where条件
    Public PublicWhere As String = ""
    Public IsFree As Boolean = False


    Public StarDate As DateTime = Now()    ''开始日期
    Public EndDate As DateTime = Now       ''结束日期
    Public ColOrderBy As String = "" ''排序规则
    Private RowHeight As Decimal = 0.8 ''行高
    Private ColumnHeight As Double = 0.8 ''列的高度
    Public PrintTogether As Boolean = True ''是否汇总打印

    ''' <summary>
    ''' Report_BeforePostRecord tests it by substring in the order DName, HName, SendMan, Area, so
    ''' an earlier match wins.
    ''' </summary>
    Public GroupKindStr As String = ""
    Public PrintName As String = ""

    '单价，定义成全局变量是因为适应A库里读模版
    Public Price As String = "Price"
    ''' <summary>
    ''' Loaded in InitityContent from Value1 of the PrintDefinPrice SystemSet row, with null read as
    ''' 0.
    ''' </summary>
    Public PrintDefinPrice As Integer = 0

    Private IsShowSumPrice As Integer = 0
    Private IsFormStyle As Integer = 0
    Private IsShowBordel As Integer = 0
    Private NoBinmaterial As Integer = 0

    'Expression Encoder 查找的变量
    Private PublicVariables() As String = New String(17) {"CompanyName", "CompanyTelephone", "CompanyFax", "CompanyAddress", _
                                                "CompanyAllowLicense", "CompanyRegisterLicense", "CompanyMedicalRegisterNum", "CompanyWeb", _
                                                "CompanyPicture", "CompanyPropaganda", "Operator", "PrintTime", "PrintTimes", "PageNo", "TotalPages", "ReserveA", "ReserveB", "ReserveC"}


#End Region

    Public Sub New()
        InitializeComponent()
    End Sub

    '获取公司信息
    Private Function getCompanyInfo(ByVal Str As String) As String
        ' Keys are grouped by SystemSet kind. Each call re-queries its group's row, refreshes
        ' every field in that group and returns the one requested. isnull in the SQL turns null
        ' text into an empty string, so CStr does not fail.
        Dim dt As New DataTable
        If Str = "CompanyName" Or Str = "CompanyAddress" Then
            ' value3 is not wrapped in isnull, so the picture column is checked with IsDBNull
            ' below. For example, "CompanyAddress" loads both name and address and returns value2.
            dt = DataS("select isnull(value1,''),isnull(value2,''),value3 from systemset where kind='CapName'")
            ' With no matching row, the fields keep their earlier values, which start as empty
            ' strings.
            If dt.Rows.Count > 0 Then
                CompanyName = CStr(dt.Rows(0)(0))
                CompanyAddress = CStr(dt.Rows(0)(1))
                If Not IsDBNull(dt.Rows(0)("value3")) Then
                    CompanyPicture = CType(dt.Rows(0)("value3"), Byte())
                Else
                    CompanyPicture = Nothing
                End If
            End If
            If Str = "CompanyName" Then
                Return CompanyName
            End If
            If Str = "CompanyAddress" Then
                Return CompanyAddress
            End If
        End If
        ' Only keys other than CompanyName and CompanyAddress reach this chain, because those two
        ' return above.
        If Str = "CompanyTelephone" Or Str = "CompanyFax" Then
            dt = DataS("select isnull(value1,''), isnull(value2,'') from systemset where kind='CapTel'")
            If dt.Rows.Count > 0 Then
                CompanyTelephone = CStr(dt.Rows(0)(0))
                CompanyFax = CStr(dt.Rows(0)(1))
            End If
            If Str = "CompanyFax" Then
                Return CompanyFax
            Else
                Return CompanyTelephone
            End If
        ElseIf Str = "CompanyAllowLicense" Or Str = "CompanyMedicalRegisterNum" Or Str = "CompanyRegisterLicense" Then
            dt = DataS("select isnull(value1,''),isnull(value2,''),isnull(value4,'') from systemset where kind='CapNo'")
            If dt.Rows.Count > 0 Then
                CompanyAllowLicense = CStr(dt.Rows(0)(0))
                CompanyMedicalRegisterNum = CStr(dt.Rows(0)(1))
                CompanyRegisterLicense = CStr(dt.Rows(0)(2))
            End If
            If Str = "CompanyRegisterLicense" Then
                Return CompanyRegisterLicense
            ElseIf Str = "CompanyAllowLicense" Then
                Return CompanyAllowLicense
            Else
                Return CompanyMedicalRegisterNum
            End If
        ElseIf Str = "CompanyPropaganda" Or Str = "CompanyWeb" Then
            dt = DataS("select isnull(value1,''),isnull(value2,'') from systemset where kind='CapAD'")
            If dt.Rows.Count > 0 Then
                CompanyPropaganda = CStr(dt.Rows(0)(0))
                CompanyWeb = CStr(dt.Rows(0)(1))
            End If
            If Str = "CompanyPropaganda" Then
                Return CompanyPropaganda
            Else
                Return CompanyWeb
            End If
        Else
            ' These keys need no query. Operator comes from gUserName, PrintTimes returns its own
            ' key name, and the reserve fields return whatever was assigned to them. Keys with no
            ' branch, such as PageNo and TotalPages, return the function's default value, Nothing.
            If Str = "Operator" Then
                Return gUserName
            ElseIf Str = "PrintTimes" Then
                Return "PrintTimes"
            ElseIf Str = "PrintTime" Then
                Return PrintTime
            ElseIf Str = "ReserveA" Then
                Return ReserveA
            ElseIf Str = "ReserveB" Then
                Return ReserveB
            ElseIf Str = "ReserveC" Then
                Return ReserveC
            End If
        End If
    End Function

    '获取表之间的关联条件
    Private Function GetTwoTableRelation(ByVal TableNameLst As ArrayList, ByRef StrRelation As String) As Integer
        ' For each listed table, reads the TableRelation rows where it is the main table and keeps
        ' only rows whose SendTableName is also listed. Their conditions are appended to
        ' StrRelation, which is passed ByRef and never reset here. Returns 1 when any condition
        ' text results. Returns 0 when none does, or after showing an exception message.
        Try
            Dim i As Integer = 0
            Dim j As Integer = 0
            Dim strSql As String = ""
            Dim dt As New DataTable
            GetTwoTableRelation = 1
            For i = 0 To TableNameLst.Count - 1
                strSql = "select * from tablerelation  where  MainTablename ='" & TableNameLst(i) & "'  "
                dt = DataS(strSql)
                For j = 0 To dt.Rows.Count - 1
                    ' ArrayList.IndexOf compares strings exactly, so lowering SendTableName only
                    ' matches lowercase entries in the list.
                    If TableNameLst.IndexOf(dt.Rows(j)("SendTableName").ToLower) >= 0 Then
                        StrRelation = StrRelation & relationWhere(dt, j)
                    End If
                Next
            Next
            If StrRelation = "" Then
                GetTwoTableRelation = 0
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
            GetTwoTableRelation = 0
        End Try
    End Function

    ''' <summary>
    ''' Builds up to two conditions from row j, each starting with " and " so they can be appended
    ''' to a WHERE clause. Each key pair is used only when both sides are non-null. For example,
    ''' MainTablename mechanic, MainKey A, SendTableName product and SMainKey B give " and
    ''' mechanic.A=product.B". Returns an empty string when neither pair is complete.
    ''' </summary>
    Private Function relationWhere(ByVal Seconddt As DataTable, ByVal j As Integer) As String
        Dim strWhere As String = ""
        If Not IsDBNull(Seconddt.Rows(j)("MainKey")) And Not IsDBNull(Seconddt.Rows(j)("SMainKey")) Then
            If strWhere = "" Then
                strWhere = " and " & Seconddt.Rows(j)("Maintablename") & "." & Seconddt.Rows(j)("MainKey") & "=" & Seconddt.Rows(j)("sendtablename") & "." & Seconddt.Rows(j)("SMainKey")
            Else
                strWhere = strWhere & " and " & Seconddt.Rows(j)("Maintablename") & "." & Seconddt.Rows(j)("MainKey") & "=" & Seconddt.Rows(j)("sendtablename") & "." & Seconddt.Rows(j)("SMainKey")
            End If
        End If
        If Not IsDBNull(Seconddt.Rows(j)("MainSKey")) And Not IsDBNull(Seconddt.Rows(j)("SMainSKey")) Then
            If strWhere = "" Then
                strWhere = " and " & Seconddt.Rows(j)("Maintablename") & "." & Seconddt.Rows(j)("MainSKey") & "=" & Seconddt.Rows(j)("sendtablename") & "." & Seconddt.Rows(j)("SMainSKey")
            Else
                strWhere = strWhere & " and " & Seconddt.Rows(j)("Maintablename") & "." & Seconddt.Rows(j)("MainSKey") & "=" & Seconddt.Rows(j)("sendtablename") & "." & Seconddt.Rows(j)("SMainSKey")
            End If
        End If
        Return strWhere
    End Function

    ''' <summary>
    ''' Copies the image into a new Bitmap of the same size and writes it as JPEG to PicFile,
    ''' creating or overwriting the file. The source image is disposed, so callers must not use
    ''' PicVar afterwards.
    ''' </summary>
    Public Function SavePic1(ByVal PicVar As Image, ByVal PicFile As String)
        Dim b As New Bitmap(PicVar, PicVar.Width, PicVar.Height)
        Dim fs As New System.IO.FileStream(PicFile, IO.FileMode.Create)
        b.Save(fs, System.Drawing.Imaging.ImageFormat.Jpeg)
        PicVar.Dispose()
        fs.Close()
        b.Dispose()
    End Function

    Private Sub ReportFetchRecord(ByRef Eof As Boolean)

    End Sub

    ''' <summary>
    ''' Example: a startup path of D:\X\bin yields D:\X\, since the text is cut just after the last
    ''' backslash.
    ''' </summary>
    Private Sub InitityContent()
        PrintDefinPrice = GetFirstRecord("Select Isnull(Value1,0) from SystemSet Where Kind='PrintDefinPrice'", 1, 0)
        Path = System.Windows.Forms.Application.StartupPath.Substring(0, System.Windows.Forms.Application.StartupPath.LastIndexOf("\") + 1)
        lstMoney.Add("price")
        lstMoney.Add("rprice")
        lstMoney.Add("sub")
    End Sub

    '获取时间格式化字段
    '参数：Fileld 字段 Kind 0年月日 1月日 2日 3小时分钟
    '    SP  是否需要特殊性  0 是  1否  -1不处理
    '    Detail 是否需要详情  1 是  0否
    Private Function getTimeFormat(ByVal Fileld As String, ByVal Kind As Integer, Optional ByVal SP As Integer = -1, Optional ByVal Detail As Integer = 0) As String
        ' Kind picks the date granularity. SP 0 uses a dedicated format type, while SP 1 trims the
        ' ChineseDate format: the first 2 characters are dropped for Kind 1, the first 5 for Kind
        ' 2, and the first 8 are kept for Kind 3. With the default SP of -1, or an unknown Kind,
        ' the result stays empty.
        getTimeFormat = ""
        If Kind = 0 Then
            '分类得时间
            If SP = 0 Then
                getTimeFormat = getDateAndTime(modGlobalFunction.[getType].type_Smalldate, Fileld, 1)
            ElseIf SP = 1 Then
                getTimeFormat = getDateAndTime(modGlobalFunction.[getType].type_ChineseDate, Fileld, 1)
            End If
        ElseIf Kind = 1 Then
            '分类得时间
            If SP = 0 Then
                getTimeFormat = getDateAndTime(modGlobalFunction.[getType].type_MonthDay, Fileld, 1)
            ElseIf SP = 1 Then
                getTimeFormat = getDateAndTime(modGlobalFunction.[getType].type_ChineseDate, Fileld, 1).Substring(2)
            End If
        ElseIf Kind = 2 Then
            If SP = 0 Then
                getTimeFormat = getDateAndTime(modGlobalFunction.[getType].type_Day, Fileld, 1)
            ElseIf SP = 1 Then
                getTimeFormat = getDateAndTime(modGlobalFunction.[getType].type_ChineseDate, Fileld, 1).Substring(5)
            End If
        ElseIf Kind = 3 Then
            If SP = 0 Then
                getTimeFormat = getDateAndTime(modGlobalFunction.[getType].type_HourMinute, Fileld, 1)
            ElseIf SP = 1 Then
                getTimeFormat = getDateAndTime(modGlobalFunction.[getType].type_ChineseDate, Fileld, 1).Substring(0, 8)
            End If
        End If
        ' Detail appends a space and the first five characters of the time format, but only when a
        ' date part was produced.
        If getTimeFormat <> "" Then
            If Detail = 1 Then
                getTimeFormat = getTimeFormat & " " & getDateAndTime(modGlobalFunction.[getType].type_Time, Fileld, 1).Substring(0, 5)
            End If
        End If
    End Function


    ''' <summary>
    ''' Adds one group keyed on MID, with its header occupying the listed columns, so those cells
    ''' are shown once per group instead of on every row. Each call adds another group.
    ''' </summary>
    Private Sub MergerColumns()
        '' 显示内容合并脚本
        If StrMegerColumns <> "" Then
            Dim op As IGRGroup
            op = Report.DetailGrid.Groups.Add()
            op.ByFields = "MID"
            op.Header.OccupiedColumns = StrMegerColumns
            op.Header.OccupyColumn = True
            op.Footer.Visible = False
            op.Header.IncludeFooter = True
            op.Header.GroupKeepTogether = CType(3, grproLib.GRGrpKpTogetherStyle)
            op.Header.VAlign = grproLib.GROCGroupHeaderVAlign.grovBottom

            '            原先按照指定的需要合并的字段循环,现在只先合并一个加工项

        End If
    End Sub

    ''' <summary>
    ''' Collects which of six summary fields the template defines. When there is at least one, it
    ''' builds a filter from the current record's grouping value. strWhere covers the current group,
    ''' and strHWhere is set only for DName or HName grouping, at the HName level.
    ''' </summary>
    Private Sub Report_BeforePostRecord()
        Dim FieldName As String = ""
        Dim FieldLst As New ArrayList

        If Not IsNothing(Report.FieldByName("TotalProductField")) Then
            FieldName = "TotalProductField"
            FieldLst.Add(FieldName)
        End If
        If Not IsNothing(Report.FieldByName("TotalKindField")) Then
            FieldName = "TotalKindField"
            FieldLst.Add(FieldName)
        End If
        If Not IsNothing(Report.FieldByName("TotalSubField")) Then
            FieldName = "TotalSubField"
            FieldLst.Add(FieldName)
        End If
        If Not IsNothing(Report.FieldByName("AllSubField")) Then
            FieldName = "AllSubField"
            FieldLst.Add(FieldName)
        End If
        If Not IsNothing(Report.FieldByName("HospitalSubField")) Then
            FieldName = "HospitalSubField"
            FieldLst.Add(FieldName)
        End If
        If Not IsNothing(Report.FieldByName("TotalCountField")) Then
            FieldName = "TotalCountField"
            FieldLst.Add(FieldName)
        End If

        If FieldLst.Count > 0 Then
            Dim strWhere As String = ""
            Dim strHWhere As String = ""
            If GroupKindStr.IndexOf("DName") >= 0 Then
                If Not IsNothing(Report.FieldByName("HName").AsString) Then
                    ' A missing DName makes the filter match rows whose DName is null or empty.
                    If IsNothing(Report.FieldByName("DName").AsString) Then
                        ' Single quotes are doubled to stay inside the SQL literal, so A'B becomes
                        ' A''B.
                        strWhere = " And HName='" & Report.FieldByName("HName").AsString.Replace("'", "''") & "' And Isnull(DName,'')='' "
                    Else
                        strWhere = " And HName='" & Report.FieldByName("HName").AsString.Replace("'", "''") & "' And DName='" & Report.FieldByName("DName").AsString.Replace("'", "''") & "' "
                    End If
                    strHWhere = " And HName='" & Report.FieldByName("HName").AsString.Replace("'", "''") & "' "
                End If
            ElseIf GroupKindStr.IndexOf("HName") >= 0 Then
                If Not IsNothing(Report.FieldByName("HName").AsString) Then
                    strWhere = " And HName='" & Report.FieldByName("HName").AsString.Replace("'", "''") & "' "
                    strHWhere = " And HName='" & Report.FieldByName("HName").AsString.Replace("'", "''") & "' "
                End If
            ElseIf GroupKindStr.IndexOf("SendMan") >= 0 Then
                If Not IsNothing(Report.FieldByName("SendMan").AsString) Then
                    strWhere = " And SendMan='" & Report.FieldByName("SendMan").AsString.Replace("'", "''") & "' "
                End If
            ElseIf GroupKindStr.IndexOf("Area") >= 0 Then
                If Not IsNothing(Report.FieldByName("Area").AsString) Then
                    strWhere = " And Area='" & Report.FieldByName("Area").AsString.Replace("'", "''") & "' "
                End If
            End If

            ' Without a grouping value there is nothing to filter by, so no summary is calculated.
            If strWhere = "" Then
                Exit Sub
            End If

            ' Removing from the shared list lasts for the rest of this form's life. Remove does
            ' nothing when the entry is absent.
            TableNameLst.Remove("binmaterial")
            If TableNameLst.IndexOf("mechanic") < 0 Then
                Exit Sub
            End If

            ' The "Sub" test comes first and also matches HospitalSubField. Count fields get no
            ' hospital filter, and TotalProductField and TotalKindField go to
            ' calculateProductSummary.
            For i As Integer = 0 To FieldLst.Count - 1
                If FieldLst(i).ToString().IndexOf("Sub") > -1 Then
                    calculateSubOrCountSummary(CStr(FieldLst(i)), strWhere, strHWhere)
                ElseIf FieldLst(i).ToString().IndexOf("Count") > -1 Then
                    calculateSubOrCountSummary(CStr(FieldLst(i)), strWhere, "")
                Else
                    calculateProductSummary(CStr(FieldLst(i)), strWhere, "")
                End If
            Next
        End If
    End Sub

End Class
