' Loads active employees into a department tree and prints a barcode of each ticked employee's
' code, with an optional department and name caption, either in a grid on A4 pages or one label
' per page. Load reads the screen DPI, draws a sample barcode and fills the tree. The preview
' button copies the ticked employees into arrEmploy, turns the millimetre settings into sizes and
' opens the preview with one of two print documents. Each PrintPage handler takes labels off the
' front of arrEmploy and sets HasMorePages while any remain. Once the list is empty it rebuilds
' it, so a later print run starts with the full list again.
Imports BarcodeLib

Public Class frmPrintEmployInfo
    ''' <summary>
    ''' Last image the encoder produced; Demo_Encodeing shows it in the preview box, and Encoding
    ''' returns it to the print handlers.
    ''' </summary>
    Dim imgCard As Image
    Dim barcodeEncoder As New Barcode
    ''' <summary>
    ''' Text of the form "X_Y", which Load splits at the underscore into DPI_X and DPI_Y.
    ''' </summary>
    Dim DPI_X_Y As String
    Dim DPI_X, DPI_Y As Integer
    Private Structure Employ
        Dim Dept As String
        Dim EmployName As String
        Dim Code As String
    End Structure
    ''' <summary>
    ''' Queue of Employ values filled by SaveCheckEmploy and drained from index 0 by the PrintPage
    ''' handlers.
    ''' </summary>
    Dim arrEmploy As New ArrayList
    ''' <summary>
    ''' Starts as CODE128 to match the "Code 128" text set in Load; cboBarCode changes it.
    ''' </summary>
    Dim barType As TYPE = TYPE.CODE128
    ''' <summary>
    ''' Barcode size in screen pixels, worked out from the millimetre inputs when the preview opens.
    ''' </summary>
    Dim int_BarCode_Height, int_BarCode_Width As Double
    Dim int_Start_X, int_Start_Y As Integer
    Dim int_Print_Height, int_Print_Width As Double
    ''' <summary>
    ''' Multiplying millimetres by 3.937 (100/25.4) gives hundredths of an inch, the default unit of
    ''' the print Graphics; 50 mm becomes about 197.
    ''' </summary>
    Dim int_Unit As Double = 3.937  'mm
    Private Sub frmPrintEmployInfo_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try
            blnfrmPrintEmployInfo = False
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information, "提示")
        End Try
    End Sub

    Private Sub frmPrintEmployInfo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            cboBarCode.Text = "Code 128"
            DPI_X_Y = ClassDPI.CDPI.DPI()
            ' For "96_96" both halves are 96; each substring is converted to Integer when it is
            ' assigned.
            DPI_X = DPI_X_Y.Substring(0, DPI_X_Y.IndexOf("_"))
            DPI_Y = DPI_X_Y.Substring(DPI_X_Y.IndexOf("_") + 1, DPI_X_Y.Length - DPI_X_Y.IndexOf("_") - 1)
            ' 0.7874 is 20/25.4 and 1.5748 is 40/25.4, so the sample box is 20 by 40 mm in pixels;
            ' at 96 DPI that gives 75.6, rounded to 76, and 151.2, rounded to 151.
            Dim intH As Integer = 0.7874015748031497 * DPI_Y       '宽度和高度是50px对应的值
            Dim intW As Integer = 1.5748031496062993 * DPI_X
            Demo_Encodeing(picView, intH, intW)
            GetEmploy()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information, "提示")
        End Try
    End Sub

    Private Sub radA4_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radA4.CheckedChanged
        Try
            ' The A4 settings panel is shown only for A4 printing; both radio buttons set it,
            ' because each one raises its own event.
            If radA4.Checked Then pnlA4.Visible = True Else pnlA4.Visible = False
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information, "提示")
        End Try
    End Sub

    Private Sub radPrintM_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radPrintM.CheckedChanged
        Try
            If radPrintM.Checked = False Then pnlA4.Visible = True Else pnlA4.Visible = False
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information, "提示")
        End Try
    End Sub

    Private Sub Demo_Encodeing(ByVal pic As PictureBox, ByVal intH As Integer, ByVal intW As Integer)
        pic.Height = intH
        pic.Width = intW
        Dim nType As TYPE = TYPE.CODE128
        If (nType = TYPE.UNSPECIFIED) Then
            Exit Sub
        End If
        barcodeEncoder.IncludeLabel = True
        barcodeEncoder.Alignment = AlignmentPositions.CENTER
        barcodeEncoder.RotateFlipType = RotateFlipType.RotateNoneFlipNone

        ' The barcode is drawn 25 px shorter than the box, which leaves room for the lbDept
        ' caption placed 21 px above the bottom edge.
        imgCard = barcodeEncoder.Encode(nType, "0012", intW, intH - 25)
        pic.Image = imgCard
        lbDept.Text = "车瓷组  张小明"
        lbDept.Top = pic.Top + pic.Height - 21
        ' Centres the caption under the box using the label's current width.
        lbDept.Left = pic.Left + (pic.Width - lbDept.Width) / 2
    End Sub

    ''' <summary>
    ''' Uses the symbology in barType; SinH is taken off the height to leave space for the caption,
    ''' 35 when a department or name is shown and 0 otherwise. If Encode throws, the calling
    ''' handler's Catch reports it.
    ''' </summary>
    Private Function Encoding(ByVal intH As Integer, ByVal intW As Integer, ByVal EmployCode As String, ByVal SinH As Integer) As Image
        barcodeEncoder.IncludeLabel = True
        barcodeEncoder.Alignment = AlignmentPositions.CENTER
        barcodeEncoder.RotateFlipType = RotateFlipType.RotateNoneFlipNone
        imgCard = barcodeEncoder.Encode(barType, EmployCode, intW, intH - SinH)
        Return imgCard
    End Function

    Private Sub GetEmploy()
        ' The ORDER BY Dept is what lets the loop below group rows. It opens a new department node
        ' only when Dept changes, so unsorted rows would repeat departments. The first row always
        ' opens a node, so rows whose Dept is empty share one node.
        Dim SQLstring As String = "SELECT isnull(Dept,'') Dept,isnull(OtherName,'') OtherName,Name FROM Employ where worked='在职' ORDER BY Dept,OtherName"
        Dim dt As New DataTable
        dt = GetDataResult(SQLstring).Tables(0)
        Dim i As Integer = 0
        ' Index of the current department node under the root; -1 means no row has been read yet.
        Dim m As Integer = -1
        Dim StrDept As String = ""
        If dt.Rows.Count > 0 Then
            ' A single root sits above all departments. Checking it checks every employee through
            ' the AfterCheck cascade.
            tvList.Nodes.Add("全部")
            For i = 0 To dt.Rows.Count - 1
                If m = -1 Or StrDept <> dt.Rows(i).Item("Dept") Then
                    Dim node As TreeNode = New TreeNode()
                    node.Text = dt.Rows(i).Item("Dept")
                    tvList.Nodes(0).Nodes.Add(node)
                    m = m + 1
                    StrDept = dt.Rows(i).Item("Dept")
                    Dim node_Two As TreeNode = New TreeNode()
                    node_Two.Text = dt.Rows(i).Item("OtherName")
                    ' The Name column rides in Tag and becomes the barcode data in
                    ' SaveCheckEmploy; the visible text is OtherName.
                    node_Two.Tag = dt.Rows(i).Item("Name")
                    tvList.Nodes(0).Nodes(m).Nodes.Add(node_Two)
                Else
                    Dim node_Two As TreeNode = New TreeNode()
                    node_Two.Text = dt.Rows(i).Item("OtherName")
                    node_Two.Tag = dt.Rows(i).Item("Name")
                    tvList.Nodes(0).Nodes(m).Nodes.Add(node_Two)
                End If
            Next
            tvList.Nodes(0).Expand()
        Else
        End If
    End Sub

    Private Sub SaveCheckEmploy()
        ' Cleared first so that repeated calls, including the ones made after printing, do not add
        ' the same employees twice.
        arrEmploy.Clear()
        ' Walks exactly three levels, root, department, employee, and reads only the employee
        ' level. A ticked department whose children are unticked adds nothing.
        For i As Integer = 0 To tvList.Nodes.Count - 1
            For j As Integer = 0 To tvList.Nodes(i).Nodes.Count - 1
                For k As Integer = 0 To tvList.Nodes(i).Nodes(j).Nodes.Count - 1
                    If tvList.Nodes(i).Nodes(j).Nodes(k).Checked = True Then
                        Dim Em As New Employ
                        ' With the box unticked, Dept stays empty and the caption drawn later is
                        ' just the two spaces between Dept and EmployName.
                        If chkDept.Checked = True Then
                            Em.Dept = tvList.Nodes(i).Nodes(j).Nodes(k).Parent.Text
                        Else
                            Em.Dept = ""
                        End If
                        If chkName.Checked = True Then
                            Em.EmployName = tvList.Nodes(i).Nodes(j).Nodes(k).Text
                        Else
                            Em.EmployName = ""
                        End If
                        Em.Code = tvList.Nodes(i).Nodes(j).Nodes(k).Tag
                        arrEmploy.Add(Em)
                    End If
                Next
            Next
        Next
    End Sub

    Private Sub btnPreView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPreView.Click
        Try
            SaveCheckEmploy()
            ' Margin of 10 print units, about 2.5 mm, before the first label.
            int_Start_X = 10
            int_Start_Y = 10
            int_Print_Height = Convert.ToDouble(nudHeight.Value) * int_Unit     '一个打印纸张的高度
            int_Print_Width = Convert.ToDouble(nudWidth.Value) * int_Unit        '一个打印纸张的宽度
            ' Millimetres to pixels at screen DPI; 20 mm at 96 DPI is 75.6, rounded when it is
            ' passed to Encoding's Integer parameters.
            int_BarCode_Height = Convert.ToDouble(nudHeight.Value) / 25.4 * DPI_Y       '一个条形码的高度，以像素为单位
            int_BarCode_Width = Convert.ToDouble(nudWidth.Value) / 25.4 * DPI_X      '一个条形码的宽度，以像素为单位
            If radA4.Checked Then
                prdview.Document = pdocA4
                prdview.ShowDialog()
            Else
                prdview.Document = pdocMachine
                prdview.ShowDialog()
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information, "提示")
        End Try
    End Sub

    Private Sub pdoc_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles pdocA4.PrintPage
        Try
            Dim graph As Graphics = e.Graphics
            Dim intRow As Integer = 0       '打印一张纸能打印多少行
            Dim strDAE As Employ
            Dim intSinW As Integer = 0      '高度差30仅针对于部门和姓名显示
            ' Rows that fit in 277 mm: n rows need n*H + (n-1)*V, so n <= (277+V)/(H+V). The
            ' result is truncated: H=20, V=10 gives 287/30 = 9.57, so 9 rows.
            intRow = Math.Floor((277 + nudV.Value) / (nudHeight.Value + nudV.Value))  '297mm为A4纸张高度,287mm为A4纸张宽度，自建A4纸张宽度为190mm
            ' Reserves 35 px of barcode height for the caption only when at least one caption part
            ' is shown.
            If (chkDept.Checked = False And chkName.Checked = False) Then
                intSinW = 0
            Else
                intSinW = 35
            End If
            ' Full-page branch. With 9 rows and 3 columns, 27 labels fit; if 30 are queued, this
            ' page prints 27 and the next call gets the remaining 3 in the else branch.
            If intRow * nudCell.Value <= arrEmploy.Count Then
                For i As Integer = 0 To intRow - 1   '纵向打印，计算打印的页数
                    For ii As Integer = 0 To nudCell.Value - 1
                        ' Labels fill the page row by row, so row i and column ii read entry
                        ' i*columns+ii.
                        strDAE = arrEmploy(i * nudCell.Value + ii)
                        Using imgBar As Image = Encoding(int_BarCode_Height, int_BarCode_Width, strDAE.Code, intSinW), fntCard As New Font("宋体", 10.5)
                            ' x = margin + column × (label width + gap nudH in mm × 3.937); y is
                            ' built the same way from rows and nudV.
                            graph.DrawImage(imgBar, CInt(int_Start_X + ii * int_Print_Width + (ii * nudH.Value) * int_Unit), CInt(int_Start_Y + int_Print_Height * i + nudV.Value * i * int_Unit))
                            lbDept.Text = strDAE.Dept + "  " + strDAE.EmployName
                            ' lbDept's pixel width is converted to hundredths of an inch with
                            ' *100/DPI_Y, and that width is used to centre the text under the
                            ' barcode, 30 units above the label's bottom edge.
                            graph.DrawString(strDAE.Dept + "  " + strDAE.EmployName, fntCard, Brushes.Black, CInt(int_Start_X + (int_Print_Width - lbDept.Width * 100 / DPI_Y) / 2 + ii * int_Print_Width + (ii * nudH.Value) * int_Unit), CInt(int_Start_Y + int_Print_Height - 30 + int_Print_Height * i + nudV.Value * i * int_Unit))
                        End Using
                    Next
                Next
                ' Removes exactly the rows × columns entries just printed from the front, so the
                ' next page starts at index 0.
                For i As Integer = 0 To intRow - 1   '移除数组中已打印的标签
                    For ii As Integer = 0 To nudCell.Value - 1
                        arrEmploy.RemoveAt(0)
                    Next
                Next
                If arrEmploy.Count = 0 Then
                    e.HasMorePages = False
                    ' Rebuilds the list from the tree so that printing again from the preview
                    ' dialog has the labels to draw.
                    SaveCheckEmploy()
                Else
                    e.HasMorePages = True
                    Exit Sub
                End If
            Else    '数组内标签<=一页可以打印的标签
                ' Fewer labels than a page holds: H full rows, then Y labels in a partial row.
                ' With 7 labels and 3 columns, H=2 and Y=1; with nothing ticked, an empty page is
                ' printed.
                Dim H As Integer = 0       '打印一页中有多少行
                Dim C As Integer = 0        '当前打印的行
                Dim Y As Integer = 0        '打完H页后余下的行数
                H = arrEmploy.Count \ CInt(nudCell.Value)
                Y = arrEmploy.Count Mod nudCell.Value
                For C = 0 To H - 1   '纵向打印，计算打印的页数
                    For ii As Integer = 0 To nudCell.Value - 1
                        strDAE = arrEmploy(C * nudCell.Value + ii)
                        Using imgBar As Image = Encoding(int_BarCode_Height, int_BarCode_Width, strDAE.Code, intSinW), fntCard As New Font("宋体", 10.5)
                            graph.DrawImage(imgBar, CInt(int_Start_X + ii * int_Print_Width + (ii * nudH.Value) * int_Unit), CInt(int_Start_Y + int_Print_Height * C + nudV.Value * C * int_Unit))
                            lbDept.Text = strDAE.Dept + "  " + strDAE.EmployName
                            graph.DrawString(strDAE.Dept + "  " + strDAE.EmployName, fntCard, Brushes.Black, CInt(int_Start_X + (int_Print_Width - lbDept.Width * 100 / DPI_Y) / 2 + ii * int_Print_Width + (ii * nudH.Value) * int_Unit), CInt(int_Start_Y + int_Print_Height - 30 + int_Print_Height * C + nudV.Value * C * int_Unit))
                        End Using
                    Next
                Next
                For i As Integer = 0 To Y - 1
                    ' After the For loop ends, C equals H, so the leftover labels go in the row
                    ' just below the full ones, at index H*columns+i.
                    strDAE = arrEmploy(C * nudCell.Value + i)
                    Using imgBar As Image = Encoding(int_BarCode_Height, int_BarCode_Width, strDAE.Code, intSinW), fntCard As New Font("宋体", 10.5)
                        graph.DrawImage(imgBar, CInt(int_Start_X + i * int_Print_Width + (i * nudH.Value) * int_Unit), CInt(int_Start_Y + int_Print_Height * C + nudV.Value * C * int_Unit))
                        lbDept.Text = strDAE.Dept + "  " + strDAE.EmployName
                        graph.DrawString(strDAE.Dept + "  " + strDAE.EmployName, fntCard, Brushes.Black, CInt(int_Start_X + (int_Print_Width - lbDept.Width * 100 / DPI_Y) / 2 + i * int_Print_Width + (i * nudH.Value) * int_Unit), CInt(int_Start_Y + int_Print_Height - 30 + int_Print_Height * C + nudV.Value * C * int_Unit))
                    End Using
                Next
                e.HasMorePages = False
                SaveCheckEmploy()
                Exit Sub
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information, "提示")
        End Try
    End Sub

    Private Sub pdocMachine_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles pdocMachine.PrintPage
        Try
            Dim graph As Graphics = e.Graphics
            Dim strDAE As Employ
            ' The body always exits on its first pass, so each call prints the entry at index 0,
            ' removes it and asks for another page. The result is one label per page at the fixed
            ' start position. With an empty list the loop does not run, and the page is blank.
            For i As Integer = 0 To arrEmploy.Count - 1
                strDAE = arrEmploy(i)
                Dim intSinW As Integer = 0
                If (chkDept.Checked = False And chkName.Checked = False) Then
                    intSinW = 0
                Else
                    intSinW = 35
                End If
                Using imgBar As Image = Encoding(int_BarCode_Height, int_BarCode_Width, strDAE.Code, intSinW), fntCard As New Font("宋体", 10.5)
                    graph.DrawImage(imgBar, int_Start_X, int_Start_Y)
                    lbDept.Text = strDAE.Dept + "  " + strDAE.EmployName
                    graph.DrawString(strDAE.Dept + "  " + strDAE.EmployName, fntCard, Brushes.Black, int_Start_X + (int_Print_Width - lbDept.Width * 100 / DPI_Y) / 2, int_Start_Y + int_Print_Height - 30)
                End Using
                arrEmploy.RemoveAt(0)
                If arrEmploy.Count = 0 Then
                    e.HasMorePages = False
                    SaveCheckEmploy()
                    Exit Sub
                Else
                    e.HasMorePages = True
                    Exit Sub
                End If
            Next
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information, "提示")
        End Try
    End Sub
   
    Private Sub nudCell_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudCell.ValueChanged
        ' Warns when columns × width plus the gaps exceed the 190 mm printable width, for example
        ' 3×60 + 2×10 = 200. The value itself is left unchanged.
        If nudCell.Value * nudWidth.Value + (nudCell.Value - 1) * nudH.Value > 190 Then MsgBox("列数超出范围，请重新设置！")

    End Sub
    Private Sub nudH_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudH.ValueChanged
        ' Same width check as nudCell, run when the column gap changes.
        If nudCell.Value * nudWidth.Value + (nudCell.Value - 1) * nudH.Value > 190 Then MsgBox("列数超出范围，请重新设置！")
    End Sub

    Private Sub tvList_AfterCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvList.AfterCheck
        Try
            ' Setting a child's Checked raises AfterCheck again for that child. The cascade
            ' therefore reaches the employees when the root is toggled.
            If e.Node.Checked = True Then
                If e.Node.Nodes.Count > 0 Then
                    For i As Integer = 0 To e.Node.Nodes.Count - 1
                        e.Node.Nodes(i).Checked = True
                    Next
                Else
                End If
            Else
                If e.Node.Nodes.Count > 0 Then
                    For i As Integer = 0 To e.Node.Nodes.Count - 1
                        e.Node.Nodes(i).Checked = False
                    Next
                Else
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information, "提示")
        End Try
    End Sub
 
    Private Sub cboBarCode_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboBarCode.SelectedIndexChanged
        Try
            ' Text not listed here leaves barType as it was.
            Select Case cboBarCode.Text
                Case "UPC-A"
                    barType = TYPE.UPCA
                Case "UPC-E"
                    barType = TYPE.UPCE
                Case "UPC 2 Digit Ext."
                    barType = TYPE.UPC_SUPPLEMENTAL_2DIGIT
                Case "UPC 5 Digit Ext."
                    barType = TYPE.UPC_SUPPLEMENTAL_5DIGIT
                Case "EAN-13"
                    barType = TYPE.EAN13
                Case "JAN-13"
                    barType = TYPE.JAN13
                Case "EAN-8"
                    barType = TYPE.EAN8
                Case "ITF-14"
                    barType = TYPE.ITF14
                Case "Interleaved 2 of 5"
                    barType = TYPE.Interleaved2of5
                Case "Standard 2 of 5"
                    barType = TYPE.Standard2of5
                Case "Codabar"
                    barType = TYPE.Codabar
                Case "PostNet"
                    barType = TYPE.PostNet
                Case "Bookland/ISBN"
                    barType = TYPE.BOOKLAND
                Case "Code 11"
                    barType = TYPE.CODE11
                Case "Code 39"
                    barType = TYPE.CODE39
                Case "Code 39 Extended"
                    barType = TYPE.CODE39Extended
                Case "Code 93"
                    barType = TYPE.CODE93
                Case "Code 128"
                    barType = TYPE.CODE128
                Case "Code 128-A"
                    barType = TYPE.CODE128A
                Case "Code 128-B"
                    barType = TYPE.CODE128B
                Case "Code 128-C"
                    barType = TYPE.CODE128C
                Case "LOGMARS"
                    barType = TYPE.LOGMARS
                Case "MSI"
                    barType = TYPE.MSI_2Mod10
                Case "Telepen"
                    barType = TYPE.TELEPEN
                Case "FIM"
                    barType = TYPE.FIM
            End Select
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information, "提示")
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Try
            Me.Close()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information, "提示")
        End Try
    End Sub

    Private Sub tvList_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvList.AfterSelect
    End Sub
End Class
