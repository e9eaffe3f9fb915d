Imports Microsoft.Office.Interop
Imports System.IO
Imports ADODB
Imports System.Data
Imports System.Data.SqlClient
Imports grproLib
Imports System.Drawing.Printing
Imports DentalLibrary
Imports DentalLibrary.commonFunc
Imports DentalLibrary.report
Imports DentalLibrary.implib
Imports DentalLibrary.imp
Imports BLL.MBLL
Imports BLL.PublicClass


Partial Public Class frmReport
    Inherits System.Windows.Forms.Form

    Private Sub SetReportTitle(ByVal IGroup As grproLib.IGRSection, Optional ByVal Kind As Integer = 0)
        Dim Count As Integer = 0
        Dim D As New DataTable
        If Kind = 0 Then
            IGroup = CType(IGroup, grproLib.IGRGroupHeader)
            ' A group-header title does not draw the grid border and gets GroupKeepTogether 3. The
            ' report-header path sets neither option.
            CType(IGroup, grproLib.IGRGroupHeader).PrintGridBorder = False
            CType(IGroup, grproLib.IGRGroupHeader).GroupKeepTogether = 3
        Else
            IGroup = CType(IGroup, grproLib.IGRReportHeader)
        End If

        Dim txt As String
        Dim UserStr1 As String
        Dim UserStr As String = ""
        Dim f As Font = Nothing

        ' Only title items (itemKind 0) of the current panel are read, ordered by vertical
        ' position. isnull turns missing values into 0 or an empty string, so the numeric
        ' comparisons and the Font constructor below get usable values. IsTime, IsSp and IsDetail
        ' are read as stored.
        txt = "select isnull(ItemX,0) ItemX, isnull(ItemY,0) ItemY, isnull(ItemFont,'') ItemFont, isnull(ItemSize,0) ItemSize, isnull(ItemBold,0) ItemBold, isnull(ItemName,'') ItemName, isnull(ItemField,'') ItemField, isnull(ItemWidth,0) ItemWidth, isnull(ItemHeight,0) ItemHeight, isnull(ItemProOrBack,0) ItemProOrBack  ,isnull(IsEnd,'') IsEnd  ,  Isnull(StartTableY,0) StartTableY ,Isnull(IsCenter,0) IsCenter, IsTime, IsSp, IsDetail from printItems left join printpanel on printItems.PanelID =printpanel.id  where PanelID =" & PanelID & " and itemKind =0 order by itemy "

        D = DataS(txt)

        ' With no title items the section is left exactly as it was, including the visibility of
        ' the report headers.
        If D.Rows.Count <= 0 Then Exit Sub

        ' When the title goes into a group header, every report header is hidden, counting from 1,
        ' so the title is not printed twice.
        If Kind = 0 Then
            For Count = 1 To Report.ReportHeaderCount
                Report.ReportHeader(Count).Visible = False
            Next
        End If

        ' StartTableY of the first row sets the height of the whole section. The value is
        ' converted implicitly on assignment, so "120" gives a height of 120.
        IGroup.Height = D.Rows(0)("StartTableY").ToString
        '设置表头
        pro.Ttop = IGroup.Height
        ' Control names are built from the row index, so the third row becomes "GroupHeader2" or
        ' "Header2". Names stay unique inside the section, and IGroup.Controls(UserStr) finds the
        ' control that was just added.
        For Count = 0 To D.Rows.Count - 1
            If Kind = 0 Then
                UserStr = "GroupHeader" & Count
            Else
                UserStr = "Header" & Count
            End If
            ' The font is rebuilt for every row and the previous one is disposed. It serves only
            ' to measure a row height through f.Height, which PixelsToUnit converts to report
            ' units.
            If f IsNot Nothing Then f.Dispose()
            f = New Font(D.Rows(Count)("ItemFont").ToString, D.Rows(Count)("ItemSize"))
            ' Fields listed in PublicVariables are resolved now into fixed text, a picture or a
            ' page counter. Fields outside that list go to the branches below, which mostly create
            ' memo boxes with [#...#] markup for the report engine to expand.
            If Array.IndexOf(PublicVariables, D.Rows(Count)("ItemField").ToString) >= 0 Then
                ' Empty, CompanyPicture and PageNo fields in PublicVariables do not get a static
                ' box here. An empty field creates no control at all.
                If D.Rows(Count)("ItemField").ToString <> "" And D.Rows(Count)("ItemField").ToString <> "CompanyPicture" And D.Rows(Count)("ItemField").ToString <> "PageNo" Then
                    IGroup.Controls.Add(grproLib.GRControlType.grctStaticBox).Name = UserStr
                    ' IsCenter chooses the placement: 1 centres horizontally in the section, 2
                    ' aligns to the grid's left edge and 3 to its right edge. Any other value
                    ' places the box at ItemX pixels converted to report units. Every branch below
                    ' repeats this scheme.
                    If D.Rows(Count)("IsCenter") = 1 Then
                        IGroup.Controls(UserStr).AsStaticBox.Center = GRCenterStyle.grcsHorizontal
                        IGroup.Controls(UserStr).AsStaticBox.TextAlign = grproLib.GRTextAlign.grtaTopCenter
                    ElseIf D.Rows(Count)("IsCenter") = 2 Then
                        IGroup.Controls(UserStr).AsStaticBox.AlignColumn = "(GridLeft)"
                        IGroup.Controls(UserStr).AsStaticBox.AlignColumnSide = grproLib.GRAlignColumnStyle.grpsLeftSide
                        IGroup.Controls(UserStr).AsStaticBox.TextAlign = grproLib.GRTextAlign.grtaTopLeft
                    ElseIf D.Rows(Count)("IsCenter") = 3 Then
                        IGroup.Controls(UserStr).AsStaticBox.AlignColumn = "(GridRight)"
                        IGroup.Controls(UserStr).AsStaticBox.AlignColumnSide = grproLib.GRAlignColumnStyle.grpsRightSide
                        IGroup.Controls(UserStr).AsStaticBox.TextAlign = grproLib.GRTextAlign.grtaTopRight
                    Else
                        IGroup.Controls(UserStr).AsStaticBox.TextAlign = grproLib.GRTextAlign.grtaTopCenter
                        IGroup.Controls(UserStr).AsStaticBox.Left = Report.PixelsToUnit(D.Rows(Count)("ItemX"))
                    End If

                    ' The value comes from getCompanyInfo. A non-negative IsTime reformats it with
                    ' getTimeFormat. For PrintTimes that value is discarded and both ends of the
                    ' StarDate to EndDate range are formatted the same way, then joined with " 到
                    ' ".
                    UserStr1 = getCompanyInfo(D.Rows(Count)("ItemField"))

                    If D.Rows(Count)("IsTime") >= 0 Then
                        If D.Rows(Count)("ItemField") = "PrintTimes" Then
                            UserStr1 = getTimeFormat(StarDate, D.Rows(Count)("IsTime"), D.Rows(Count)("IsSp"), D.Rows(Count)("IsDetail")) & " 到 " & getTimeFormat(EndDate, D.Rows(Count)("IsTime"), D.Rows(Count)("IsSp"), D.Rows(Count)("IsDetail"))
                        Else
                            UserStr1 = getTimeFormat(UserStr1, D.Rows(Count)("IsTime"), D.Rows(Count)("IsSp"), D.Rows(Count)("IsDetail"))
                        End If
                    Else
                        ' With a negative IsTime only PrintTimes is rewritten, joining the
                        ' unformatted dates with "到" and no spaces. Other fields keep the
                        ' getCompanyInfo text.
                        If D.Rows(Count)("ItemField") = "PrintTimes" Then UserStr1 = StarDate & "到" & EndDate
                    End If

                    ' ItemName is a label. An ItemProOrBack of 1 places it after the value and any
                    ' other value places it before. Without a label the bare value is shown.
                    If D.Rows(Count)("ItemName").ToString <> "" Then
                        If D.Rows(Count)("ItemProOrBack") = 1 Then
                            IGroup.Controls(UserStr).AsStaticBox.Text = UserStr1 & D.Rows(Count)("ItemName").ToString
                        Else
                            IGroup.Controls(UserStr).AsStaticBox.Text = D.Rows(Count)("ItemName") & UserStr1
                        End If

                    Else
                        IGroup.Controls(UserStr).AsStaticBox.Text = UserStr1
                    End If

                    IGroup.Controls(UserStr).AsStaticBox.Font.Name = D.Rows(Count)("ItemFont")
                    IGroup.Controls(UserStr).AsStaticBox.Font.Point = D.Rows(Count)("ItemSize")
                    ' Width is one report unit per character whatever the font size, so a
                    ' 9-character text gets width 9. Height comes from the measured font.
                    IGroup.Controls(UserStr).AsStaticBox.Width = IGroup.Controls(UserStr).AsStaticBox.Text.Length
                    IGroup.Controls(UserStr).AsStaticBox.Height = Report.PixelsToUnit(f.Height)
                    IGroup.Controls(UserStr).AsStaticBox.Top = Report.PixelsToUnit(D.Rows(Count)("ItemY"))
                    If D.Rows(Count)("ItemBold") = 0 Then
                        IGroup.Controls(UserStr).AsStaticBox.Font.Bold = False
                    Else
                        IGroup.Controls(UserStr).AsStaticBox.Font.Bold = True
                    End If
                ElseIf D.Rows(Count)("ItemField").ToString = "CompanyPicture" Then

                    IGroup.Controls.Add(GRControlType.grctPictureBox).Name = UserStr
                    If D.Rows(Count)("IsCenter") = 1 Then
                        IGroup.Controls(UserStr).AsPictureBox.Center = GRCenterStyle.grcsHorizontal
                    ElseIf D.Rows(Count)("IsCenter") = 2 Then
                        IGroup.Controls(UserStr).AsPictureBox.AlignColumn = "(GridLeft)"
                        IGroup.Controls(UserStr).AsPictureBox.AlignColumnSide = grproLib.GRAlignColumnStyle.grpsLeftSide
                        IGroup.Controls(UserStr).AsPictureBox.Alignment = grproLib.GRPictureAlignment.grpaLeftTop
                    ElseIf D.Rows(Count)("IsCenter") = 3 Then
                        IGroup.Controls(UserStr).AsPictureBox.AlignColumn = "(GridRight)"
                        IGroup.Controls(UserStr).AsPictureBox.AlignColumnSide = grproLib.GRAlignColumnStyle.grpsRightSide
                        IGroup.Controls(UserStr).AsPictureBox.Alignment = grproLib.GRPictureAlignment.grpaRightTop
                    Else
                        IGroup.Controls(UserStr).AsPictureBox.Left = Report.PixelsToUnit(D.Rows(Count)("ItemX"))
                    End If

                    ' The picture box gets a fixed size of 1.6 wide by 1.2 high.
                    IGroup.Controls(UserStr).AsPictureBox.Height = 1.2

                    IGroup.Controls(UserStr).AsPictureBox.Width = 1.6

                    Dim Len_bit As Integer = 0
                    Dim len() As Byte
                    Dim BitTb As New DataTable
                    Dim bits As MemoryStream
                    Dim img As Image
                    ' The image bytes come from value3 of the CapName system setting. With no row
                    ' or a null value the picture box stays empty and its Top is never set.
                    BitTb = DataS("select value3 from systemset where kind='CapName'")
                    Dim pb As grproLib.IGRPictureBox
                    If BitTb.Rows.Count > 0 Then

                        If Not IsDBNull(BitTb.Rows(0)(0)) Then

                            ' UBound returns the last index, so the buffer is sized Len_bit + 1
                            ' and the copy takes every byte. A 2048-byte image gives UBound 2047,
                            ' and 2048 bytes are copied.
                            Len_bit = UBound(BitTb.Rows(0)(0)) '得到位流的长度

                            ReDim len(Len_bit) '重新定义Len数组的大小

                            Array.Copy(BitTb.Rows(0)(0), len, Len_bit + 1) '将文件所对应的位流写到Len数组中

                            bits = New MemoryStream(len) '定义一个内存流bits，并以len为参数

                            img = Image.FromStream(bits) '利用FromStream函数创建图象img 
                            pb = IGroup.Controls(UserStr).AsPictureBox
                            ' The picture box is filled through LoadFromFile here. The decoded
                            ' image is written to a temporary bit.jpeg under Path, loaded, then
                            ' deleted. The directory is created first so SavePic1 has somewhere to
                            ' write.
                            If Not System.IO.Directory.Exists(Path) Then
                                System.IO.Directory.CreateDirectory(Path)
                            End If

                            SavePic1(img, Path & "\bit.jpeg")
                            bits.Dispose()

                            pb.LoadFromFile(Path & "\bit.jpeg")

                            System.IO.File.Delete(Path & "\bit.jpeg")
                            IGroup.Controls(UserStr).AsPictureBox.Top = Report.PixelsToUnit(D.Rows(Count)("ItemY"))
                        End If
                    End If

                ElseIf D.Rows(Count)("ItemField").ToString = "PageNo" Then
                    ' PageNo rows are renamed to "PageNo" plus the row index, so every lookup in
                    ' this branch uses the new name.
                    If D.Rows(Count)("ItemField").ToString = "PageNo" Then UserStr = "PageNo" & Count
                    IGroup.Controls.Add(grproLib.GRControlType.grctMemoBox).Name = UserStr

                    If D.Rows(Count)("IsCenter") = 1 Then
                        IGroup.Controls(UserStr).AsMemoBox.Center = GRCenterStyle.grcsHorizontal
                        IGroup.Controls(UserStr).AsMemoBox.TextAlign = grproLib.GRTextAlign.grtaMiddleCenter

                    ElseIf D.Rows(Count)("IsCenter") = 2 Then
                        IGroup.Controls(UserStr).AsMemoBox.AlignColumn = "(GridLeft)"
                        IGroup.Controls(UserStr).AsMemoBox.AlignColumnSide = grproLib.GRAlignColumnStyle.grpsLeftSide
                        IGroup.Controls(UserStr).AsMemoBox.TextAlign = grproLib.GRTextAlign.grtaMiddleLeft
                    ElseIf D.Rows(Count)("IsCenter") = 3 Then
                        IGroup.Controls(UserStr).AsMemoBox.AlignColumn = "(GridRight)"
                        IGroup.Controls(UserStr).AsMemoBox.AlignColumnSide = grproLib.GRAlignColumnStyle.grpsRightSide
                        IGroup.Controls(UserStr).AsMemoBox.TextAlign = grproLib.GRTextAlign.grtaMiddleRight
                    Else
                        IGroup.Controls(UserStr).AsMemoBox.TextAlign = grproLib.GRTextAlign.grtaTopCenter
                        IGroup.Controls(UserStr).AsMemoBox.Left = Report.PixelsToUnit(D.Rows(Count)("ItemX"))
                    End If

                    ' The text uses the engine's PageNumber and PageCount system variables, which
                    ' are expanded for each page when printing.
                    IGroup.Controls(UserStr).AsMemoBox.Text = "第[#SystemVar(PageNumber)#]页 共[#SystemVar(PageCount)#]页"
                    IGroup.Controls(UserStr).AsMemoBox.Font.Name = D.Rows(Count)("ItemFont")
                    IGroup.Controls(UserStr).AsMemoBox.Font.Point = D.Rows(Count)("ItemSize")
                    ' Width is taken from the template text, markup included. This string has 54
                    ' characters, so the box is 54 / 2.2 ≈ 24.5 units wide.
                    IGroup.Controls(UserStr).AsMemoBox.Width = IGroup.Controls(UserStr).AsMemoBox.Text.Length / 2.2

                    IGroup.Controls(UserStr).AsMemoBox.Height = Report.PixelsToUnit(f.Height)
                    IGroup.Controls(UserStr).AsMemoBox.Top = Report.PixelsToUnit(D.Rows(Count)("ItemY"))
                End If
            Else

                ' SendNo is bound as the report field {SendNo} instead of being resolved now. In
                ' this branch an ItemProOrBack of 0 puts the label before the field, and any other
                ' value puts it after.
                If D.Rows(Count)("ItemField").ToString = "SendNo" Then
                    Dim SendNo As String = ""
                    SendNo = "[#{SendNo}#]"
                    IGroup.Controls.Add(grproLib.GRControlType.grctMemoBox).Name = UserStr
                    If D.Rows(Count)("ItemName").ToString <> "" Then
                        If D.Rows(Count)("ItemProOrBack") = 0 Then
                            IGroup.Controls(UserStr).AsMemoBox.Text = D.Rows(Count)("ItemName").ToString & SendNo
                        Else
                            IGroup.Controls(UserStr).AsMemoBox.Text = SendNo & D.Rows(Count)("ItemName").ToString
                        End If
                    Else
                        IGroup.Controls(UserStr).AsMemoBox.Text = SendNo
                    End If


                    IGroup.Controls(UserStr).AsMemoBox.Top = Report.PixelsToUnit(D.Rows(Count)("ItemY"))
                    ' Width is the text length divided by 2.2, so "No.[#{SendNo}#]" (15
                    ' characters) gives about 6.8 units.
                    IGroup.Controls(UserStr).AsMemoBox.Width = Report.ControlByName(UserStr).AsMemoBox.Text.Length / 2.2
                    IGroup.Controls(UserStr).AsMemoBox.Font.Name = D.Rows(Count)("ItemFont")
                    IGroup.Controls(UserStr).AsMemoBox.Font.Point = D.Rows(Count)("ItemSize")
                    If D.Rows(Count)("ItemBold") = 0 Then
                        IGroup.Controls(UserStr).AsMemoBox.Font.Bold = False
                    Else
                        IGroup.Controls(UserStr).AsMemoBox.Font.Bold = True
                    End If


                    If D.Rows(Count)("IsCenter") = 1 Then
                        IGroup.Controls(UserStr).AsMemoBox.Center = GRCenterStyle.grcsHorizontal
                        IGroup.Controls(UserStr).AsMemoBox.TextAlign = grproLib.GRTextAlign.grtaTopCenter

                    ElseIf D.Rows(Count)("IsCenter") = 2 Then
                        IGroup.Controls(UserStr).AsMemoBox.AlignColumn = "(GridLeft)"
                        IGroup.Controls(UserStr).AsMemoBox.AlignColumnSide = grproLib.GRAlignColumnStyle.grpsLeftSide
                        IGroup.Controls(UserStr).AsMemoBox.TextAlign = grproLib.GRTextAlign.grtaTopLeft
                    ElseIf D.Rows(Count)("IsCenter") = 3 Then
                        IGroup.Controls(UserStr).AsMemoBox.AlignColumn = "(GridRight)"
                        IGroup.Controls(UserStr).AsMemoBox.AlignColumnSide = grproLib.GRAlignColumnStyle.grpsRightSide
                        IGroup.Controls(UserStr).AsMemoBox.TextAlign = grproLib.GRTextAlign.grtaTopRight
                    Else
                        IGroup.Controls(UserStr).AsMemoBox.TextAlign = grproLib.GRTextAlign.grtaTopCenter
                        IGroup.Controls(UserStr).AsMemoBox.Left = Report.PixelsToUnit(D.Rows(Count)("ItemX"))
                    End If

                ElseIf D.Rows(Count)("ItemField").ToString = "TotalProduct" Then
                    Dim Buff As String = ""
                    UserStr1 = ""

                    Dim ProductTb As New DataTable
                    Dim TableString As String = ""
                    Dim m As Integer

                    Dim where As String = ""
                    ' The summary query draws on the tables in TableNameLst. binmaterial is
                    ' removed, and mdetail, mechanic and product are added if missing. These
                    ' changes to the shared list remain after the method returns.
                    TableNameLst.Remove("binmaterial")

                    If TableNameLst.IndexOf("mdetail") < 0 Then
                        TableNameLst.Add("mdetail")

                    End If

                    If TableNameLst.IndexOf("mechanic") < 0 Then
                        TableNameLst.Add("mechanic")

                    End If

                    If TableNameLst.IndexOf("product") < 0 Then
                        TableNameLst.Add("product")

                    End If
                    ' GetTwoTableRelation fills where with the join conditions. A result of 0
                    ' abandons the whole title, so later rows get no controls either. The font is
                    ' disposed here because the final Dispose is skipped.
                    If GetTwoTableRelation(TableNameLst, where) = 0 Then
                        f.Dispose()
                        Exit Sub
                    End If
                    ' The join conditions and the shared PublicWhere filter follow a constant-true
                    ' condition. The tables are listed comma-separated, so every join comes from
                    ' the where text.
                    where = " Where 1= 1" & where & PublicWhere
                    For i As Integer = 0 To TableNameLst.Count - 1
                        If TableString = "" Then
                            TableString = TableNameLst(i)
                        Else
                            TableString = TableString & "," & TableNameLst(i)
                        End If
                    Next
                    m = 0

                    Dim dt As New DataTable
                    Dim str As String
                    ' m becomes 1 when the CapName setting's value1 matches either pattern. It
                    ' then makes the query prefer product.OtherName and, further down, selects the
                    ' tabular ProductSum layout.
                    str = "select value1 from systemset where kind='CapName' and (value1 like '%pellavio%' or value1 like '%quavidor%' )"

                    dt = DataS(str)
                    If dt.Rows.Count > 0 Then m = 1

                    ' Buff adds a price total (SUM over the mdetail column named by Price) only
                    ' when IsShowSumPrice is nonzero. Each result row is then name, count, unit
                    ' and, optionally, that sum.
                    If IsShowSumPrice = 0 Then
                        Buff = ""
                    Else
                        Buff = ",SUM(mdetail." & Price & ") "
                    End If

                    If D.Rows(Count)("ItemField").ToString = "TotalProduct" And m = 0 Then
                        TableString = "Select Product.name ,count(1),Unit " & Buff & " from  " & TableString & where & " Group by  Product.Name,Unit"
                    ElseIf D.Rows(Count)("ItemField").ToString = "TotalProduct" And m = 1 Then
                        ' A non-empty OtherName replaces the product name. Grouping still uses
                        ' both OtherName and Name, so different products sharing an OtherName stay
                        ' separate rows with the same label.
                        TableString = "Select  (case when isnull(product.OtherName,'')<>'' then product.OtherName else Product.name end ),count(1),Unit " & Buff & " from  " & TableString & where & " Group by product.OtherName,product.Name,Unit"
                    ElseIf D.Rows(Count)("ItemField").ToString = "TotalCount" Then
                        TableString = "Select Count(Distinct Mechanic.ID) from  " & TableString & where

                        If m = 1 Then Exit Sub
                    Else
                        TableString = "Select Product.Kind ,count(1),Unit " & Buff & " from  " & TableString & where & " Group by  Product.Kind,Unit"
                    End If
                    ProductTb = DataS(TableString)

                    ' An empty result leaves this item without any control and moves on to the
                    ' next row.
                    If ProductTb.Rows.Count <= 0 Then Continue For
                    UserStr1 = ""

                    ' IsFormStyle 1 forces the tabular layout whatever the CapName check found.
                    If IsFormStyle = 1 Then m = 1

                    ' All cells are flattened into one line and blank cells are skipped. Two
                    ' spaces go before each row's first cell and one before the others, so rows
                    ' (Crown, 3, pcs) and (Bridge, 2, pcs) give "  Crown 3 pcs  Bridge 2 pcs".
                    If m = 0 Then
                        For Row As Integer = 0 To ProductTb.Rows.Count - 1
                            For Cols As Integer = 0 To ProductTb.Columns.Count - 1
                                If ProductTb.Rows(Row)(Cols).ToString.Trim <> "" Then
                                    If UserStr1 = "" Or Cols = 0 Then
                                        UserStr1 = UserStr1 & "  " & ProductTb.Rows(Row)(Cols)
                                    Else
                                        UserStr1 = UserStr1 & " " & ProductTb.Rows(Row)(Cols)
                                    End If

                                End If
                            Next

                        Next
                    Else
                        ' The tabular layout sets up the shared pro object: 8 columns, a first
                        ' column 1.8 wide, 2 rows, and one entry per product in each list. Drawing
                        ' is left to ProductSum.ForPrint, and no memo box is created for this row.
                        Dim ProSum As New ProductSum
                        Dim i As Integer = 0

                        pro.ColumnsNUM = 8

                        pro.FristColumns = 1.8

                        pro.RowsNUM = 2

                        For i = 0 To ProductTb.Rows.Count - 1

                            pro.Proname.Add(ProductTb.Rows(i)(0))

                            pro.ProNum.Add(ProductTb.Rows(i)(1))

                            pro.ProUnit.Add(ProductTb.Rows(i)(2))
                            ' The fourth column exists only when Buff added the price sum. Without
                            ' it, or when IsFree is set, "*" is stored as the price.
                            If IsFree = False And Buff.Trim <> "" Then
                                pro.ProPrice.Add(ProductTb.Rows(i)(3))
                            Else
                                pro.ProPrice.Add("*")
                            End If

                        Next

                        ' A RowHeight of 0 is treated as unset and falls back to 0.8.
                        If RowHeight = 0 Then
                            pro.RowHeight = 0.8
                        Else
                            pro.RowHeight = Convert.ToSingle(RowHeight)
                        End If
                        ' Ttop is reset to 0 here, overriding the section height that was stored
                        ' before the loop.
                        pro.Ttop = 0
                        pro.Fontstname = D.Rows(Count)("ItemFont")
                        pro.ZTsize = D.Rows(Count)("ItemSize")

                        If D.Rows(Count)("ItemBold") = 0 Then
                            pro.Bold = False
                        Else
                            pro.Bold = True
                        End If

                        ProSum.ForPrint(pro, Report, 1)
                        Continue For
                    End If

                    IGroup.Controls.Add(grproLib.GRControlType.grctMemoBox).Name = UserStr

                    ' In the report header (Kind 1) the summary computed above is replaced by a
                    ' reference to a field named after the control, such as "[#Header3#] ". In a
                    ' group header the computed summary itself is shown with its label.
                    If D.Rows(Count)("ItemName").ToString <> "" Then
                        If Kind = 1 Then
                            If D.Rows(Count)("ItemProOrBack") = 0 Then
                                UserStr1 = D.Rows(Count)("ItemName").ToString & "[#" & UserStr & "#] "
                            Else
                                UserStr1 = "[#" & UserStr & "#]" & "  " & D.Rows(Count)("ItemName").ToString
                            End If
                        Else
                            If D.Rows(Count)("ItemProOrBack") = 0 Then
                                UserStr1 = D.Rows(Count)("ItemName").ToString & "  " & UserStr1
                            Else
                                UserStr1 = UserStr1 & " " & D.Rows(Count)("ItemName").ToString
                            End If
                        End If

                    Else
                        If Kind = 1 Then UserStr1 = "[#" & UserStr & "#] "
                    End If

                    IGroup.Controls(UserStr).AsMemoBox.Text = UserStr1
                    IGroup.Controls(UserStr).AsMemoBox.WordWrap = True
                    IGroup.Controls(UserStr).AsMemoBox.Top = Report.PixelsToUnit(D.Rows(Count)("ItemY"))
                    ' The box spans the printable width (paper width minus both margins) and
                    ' wraps, because the flattened summary can run past one line.
                    IGroup.Controls(UserStr).AsMemoBox.Width = Report.Printer.PaperWidth - Report.Printer.LeftMargin - Report.Printer.RightMargin
                    IGroup.Controls(UserStr).AsMemoBox.Font.Name = D.Rows(Count)("ItemFont")
                    IGroup.Controls(UserStr).AsMemoBox.Font.Point = D.Rows(Count)("ItemSize")
                    If D.Rows(Count)("ItemBold") = 0 Then
                        IGroup.Controls(UserStr).AsMemoBox.Font.Bold = False
                    Else
                        IGroup.Controls(UserStr).AsMemoBox.Font.Bold = True
                    End If

                    If D.Rows(Count)("IsCenter") = 1 Then
                        IGroup.Controls(UserStr).AsMemoBox.Center = GRCenterStyle.grcsHorizontal
                        IGroup.Controls(UserStr).AsMemoBox.TextAlign = grproLib.GRTextAlign.grtaTopCenter
                    ElseIf D.Rows(Count)("IsCenter") = 2 Then
                        IGroup.Controls(UserStr).AsMemoBox.AlignColumn = "(GridLeft)"
                        IGroup.Controls(UserStr).AsMemoBox.AlignColumnSide = grproLib.GRAlignColumnStyle.grpsLeftSide
                        IGroup.Controls(UserStr).AsMemoBox.TextAlign = grproLib.GRTextAlign.grtaTopLeft
                    ElseIf D.Rows(Count)("IsCenter") = 3 Then
                        IGroup.Controls(UserStr).AsMemoBox.AlignColumn = "(GridRight)"
                        IGroup.Controls(UserStr).AsMemoBox.AlignColumnSide = grproLib.GRAlignColumnStyle.grpsRightSide
                        IGroup.Controls(UserStr).AsMemoBox.TextAlign = grproLib.GRTextAlign.grtaTopRight
                    Else
                        IGroup.Controls(UserStr).AsMemoBox.TextAlign = grproLib.GRTextAlign.grtaTopCenter
                        IGroup.Controls(UserStr).AsMemoBox.Left = Report.PixelsToUnit(D.Rows(Count)("ItemX"))
                    End If
                Else
                    ' Items with an empty field, or a field name containing "Reserve", are skipped
                    ' without creating a control.
                    If D.Rows(Count)("ItemField") = "" Or D.Rows(Count)("ItemField").ToString.IndexOf("Reserve") >= 0 Then
                    Else
                        ' Other fields are bound as [#Field#] references. An ItemProOrBack of 0
                        ' puts the label before the field, and any other value puts it after.
                        IGroup.Controls.Add(grproLib.GRControlType.grctMemoBox).Name = UserStr
                        If D.Rows(Count)("ItemName").ToString <> "" Then
                            If D.Rows(Count)("ItemProOrBack") = 0 Then
                                IGroup.Controls(UserStr).AsMemoBox.Text = "" & D.Rows(Count)("ItemName").ToString & "[#" & D.Rows(Count)("ItemField") & "#]"
                            Else
                                IGroup.Controls(UserStr).AsMemoBox.Text = "[#" & D.Rows(Count)("ItemField") & "#]" & D.Rows(Count)("ItemName").ToString & ""
                            End If
                        Else
                            IGroup.Controls(UserStr).AsMemoBox.Text = "[#" & D.Rows(Count)("ItemField") & "#] "
                        End If

                        IGroup.Controls(UserStr).AsMemoBox.Top = Report.PixelsToUnit(D.Rows(Count)("ItemY"))
                        ' Width equals the character count of the template, markup included, so
                        ' "Name:[#Hname#]" (14 characters) gets width 14.
                        IGroup.Controls(UserStr).AsMemoBox.Width = IGroup.Controls(UserStr).AsMemoBox.Text.Length
                        IGroup.Controls(UserStr).AsMemoBox.Height = Report.PixelsToUnit(f.Height)
                        IGroup.Controls(UserStr).AsMemoBox.Font.Point = D.Rows(Count)("ItemSize")
                        If D.Rows(Count)("ItemBold") = 0 Then
                            IGroup.Controls(UserStr).AsMemoBox.Font.Bold = False
                        Else
                            IGroup.Controls(UserStr).AsMemoBox.Font.Bold = True
                        End If

                        If D.Rows(Count)("IsCenter") = 1 Then
                            IGroup.Controls(UserStr).AsMemoBox.Center = GRCenterStyle.grcsHorizontal
                            IGroup.Controls(UserStr).AsMemoBox.TextAlign = grproLib.GRTextAlign.grtaTopCenter
                        ElseIf D.Rows(Count)("IsCenter") = 2 Then
                            IGroup.Controls(UserStr).AsMemoBox.AlignColumn = "(GridLeft)"
                            IGroup.Controls(UserStr).AsMemoBox.AlignColumnSide = grproLib.GRAlignColumnStyle.grpsLeftSide
                            IGroup.Controls(UserStr).AsMemoBox.TextAlign = grproLib.GRTextAlign.grtaTopLeft
                        ElseIf D.Rows(Count)("IsCenter") = 3 Then
                            IGroup.Controls(UserStr).AsMemoBox.AlignColumn = "(GridRight)"
                            IGroup.Controls(UserStr).AsMemoBox.AlignColumnSide = grproLib.GRAlignColumnStyle.grpsRightSide
                            IGroup.Controls(UserStr).AsMemoBox.TextAlign = grproLib.GRTextAlign.grtaTopRight
                        Else
                            IGroup.Controls(UserStr).AsMemoBox.TextAlign = grproLib.GRTextAlign.grtaTopCenter
                            IGroup.Controls(UserStr).AsMemoBox.Left = Report.PixelsToUnit(D.Rows(Count)("ItemX"))
                        End If
                    End If
                End If
            End If
        Next
        ' Disposes the last font built in the loop. The early exit above disposes it itself.
        If f IsNot Nothing Then f.Dispose()

    End Sub

End Class
