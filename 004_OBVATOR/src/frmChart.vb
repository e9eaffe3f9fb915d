' Shows one chart on a ZedGraph control that fills the form, and intKind picks which chart. The
' caller sets the public fields before the form loads: titles, bar arrays with their item labels,
' series names, pie name and count lists, pie totals and line point lists. Load then pads the pie
' count lists, calls one builder for the chosen kind, sizes the control and maximizes the window.
' The bar and line builders draw into the control's single GraphPane, while the pie builders clear
' the MasterPane and add new panes. Each builder ends with AxisChange so the scales fit the data
' just added, and Resize keeps the control sized to the window.
Imports System.Drawing.Drawing2D
Imports ZedGraph.ZedGraphControl
Imports System.Drawing.Imaging
Imports System.Drawing.Printing
Imports ZedGraph

Public Class frmChart

    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Title of the single pane for the bar and line kinds; the pie kinds set their own pane titles
    ''' instead.
    ''' </summary>
    Public strContent As String
    ''' <summary>
    ''' Y axis title for the bar and line kinds; kind 5 uses it as the title of its first pie pane.
    ''' </summary>
    Public strYContent As String
    ''' <summary>
    ''' X axis title for the bar and line kinds; kind 5 uses it as the title of its second pie pane.
    ''' </summary>
    Public strXContent As String
    ''' <summary>
    ''' Heights of the first bar series, matched by index to strItemName: heights {3, 5} with names
    ''' {"A", "B"} draw 3 over "A" and 5 over "B".
    ''' </summary>
    Public dleYValue As Double()
    ''' <summary>
    ''' dleYValue1 through dleYValue4 are extra bar series; kind 2 reads all four, and kind 4 reads
    ''' only dleYValue1 and dleYValue2.
    ''' </summary>
    Public dleYValue1 As Double()
    Public dleYValue2 As Double()
    Public dleYValue3 As Double()
    Public dleYValue4 As Double()
    ''' <summary>
    ''' Text labels for the X axis, one per bar position, shared by every bar series in the pane.
    ''' </summary>
    Public strItemName As String()
    ''' <summary>
    ''' Legend label for dleYValue; strCurve1 to strCurve4 label dleYValue1 to dleYValue4 in the
    ''' same way.
    ''' </summary>
    Public strCurve As String
    Public strCurve1 As String
    Public strCurve2 As String
    Public strCurve3 As String
    Public strCurve4 As String
    ''' <summary>
    ''' Chooses the chart in Load: 1 one bar series, 2 five bar series, 3 four pies, 4 three bar
    ''' series, 5 two pies, 6 a line; any other value leaves the default empty pane.
    ''' </summary>
    Public intKind As Integer

    ''' <summary>
    ''' Slice i of a count-list pie takes colors(i), so the ten entries match the ten slices read
    ''' from each list.
    ''' </summary>
    Private colors() As Color = {Color.Red, Color.Blue, Color.Green, Color.Yellow, Color.Navy, Color.Purple, Color.LimeGreen, Color.SandyBrown, Color.Black, Color.Gray}
    ''' <summary>
    ''' intReM and intReR are the two slices of the third pie in kind 3; each is drawn as its share
    ''' of their sum.
    ''' </summary>
    Public intReM As Double
    Public intReR As Double
    ''' <summary>
    ''' listName1(i) labels the slice whose size is listCount1(i); listName2 and listCount2 pair up
    ''' the same way for the second pie.
    ''' </summary>
    Public listName1 As New ArrayList
    Public listCount1 As New ArrayList
    Public listName2 As New ArrayList
    Public listCount2 As New ArrayList
    ''' <summary>
    ''' intFir and intRe are the two slices of the fourth pie in kind 3. For example, 80 and 20 give
    ''' slices of 80% and 20%.
    ''' </summary>
    Public intFir As Double
    Public intRe As Double
    '----------------------点不规则情况下
    Public Structure sXY
        Dim intX As Integer
        Dim intY As Integer
    End Structure

#Region " Windows 窗体设计器生成的代码 "

    Public Sub New()
        MyBase.New()

        '该调用是 Windows 窗体设计器所必需的。
        InitializeComponent()

        '在 InitializeComponent() 调用之后添加任何初始化

    End Sub

#End Region
    ''' <summary>
    ''' Points for the kind 6 line: listWX holds the X values, read as ZedGraph dates, and listWY
    ''' holds the Y values at the same indexes.
    ''' </summary>
    Public listWX As New ArrayList
    Public listWY As New ArrayList
    ''' <summary>
    ''' Reads the public fields, so the caller must set them before the form is first shown.
    ''' </summary>
    Private Sub frmChart_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' The pie charts read ten counts of each list: a shorter list is padded with zero counts,
            ' as frmOperation's FillPie pads the lists it fills.
            Do While listCount1.Count < 10
                listCount1.Add(0)
            Loop
            Do While listCount2.Count < 10
                listCount2.Add(0)
            Loop
            ' Each builder changes ZGChart directly; only one runs per load.
            If intKind = 1 Then
                Me.CreateChart(ZGChart)
            ElseIf intKind = 2 Then
                Me.CreateMoreChart(ZGChart)
            ElseIf intKind = 3 Then
                Me.CreateFourPieChart(ZGChart)
            ElseIf intKind = 4 Then
                Me.CreateTwoChart(ZGChart)
            ElseIf intKind = 5 Then
                Me.CreateTwoPieChart(ZGChart)
            ElseIf intKind = 6 Then
                Me.CreateWGraph(ZGChart)
            Else
            End If
            ' Sizes the control before the window is maximized; the resize caused by maximizing
            ' calls SetSize again for the final size.
            SetSize()
            Me.WindowState = FormWindowState.Maximized
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Draws listWX against listWY as one line on a date X axis, with the area under the line
    ''' filled.
    ''' </summary>
    Private Sub CreateWGraph(ByVal zgc As ZedGraphControl)
        Dim myPane As GraphPane = zgc.GraphPane
        myPane.Title.Text = strContent
        myPane.XAxis.Title.Text = strXContent
        myPane.YAxis.Title.Text = strYContent
        Dim mylist As PointPairList = New PointPairList
        ' Both arrays take their length from listWX, so listWY needs at least as many entries. An
        ' empty listWX gives empty arrays and a curve with no points.
        Dim dlex(listWX.Count - 1) As Double
        Dim dley(listWX.Count - 1) As Double
        For i As Integer = 0 To listWX.Count - 1
            ' CDbl converts each boxed entry; an entry that can't become a Double throws here and
            ' stops the build.
            dlex(i) = CDbl(listWX(i))
            dley(i) = CDbl(listWY(i))
        Next
        ' Adding the curve copies the coordinates out of the two arrays as points, with a circle
        ' symbol at each one.
        Dim myCurve As LineItem = myPane.AddCurve("产量", dlex, dley, Color.Blue, SymbolType.Circle)
        myCurve.Line.Width = 5
        ' Fills the area between the line and the axis with a white-to-red gradient at 45 degrees.
        myCurve.Line.Fill = New Fill(Color.White, Color.Red, 45.0F)
        myCurve.Symbol.Fill = New Fill(Color.White)
        myPane.Chart.Fill = New Fill(Color.White, Color.LightGoldenrodYellow, 45.0F)
        ' Date axis: each X value is read as a ZedGraph date number, and its tick labels show
        ' calendar dates.
        myPane.XAxis.Type = AxisType.Date
        ' Turns the date labels vertical; with overlap prevention off, every label is drawn even
        ' when they crowd together.
        myPane.XAxis.Scale.FontSpec.Angle = -90
        myPane.XAxis.Scale.IsPreventLabelOverlap = False
        myPane.Fill = New Fill(Color.White, Color.FromArgb(0, 220, 255), 45.0F)
        zgc.AxisChange()
    End Sub
    ''' <summary>
    ''' Draws dleYValue as one bar series, with each bar labelled on the text axis by the
    ''' strItemName entry at the same index.
    ''' </summary>
    Private Sub CreateChart(ByVal zgc As ZedGraphControl)
        Dim myPane As GraphPane = zgc.GraphPane
        myPane.Title.Text = strContent
        myPane.XAxis.Title.Text = strXContent
        myPane.YAxis.Title.Text = strYContent
        ' With Nothing as the X values, the bars take ordinal positions 1, 2, 3 and so on, which
        ' the text axis maps to strItemName entries 0, 1, 2.
        Dim myCurve As BarItem = myPane.AddBar(strCurve, Nothing, dleYValue, Color.Red)
        ' A three-colour fill blends red into white and back to red, so each bar looks lighter in
        ' the middle.
        myCurve.Bar.Fill = New Fill(Color.Red, Color.White, Color.Red)
        ' Puts the tick marks between labels, so each label sits centred under its bar.
        myPane.XAxis.MajorTic.IsBetweenLabels = True
        myPane.XAxis.Scale.TextLabels = strItemName
        myPane.XAxis.Type = AxisType.Text
        myPane.XAxis.Scale.FontSpec.Size = 8
        myPane.XAxis.Scale.FontSpec.Angle = -90
        myPane.XAxis.Scale.IsPreventLabelOverlap = False
        ' The chart area gets a 90 degree gradient from white to pale yellow, and the pane outside
        ' it gets a flat near-white.
        myPane.Chart.Fill = New Fill(Color.White, Color.FromArgb(250, 255, 177), 90)
        myPane.Fill = New Fill(Color.FromArgb(250, 250, 255))
        ' Rescales the axes to the bars just added; without this the scale would not fit the new
        ' data.
        ZGChart.AxisChange()
    End Sub

    ''' <summary>
    ''' Draws five bar series side by side at each X position; all five arrays are read, and each
    ''' should line up with strItemName.
    ''' </summary>
    Private Sub CreateMoreChart(ByVal zgc As ZedGraphControl)
        Dim myPane As GraphPane = zgc.GraphPane
        myPane.Title.Text = strContent
        myPane.XAxis.Title.Text = strXContent
        myPane.YAxis.Title.Text = strYContent
        Dim myCurve As BarItem = myPane.AddBar(strCurve, Nothing, dleYValue, Color.Green)
        myCurve.Bar.Fill = New Fill(Color.Green, Color.White, Color.Green)
        myCurve = myPane.AddBar(strCurve1, Nothing, dleYValue1, Color.Blue)
        myCurve.Bar.Fill = New Fill(Color.Blue, Color.White, Color.Blue)
        myCurve = myPane.AddBar(strCurve2, Nothing, dleYValue2, Color.Red)
        myCurve.Bar.Fill = New Fill(Color.Red, Color.White, Color.Red)
        myCurve = myPane.AddBar(strCurve3, Nothing, dleYValue3, Color.Yellow)
        myCurve.Bar.Fill = New Fill(Color.Yellow, Color.White, Color.Yellow)
        myCurve = myPane.AddBar(strCurve4, Nothing, dleYValue4, Color.Black)
        myCurve.Bar.Fill = New Fill(Color.Black, Color.White, Color.Black)
        myPane.XAxis.MajorTic.IsBetweenLabels = True
        myPane.XAxis.Scale.TextLabels = strItemName
        myPane.XAxis.Type = AxisType.Text
        myPane.XAxis.Scale.FontSpec.Size = 8
        myPane.XAxis.Scale.FontSpec.Angle = -90
        myPane.XAxis.Scale.IsPreventLabelOverlap = False
        myPane.Chart.Fill = New Fill(Color.White, Color.FromArgb(250, 255, 177), 90)
        myPane.Fill = New Fill(Color.FromArgb(250, 250, 255))
        ZGChart.AxisChange()
    End Sub
    ''' <summary>
    ''' Draws three bar series from dleYValue, dleYValue1 and dleYValue2 at shared positions
    ''' labelled by strItemName.
    ''' </summary>
    Private Sub CreateTwoChart(ByVal zgc As ZedGraphControl)
        Dim myPane As GraphPane = zgc.GraphPane
        myPane.Title.Text = strContent
        myPane.XAxis.Title.Text = strXContent
        myPane.YAxis.Title.Text = strYContent
        Dim myCurve As BarItem = myPane.AddBar(strCurve, Nothing, dleYValue, Color.Green)
        myCurve.Bar.Fill = New Fill(Color.Green, Color.White, Color.Green)
        myCurve = myPane.AddBar(strCurve1, Nothing, dleYValue1, Color.Blue)
        myCurve.Bar.Fill = New Fill(Color.Blue, Color.White, Color.Blue)
        myCurve = myPane.AddBar(strCurve2, Nothing, dleYValue2, Color.Red)
        myPane.XAxis.MajorTic.IsBetweenLabels = True
        myPane.XAxis.Scale.TextLabels = strItemName
        myPane.XAxis.Type = AxisType.Text
        myPane.XAxis.Scale.FontSpec.Size = 8
        myPane.XAxis.Scale.FontSpec.Angle = -90
        myPane.XAxis.Scale.IsPreventLabelOverlap = False
        myPane.Chart.Fill = New Fill(Color.White, Color.FromArgb(250, 255, 177), 90)
        myPane.Fill = New Fill(Color.FromArgb(250, 250, 255))
        ZGChart.AxisChange()
    End Sub
    ''' <summary>
    ''' Replaces the master pane's contents with four pie panes: the two count lists, then the
    ''' intReM and intReR pair, then the intFir and intRe pair.
    ''' </summary>
    Private Sub CreateFourPieChart(ByVal zgc As ZedGraphControl)
        Dim myMaster As MasterPane
        myMaster = zgc.MasterPane
        ' Removes the control's default pane, so only the panes added below are shown.
        myMaster.PaneList.Clear()
        myMaster.Fill = New Fill(Color.White, Color.MediumSlateBlue, 45.0F)
        myMaster.Margin.All = 1
        myMaster.InnerPaneGap = 1
        Dim pane1 As GraphPane = New GraphPane
        Dim pie As PieItem
        pane1.Title.Text = "订单量分析"
        pane1.Fill = New Fill(Color.Cornsilk)
        pane1.Chart.Fill = New Fill(Color.Cornsilk)
        pane1.Legend.Position = LegendPos.Right
        ' Places the legend at the top left of the pane's scale space, on the right of the pie.
        pane1.Legend.Location = New Location(0, 0, CoordType.AxisXYScale, AlignH.Left, AlignV.Top)
        pane1.Legend.FontSpec.Size = 12

        ' Slices are added in list order and stop at the first zero count, so counts 5, 0, 3 give
        ' only one slice. Load has padded each list to ten entries.
        If listCount1(0) = 0 Then
            GoTo BB
        Else
            ' Each slice blends from its colour to white at 45 degrees, with zero displacement so
            ' it stays flush with the other slices.
            pie = pane1.AddPieSlice(listCount1(0), Me.colors(0), Color.White, 45.0F, 0, listName1(0))
        End If
        If listCount1(1) = 0 Then
            GoTo BB
        Else
            pie = pane1.AddPieSlice(listCount1(1), Me.colors(1), Color.White, 45.0F, 0, listName1(1))
        End If
        If listCount1(2) = 0 Then
            GoTo BB
        Else
            pie = pane1.AddPieSlice(listCount1(2), Me.colors(2), Color.White, 45.0F, 0, listName1(2))
        End If
        If listCount1(3) = 0 Then
            GoTo BB
        Else
            pie = pane1.AddPieSlice(listCount1(3), Me.colors(3), Color.White, 45.0F, 0, listName1(3))
        End If
        If listCount1(4) = 0 Then
            GoTo BB
        Else
            pie = pane1.AddPieSlice(listCount1(4), Me.colors(4), Color.White, 45.0F, 0, listName1(4))
        End If
        If listCount1(5) = 0 Then
            GoTo BB
        Else
            pie = pane1.AddPieSlice(listCount1(5), Me.colors(5), Color.White, 45.0F, 0, listName1(5))
        End If
        If listCount1(6) = 0 Then
            GoTo BB
        Else
            pie = pane1.AddPieSlice(listCount1(6), Me.colors(6), Color.White, 45.0F, 0, listName1(6))
        End If
        If listCount1(7) = 0 Then
            GoTo BB
        Else
            pie = pane1.AddPieSlice(listCount1(7), Me.colors(7), Color.White, 45.0F, 0, listName1(7))
        End If
        If listCount1(8) = 0 Then
            GoTo BB
        Else
            pie = pane1.AddPieSlice(listCount1(8), Me.colors(8), Color.White, 45.0F, 0, listName1(8))
        End If
        If listCount1(9) = 0 Then
            GoTo BB
        Else
            pie = pane1.AddPieSlice(listCount1(9), Me.colors(9), Color.White, 45.0F, 0, listName1(9))
        End If
