Imports ZedGraph

'统计图：DT 的每一行一条曲线（名称取 strValue 中同序号的项），横轴为各数值列；intKind=6 为折线图，其余为柱状图
Public Class frmNewChart
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The caller sets these public fields before showing the form, and Load reads them once.
    ''' </summary>
    Public DT As DataTable
    Public SelectCase As String = ""
    Public intKind As Integer = 0
    Public strCurve As String = ""
    Public strValue As New ArrayList
    Public strXContent As String = ""
    Public strYContent As String = ""
    Friend WithEvents ZGChart As ZedGraph.ZedGraphControl

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.ZGChart = New ZedGraph.ZedGraphControl
        Me.SuspendLayout()
        Me.ZGChart.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ZGChart.Name = "ZGChart"
        Me.ClientSize = New System.Drawing.Size(800, 520)
        Me.Controls.Add(Me.ZGChart)
        Me.Name = "frmNewChart"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "统计图"
        Me.ResumeLayout(False)
    End Sub

    Private Sub frmNewChart_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Without a table the chart is left empty.
            If DT Is Nothing Then Exit Sub
            Dim myPane As GraphPane = ZGChart.GraphPane
            myPane.Title.Text = strCurve & IIf(SelectCase = "", "", "（按" & SelectCase & "）")
            myPane.XAxis.Title.Text = strXContent
            myPane.YAxis.Title.Text = strYContent
            Dim lstCol As New List(Of DataColumn)
            For Each col As DataColumn In DT.Columns
                ' Only columns whose type code lies between SByte and Decimal (the integer,
                ' floating and decimal types) become X categories; text and date columns are
                ' skipped.
                If Type.GetTypeCode(col.DataType) >= TypeCode.SByte And Type.GetTypeCode(col.DataType) <= TypeCode.Decimal Then lstCol.Add(col)
            Next
            Dim strLabel(lstCol.Count - 1) As String
            For j As Integer = 0 To lstCol.Count - 1
                strLabel(j) = lstCol(j).ColumnName
            Next
            Dim colors() As Color = {Color.Blue, Color.Red, Color.Green, Color.Orange, Color.Purple, Color.Brown, Color.Teal}
            ' The curve count is capped by both the row count and strValue, so surplus rows or
            ' names are ignored.
            For i As Integer = 0 To Math.Min(DT.Rows.Count, strValue.Count) - 1
                Dim dleY(lstCol.Count - 1) As Double
                For j As Integer = 0 To lstCol.Count - 1
                    ' DBNull cells stay at 0 in the Y array.
                    If Not IsDBNull(DT.Rows(i)(lstCol(j))) Then dleY(j) = CDbl(DT.Rows(i)(lstCol(j)))
                Next
                If intKind = 6 Then
                    ' Colours cycle through the seven entries, so the eighth curve is blue again.
                    myPane.AddCurve(strValue(i) & "", Nothing, dleY, colors(i Mod colors.Length), SymbolType.Circle)
                Else
                    myPane.AddBar(strValue(i) & "", Nothing, dleY, colors(i Mod colors.Length))
                End If
            Next
            ' X values are passed as Nothing, so each point takes the column name at the same
            ' index as its label on a text axis.
            myPane.XAxis.Type = AxisType.Text
            myPane.XAxis.Scale.TextLabels = strLabel
            ' Recalculates the axis scales after all curves have been added.
            ZGChart.AxisChange()
        Catch ex As Exception
            MsgBox(ex.Message)
            WriteErrLogFile("frmNewChart", "frmNewChart_Load", ex.Message)
        End Try
    End Sub
End Class
