''' <summary>
''' 业务量合算 frmOperation, opened from the main window: its product tree, and the customer/tooth-kind statistics
''' (对比分析) over the test's own hospitals and orders, read from its grid.
''' </summary>
<Collection("OBVATOR")>
Public Class OperationStatsTests
    Private ReadOnly fx As ObvatorFixture
    Private ReadOnly sfx As String = Guid.NewGuid().ToString("N").Substring(0, 6)
    Private ReadOnly day As Date = Today.AddDays(-90)

    Public Sub New(ByVal fx As ObvatorFixture)
        Me.fx = fx
    End Sub

#Region "helpers"
    ''' <summary>A hospital of the customer tree (an area of its own); returns its name.</summary>
    Private Function NewHospital(ByVal name As String) As String
        fx.Query("insert into Hospital (Name,Area,IsVip,IsExist) values (@p0,@p1,0,0)", name & sfx, "对比地区" & sfx)
        Return name & sfx
    End Function

    ''' <summary>An order of hname accepted on the test's day, with its Finished and ReDoKind: teeth of product at 100 each.</summary>
    Private Sub NewOrder(ByVal hname As String, ByVal product As String, ByVal teeth As Integer,
                         Optional ByVal finished As Integer = 0, Optional ByVal redoKind As Object = Nothing)
        Dim mid As Integer = fx.Id("insert into Mechanic (FactureNo,HName,AcceptDate,Finished,ReDoKind,TryState,IsCancel,IsFree,IsPersonal) " &
                                   "values (@p0,@p1,@p2,@p3,@p4,0,0,0,0)", "OS" & sfx, hname, day, finished, If(redoKind, DBNull.Value))
        For pos As Integer = 11 To 10 + teeth
            fx.Query("insert into MDetail (MID,ToothKind,TPosition,Price) values (@p0,@p1,@p2,100)", mid, product, pos)
        Next
    End Sub

    ''' <summary>frmOperation opened from the menu, on the test's day by accept date, with the given customers checked.</summary>
    Private Function OpenForDay(ByVal ParamArray hnames() As String) As frmOperation
        fx.Main.mnuOperation.PerformClick()
        Dim f As frmOperation = g_frmOperation
        f.cboTimeKind.SelectedIndex = 0
        f.dtpStart.Value = day
        f.dtpEnd.Value = day.AddHours(23).AddMinutes(59)
        For Each hname As String In hnames
            f.tvCustom.Nodes.Find(hname, True).Single().Checked = True
        Next
        Return f
    End Function

    ''' <summary>Runs 对比分析 (its button stays hidden in the designer, so its Click is raised) with no message shown;
    ''' returns the grid's rows as "单位 金额 kind1 kind2…".</summary>
    Private Shared Function Contrast(ByVal f As frmOperation, ByVal ParamArray kinds() As String) As String()
        Using dlg As New Dialogs()
            Raise(f.cmdContrast, "OnClick", EventArgs.Empty)
            Assert.Empty(dlg.Texts)
        End Using
        Dim cell As Func(Of Object, String) = Function(v) If(IsNumeric(v), CDec(v).ToString("0.##"), v & "")
        Return f.dgwDetail.Rows.Cast(Of DataGridViewRow)().Where(Function(r) Not r.IsNewRow).
            Select(Function(r) String.Join(" ", {"单位", "金额"}.Concat(kinds).Select(Function(c) cell(r.Cells(c).Value)))).ToArray()
    End Function
#End Region

    <Fact>
    Public Sub Operation_ProductTree_ListsProductsOfNoKindUnderTheUndefinedCategory()
        Dim product As String = "无类冠" & sfx
        fx.Query("insert into Product (Name,Kind,KindID,IsInvalid) values (@p0,null,null,0)", product)
        Dim f As frmOperation = OpenForDay()
        Try
            Dim undefined As TreeNode = f.tvSB.Nodes(0).Nodes.Cast(Of TreeNode)().Single(Function(n) n.Text = "未定义大类")
            Assert.Contains(product, undefined.Nodes.Cast(Of TreeNode)().Where(Function(n) n.Text = "").
                            SelectMany(Function(n) n.Nodes.Cast(Of TreeNode)()).Select(Function(n) n.Text))
        Finally
            f.Close()
            fx.Query("delete from Product where Name=@p0", product)     'a null kind sorts first in frmDefPro's list
        End Try
    End Sub

    <Fact>
    Public Sub Operation_Contrast_ListsEachChosenCustomerUnderItsToothKinds()
        Dim crown As String = "对比冠" & sfx, bridge As String = "对比桥" & sfx
        Dim h1 As String = NewHospital("对比甲"), h2 As String = NewHospital("对比乙")
        NewOrder(h1, crown, 2)
        NewOrder(h1, bridge, 1)
        NewOrder(h2, crown, 3)
        Dim f As frmOperation = OpenForDay(h1, h2)
        Try
            Dim rows As String() = Contrast(f, crown, bridge)
            Assert.Equal({h1 & " 300 2 1", h2 & " 300 3 ", "合计： 600 5 1"}.OrderBy(Function(r) r, StringComparer.Ordinal),
                         rows.OrderBy(Function(r) r, StringComparer.Ordinal))
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub Operation_Contrast_CountsOnlyTheChosenFirstAndRedoOrders()
        Dim crown As String = "对比冠" & sfx, h As String = NewHospital("对比丙")
        NewOrder(h, crown, 1)
        NewOrder(h, crown, 2, 4, 0)             '返修
        NewOrder(h, crown, 4, 4, 1)             '重做
        Dim f As frmOperation = OpenForDay(h)
        Try
            Dim teeth As Func(Of Boolean, Boolean, String, String) =
                Function(first, redo, kind)
                    f.chkFirst.Checked = first
                    f.chkReDo.Checked = redo
                    f.cboReDoKind.Text = kind
                    Return Contrast(f, crown)(0)
                End Function
            Assert.Equal({h & " 700 7", h & " 200 2", h & " 500 5"}, {teeth(False, False, "全部"), teeth(False, True, "返修"), teeth(True, True, "重做")})
        Finally
            f.Close()
        End Try
    End Sub
End Class