' Every early exit from the slice checks above lands here, so the pane is added even when it has
' no slices.
BB:
        myMaster.Add(pane1)
        Dim pane2 As GraphPane = New GraphPane
        pane2.Title.Text = "返工量分析"
        pane2.Fill = New Fill(Color.Cornsilk)
        pane2.Chart.Fill = New Fill(Color.Cornsilk)
        pane2.Legend.Position = LegendPos.Right
        pane2.Legend.Location = New Location(0, 0, CoordType.AxisXYScale, AlignH.Left, AlignV.Top)
        pane2.Legend.FontSpec.Size = 12

        ' Same first-zero rule as for listCount1. listName2 is not padded, so it needs an entry
        ' for each leading non-zero count.
        If listCount2(0) = 0 Then
            GoTo BB1
        Else
            pie = pane2.AddPieSlice(listCount2(0), Me.colors(0), Color.White, 45.0F, 0, listName2(0))
        End If
        If listCount2(1) = 0 Then
            GoTo BB1
        Else
            pie = pane2.AddPieSlice(listCount2(1), Me.colors(1), Color.White, 45.0F, 0, listName2(1))
        End If
        If listCount2(2) = 0 Then
            GoTo BB1
        Else
            pie = pane2.AddPieSlice(listCount2(2), Me.colors(2), Color.White, 45.0F, 0, listName2(2))
        End If
        If listCount2(3) = 0 Then
            GoTo BB1
        Else
            pie = pane2.AddPieSlice(listCount2(3), Me.colors(3), Color.White, 45.0F, 0, listName2(3))
        End If
        If listCount2(4) = 0 Then
            GoTo BB1
        Else
            pie = pane2.AddPieSlice(listCount2(4), Me.colors(4), Color.White, 45.0F, 0, listName2(4))
        End If
        If listCount2(5) = 0 Then
            GoTo BB1
        Else
            pie = pane2.AddPieSlice(listCount2(5), Me.colors(5), Color.White, 45.0F, 0, listName2(5))
        End If
        If listCount2(6) = 0 Then
            GoTo BB1
        Else
            pie = pane2.AddPieSlice(listCount2(6), Me.colors(6), Color.White, 45.0F, 0, listName2(6))
        End If
        If listCount2(7) = 0 Then
            GoTo BB1
        Else
            pie = pane2.AddPieSlice(listCount2(7), Me.colors(7), Color.White, 45.0F, 0, listName2(7))
        End If
        If listCount2(8) = 0 Then
            GoTo BB1
        Else
            pie = pane2.AddPieSlice(listCount2(8), Me.colors(8), Color.White, 45.0F, 0, listName2(8))
        End If
        If listCount2(9) = 0 Then
            GoTo BB1
        Else
            pie = pane2.AddPieSlice(listCount2(9), Me.colors(9), Color.White, 45.0F, 0, listName2(9))
        End If
