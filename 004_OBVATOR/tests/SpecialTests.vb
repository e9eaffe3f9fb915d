Imports System.Drawing.Printing
Imports System.Reflection

''' <summary>
''' 订单流程 (frmSpecial): the orders found, printed from the grid.
''' </summary>
<Collection("OBVATOR")>
Public Class SpecialTests
    Private ReadOnly fx As ObvatorFixture
    Private ReadOnly sfx As String = Guid.NewGuid().ToString("N").Substring(0, 6)

    Public Sub New(ByVal fx As ObvatorFixture)
        Me.fx = fx
    End Sub

    ''' <summary>Runs body; each print preview it shows is closed (on every tick, as Mono may drop a close that comes while
    ''' the preview still loads) and the table its PrintDataTable prints (the dtPrint of its document's PrintPage
    ''' handler) returned.</summary>
    Private Shared Function Printed(ByVal body As Action) As DataTable
        Const flags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance
        Dim table As DataTable = Nothing
        Using tmr As New Timer With {.Interval = 100}
            AddHandler tmr.Tick, Sub()
                                     For Each p As PrintPreviewDialog In Application.OpenForms.OfType(Of PrintPreviewDialog)().Where(Function(x) x.Visible).ToArray()
                                         Dim handler As [Delegate] = CType(GetType(PrintDocument).GetField("PrintPage", flags).GetValue(p.Document), [Delegate])
                                         table = CType(handler.Target.GetType().GetField("dtPrint", flags).GetValue(handler.Target), DataTable)
                                         p.Close()
                                     Next
                                 End Sub
            tmr.Start()
            body()
        End Using
        Return table
    End Function

    <Fact>
    Public Sub Special_PrintAfterASearch_PrintsTheOrdersOfTheGrid()
        Dim day As Date = Today.AddDays(-137)
        Dim mid As Integer = fx.Id("insert into Mechanic (FactureNo,HName,DName,PName,AcceptDate,DeliverDate,Finished,NeedSend,TryState,IsCancel,Sub) " &
                                   "values (@p0,@p1,'医生','患者',@p2,@p2,0,0,0,0,100)", "SP1" & sfx, "流程打印医院" & sfx, day)
        fx.Query("insert into MDetail (MID,ToothKind,TPosition,Color,Price) values (@p0,'烤瓷冠',11,'A2',100)", mid)
        fx.Main.mnuProcedureSearch.PerformClick()
        Dim f As frmSpecial = g_frmSpecial
        f.cboTimeKind.SelectedIndex = 0
        f.dtpStart.Value = day
        f.dtpEnd.Value = day
        Dim table As DataTable
        Using dlg As New Dialogs()
            f.btnSearch.PerformClick()
            '打印 is hidden by the designer, so its click is raised
            table = Printed(Sub() Raise(f.btnPrint, "OnClick", EventArgs.Empty))
        End Using
        f.Close()
        Assert.Equal({"订单号", "产品名称", "数量"}, table.Columns.Cast(Of DataColumn)().Take(3).Select(Function(c) c.ColumnName).ToArray())
        Assert.Contains({"SP1" & sfx, "烤瓷冠", "1"}, table.Rows.Cast(Of DataRow)().Select(Function(r) {r(0) & "", r(1) & "", r(2) & ""}))
    End Sub
End Class
