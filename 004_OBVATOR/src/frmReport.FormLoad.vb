Partial Public Class frmReport
    Inherits System.Windows.Forms.Form

    '按打印模版 PanelID 生成报表（纸张、表头、表内容、表尾），数据取自 PublicWhere 所限的订单，在预览中显示
    Private Sub frmReport_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Order matters here. The record handler is attached and the paper settings applied
            ' before the header, content and tail are built, and columns are merged before the
            ' report goes to the viewer and starts.
            InitityContent()
            AddHandler Report.BeforePostRecord, AddressOf Report_BeforePostRecord
            getTablePrintSet(PanelID)
            GetTableTitle(PanelID)
            GetTableContent(PanelID)
            GetTableTail(PanelID)
            MergerColumns()
            AxGRPrintViewer1.Report = Report
            AxGRPrintViewer1.Start()
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmReport", "frmReport_Load", Err.Description)
        End Try
    End Sub
End Class