BB1:
        myMaster.Add(pane2)

        Dim pane3 As GraphPane = New GraphPane
        pane3.Title.Text = "返工内容分析"
        pane3.Fill = New Fill(Color.Cornsilk)
        pane3.Chart.Fill = New Fill(Color.Cornsilk)
        pane3.Legend.Position = LegendPos.Right
        pane3.Legend.Location = New Location(0, 0, CoordType.AxisXYScale, AlignH.Left, AlignV.Top)
        pane3.Legend.FontSpec.Size = 12

        ' These two slices are always added, even when zero, unlike the count-list panes above.
        pie = pane3.AddPieSlice(intReM, Me.colors(0), Color.White, 45.0F, 0, "返修")
        pie = pane3.AddPieSlice(intReR, Me.colors(1), Color.White, 45.0F, 0, "重做")
        myMaster.Add(pane3)

        Dim pane4 As GraphPane = New GraphPane
        pane4.Title.Text = "返工率分析"
        pane4.Fill = New Fill(Color.Cornsilk)
        pane4.Chart.Fill = New Fill(Color.Cornsilk)
        pane4.Legend.Position = LegendPos.Right
        pane4.Legend.Location = New Location(0, 0, CoordType.AxisXYScale, AlignH.Left, AlignV.Top)
        pane4.Legend.FontSpec.Size = 12

        ' Uses colours 5 and 6, so this pane looks different from the returned-work pane beside
        ' it, which uses colours 0 and 1.
        pie = pane4.AddPieSlice(intFir, Me.colors(5), Color.White, 45.0F, 0, "加工")
        pie = pane4.AddPieSlice(intRe, Me.colors(6), Color.White, 45.0F, 0, "返工")
        myMaster.Add(pane4)

        ' One AxisChange on the control covers every pane now in the master pane.
        zgc.AxisChange()

    End Sub
    ''' <summary>
    ''' Builds the same two pie panes as the first half of CreateFourPieChart. Here the pane titles
    ''' come from strYContent and strXContent.
    ''' </summary>
    Private Sub CreateTwoPieChart(ByVal zgc As ZedGraphControl)
        Dim myMaster As MasterPane
        myMaster = zgc.MasterPane
        ' Clears the panes first, so a second build would not stack new panes on top of the old
        ' ones.
        myMaster.PaneList.Clear()
        myMaster.Fill = New Fill(Color.White, Color.MediumSlateBlue, 45.0F)
        myMaster.Margin.All = 1
        myMaster.InnerPaneGap = 1
        Dim pane1 As GraphPane = New GraphPane
        Dim pie As PieItem
        pane1.Title.Text = strYContent
        pane1.Fill = New Fill(Color.Cornsilk)
        pane1.Chart.Fill = New Fill(Color.Cornsilk)
        pane1.Legend.Position = LegendPos.Right
        pane1.Legend.Location = New Location(0, 0, CoordType.AxisXYScale, AlignH.Left, AlignV.Top)
        pane1.Legend.FontSpec.Size = 12

        ' Same rule as in CreateFourPieChart: slices stop at the first zero count.
        If listCount1(0) = 0 Then
            GoTo BB
        Else
            pie = pane1.AddPieSlice(listCount1(0), Me.colors(0), Color.White, 45.0F, 0, listName1(0))
        End If
        If listCount1(1) = 0 Then
            GoTo BB
        Else
            pie = pane1.AddPieSlice(listCount1(1), Me.colors(1), Color.White, 45.0F, 0, listName1(1))
        End If
        If listCount1(2) = 0 Then
            GoTo BB
        Else
            pie = pane1.AddPieSlice(listCount1(2), Me.colors(2), Color.White, 45.0F, 0, listName1(2))
        End If
        If listCount1(3) = 0 Then
            GoTo BB
        Else
            pie = pane1.AddPieSlice(listCount1(3), Me.colors(3), Color.White, 45.0F, 0, listName1(3))
        End If
        If listCount1(4) = 0 Then
            GoTo BB
        Else
            pie = pane1.AddPieSlice(listCount1(4), Me.colors(4), Color.White, 45.0F, 0, listName1(4))
        End If
        If listCount1(5) = 0 Then
            GoTo BB
        Else
            pie = pane1.AddPieSlice(listCount1(5), Me.colors(5), Color.White, 45.0F, 0, listName1(5))
        End If
        If listCount1(6) = 0 Then
            GoTo BB
        Else
            pie = pane1.AddPieSlice(listCount1(6), Me.colors(6), Color.White, 45.0F, 0, listName1(6))
        End If
        If listCount1(7) = 0 Then
            GoTo BB
        Else
            pie = pane1.AddPieSlice(listCount1(7), Me.colors(7), Color.White, 45.0F, 0, listName1(7))
        End If
        If listCount1(8) = 0 Then
            GoTo BB
        Else
            pie = pane1.AddPieSlice(listCount1(8), Me.colors(8), Color.White, 45.0F, 0, listName1(8))
        End If
        If listCount1(9) = 0 Then
            GoTo BB
        Else
            pie = pane1.AddPieSlice(listCount1(9), Me.colors(9), Color.White, 45.0F, 0, listName1(9))
        End If
BB:
        ' Reached either after all ten slices or at the first zero count, so the first pane is
        ' always added.
        myMaster.Add(pane1)
        Dim pane2 As GraphPane = New GraphPane
        pane2.Title.Text = strXContent
        pane2.Fill = New Fill(Color.Cornsilk)
        pane2.Chart.Fill = New Fill(Color.Cornsilk)
        pane2.Legend.Position = LegendPos.Right
        pane2.Legend.Location = New Location(0, 0, CoordType.AxisXYScale, AlignH.Left, AlignV.Top)
        pane2.Legend.FontSpec.Size = 12

        ' Reads the padded listCount2 in the same way; listName2 is indexed only where the count
        ' is non-zero.
        If listCount2(0) = 0 Then
            GoTo BB1
        Else
            pie = pane2.AddPieSlice(listCount2(0), Me.colors(0), Color.White, 45.0F, 0, listName2(0))
        End If
        If listCount2(1) = 0 Then
            GoTo BB1
        Else
            pie = pane2.AddPieSlice(listCount2(1), Me.colors(1), Color.White, 45.0F, 0, listName2(1))
        End If
        If listCount2(2) = 0 Then
            GoTo BB1
        Else
            pie = pane2.AddPieSlice(listCount2(2), Me.colors(2), Color.White, 45.0F, 0, listName2(2))
        End If
        If listCount2(3) = 0 Then
            GoTo BB1
        Else
            pie = pane2.AddPieSlice(listCount2(3), Me.colors(3), Color.White, 45.0F, 0, listName2(3))
        End If
        If listCount2(4) = 0 Then
            GoTo BB1
        Else
            pie = pane2.AddPieSlice(listCount2(4), Me.colors(4), Color.White, 45.0F, 0, listName2(4))
        End If
        If listCount2(5) = 0 Then
            GoTo BB1
        Else
            pie = pane2.AddPieSlice(listCount2(5), Me.colors(5), Color.White, 45.0F, 0, listName2(5))
        End If
        If listCount2(6) = 0 Then
            GoTo BB1
        Else
            pie = pane2.AddPieSlice(listCount2(6), Me.colors(6), Color.White, 45.0F, 0, listName2(6))
        End If
        If listCount2(7) = 0 Then
            GoTo BB1
        Else
            pie = pane2.AddPieSlice(listCount2(7), Me.colors(7), Color.White, 45.0F, 0, listName2(7))
        End If
        If listCount2(8) = 0 Then
            GoTo BB1
        Else
            pie = pane2.AddPieSlice(listCount2(8), Me.colors(8), Color.White, 45.0F, 0, listName2(8))
        End If
        If listCount2(9) = 0 Then
            GoTo BB1
        Else
            pie = pane2.AddPieSlice(listCount2(9), Me.colors(9), Color.White, 45.0F, 0, listName2(9))
        End If
BB1:
        myMaster.Add(pane2)
        ' Rescales both pie panes after they are added.
        zgc.AxisChange()

    End Sub
    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Keeps a 10-pixel margin on each side. For example, a client area of 800 by 600 gives a
    ''' control of 780 by 580 placed at (10, 10).
    ''' </summary>
    Private Sub SetSize()
        ZGChart.Location = New Point(10, 10)
        ' Leave a small margin around the outside of the control  
        Me.ZGChart.Size = New Size(Me.ClientRectangle.Width - 20, Me.ClientRectangle.Height - 20)
    End Sub
    ''' <summary>
    ''' Sizes the chart again on every window resize, including the one caused by maximizing in
    ''' Load.
    ''' </summary>
    Private Sub frmChart_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        SetSize()
    End Sub
End Class
