' Builds the footer bands of a grproLib report from the layout rows stored for one print panel,
' placing a text, picture, page-number or summary control for each row. GetTableTail first reads
' the panel's footer items (itemKind 1). Depending on the IsEnd values found, it recreates a
' repeating "FooterEvery" footer and a one-off "FooterEnd" footer, and when Kind is nonzero it
' also configures the RG group footer. Each row is then routed by its ItemField: names in
' PublicVariables become fixed text, a picture or page numbers, while money and count fields
' become report expressions or SQL-built product summaries, and other fields become plain field
' placeholders. The method reads and changes form-level state such as Report, TableNameLst and
' pro, and any exception ends it silently.
Imports grproLib

Partial Public Class frmReport
    Inherits Form

    ''' <summary>
    ''' Kind 0 builds only report footers. Any other Kind also sets up RG, so RG must then be
    ''' non-null, because it is dereferenced without a check when layout rows exist. Rows with IsEnd
    ''' 2 go into RG only when Kind is nonzero.
    ''' </summary>
    Private Sub GetTableTail(ByVal PanelID As Integer, Optional ByVal Kind As Integer = 0, Optional ByVal RG As grproLib.IGRGroupFooter = Nothing)
        Try
            Dim objband As grproLib.IGRSection
            Dim sqlreportsum As String
            Dim tb As New DataTable
            Dim i As Integer = 0
            Dim lstend As New ArrayList
            Dim sqlString As String
            Dim SUMStatement As String = ""
            Dim fontTable As Font = Nothing
            ' Null columns are replaced by 0 or an empty string so the numeric comparisons and
            ' concatenations below get values; IsTime, IsSp and IsDetail are returned as stored.
            ' Ordering by itemy makes the row index i, and so the generated control names, follow
            ' vertical position.
            sqlString = "select " _
           & "isnull(ItemX,0) ItemX, " _
           & "isnull(ItemY,0) ItemY, " _
           & "isnull(ItemFont,'') ItemFont, " _
           & "isnull(ItemSize,0) ItemSize, " _
           & "isnull(ItemBold,0) ItemBold, " _
           & "isnull(ItemName,'') ItemName, " _
           & "isnull(ItemField,'') ItemField, " _
           & "isnull(ItemWidth,0) ItemWidth, " _
           & "isnull(ItemHeight,0) ItemHeight, " _
           & "isnull(ItemProOrBack,0) ItemProOrBack ," _
           & "isnull(endTableY,0) endTableY," _
           & "isnull(endTableX,0) endTableX, " _
           & "Isnull(IsCenter,0) IsCenter, " _
           & "Isnull(IsEnd,0) IsEnd, " _
           & "IsTime, " _
           & "IsSp, " _
           & "IsDetail " _
           & "from printItems left join printpanel on printItems.PanelID =printpanel.id  " _
           & " where PanelID =" & PanelID & " and itemKind =1 order by itemy "
            tb = DataS(sqlString)
            If tb.Rows.Count > 0 Then
                ' Existing footers are deleted from the highest index down, so each deletion
                ' leaves the lower indexes valid; new footers are therefore not added on top of
                ' ones already in the report.
                If Report.ReportFooterCount > 0 Then
                    For i = Report.ReportFooterCount To 1 Step -1
                        Report.DeleteReportFooter(i)
                    Next
                End If
                ' lstend collects each distinct IsEnd value once; it decides below which footer
                ' bands are created.
                For i = 0 To tb.Rows.Count - 1
                    If lstend.IndexOf(tb.Rows(i)("IsEnd")) < 0 Then lstend.Add(tb.Rows(i)("IsEnd"))
                Next
                ' For Kind 0 the group footer is left untouched here.
                If Kind = 0 Then

                Else
                    RG.Name = "FooterGroup"
                    ' Heights are read from the first row only, so endTableX and endTableY on
                    ' later rows have no effect. Example: endTableX 2 and endTableY 5 give RG and
                    ' FooterEnd a height of 3, while FooterEvery gets 2.
                    RG.Height = tb.Rows(0)("endTableY") - tb.Rows(0)("endTableX")
                    ' When PrintTogether is False the group breaks the page both before and after,
                    ' otherwise only before; PrintGridBorder then mirrors IsShowBordel.
                    If PrintTogether = False Then
                        RG.NewPage = GRNewPageStyle.grnpsBeforeAfter
                    Else
                        RG.NewPage = GRNewPageStyle.grnpsBefore
                    End If
                    If IsShowBordel = False Then
                        RG.PrintGridBorder = False
                    Else
                        RG.PrintGridBorder = True
                    End If

                End If
                ' When only IsEnd 2 rows are present, no report footer is created and every row
                ' goes to RG.
                If lstend.IndexOf(1) > -1 Or lstend.IndexOf(0) > -1 Then
                    If lstend.IndexOf(1) > -1 Then
                        ' FooterEnd is inserted first, so at this moment it is the last footer and
                        ' ReportFooterCount addresses it; it prints once and is not pinned to the
                        ' page bottom.
                        Report.InsertReportFooter()
                        Report.ReportFooter(Report.ReportFooterCount).RepeatOnPage = False
                        Report.ReportFooter(Report.ReportFooterCount).PrintAtBottom = False
                        Report.ReportFooter(Report.ReportFooterCount).Height = tb.Rows(0)("endTableY") - tb.Rows(0)("endTableX")
                        Report.ReportFooter(Report.ReportFooterCount).Name = "FooterEnd"
                    End If
                    ' A second footer is inserted whenever IsEnd 0 or 1 occurs, but it is only
                    ' named and sized as FooterEvery when an IsEnd 0 row exists; the loop below
                    ' looks bands up by these names.
                    Report.InsertReportFooter()
                    If lstend.IndexOf(0) > -1 Then
                        Report.ReportFooter(Report.ReportFooterCount).RepeatOnPage = True
                        Report.ReportFooter(Report.ReportFooterCount).PrintAtBottom = True
                        ' FooterEvery repeats on each page, prints at the bottom and takes
                        ' endTableX as its height.
                        Report.ReportFooter(Report.ReportFooterCount).Height = tb.Rows(0)("endTableX")
                        Report.ReportFooter(Report.ReportFooterCount).Name = "FooterEvery"
                    End If
                End If
            Else

                ' With no layout rows, only RG's page-break and border settings are applied; no
                ' footers are deleted or created.
                If Not IsNothing(RG) Then
                    If PrintTogether = False Then
                        RG.NewPage = GRNewPageStyle.grnpsBeforeAfter
                    Else
                        RG.NewPage = GRNewPageStyle.grnpsBefore
                    End If
                    If IsShowBordel = False Then
                        RG.PrintGridBorder = False
                    Else
                        RG.PrintGridBorder = True
                    End If
                End If

                Exit Sub
            End If
            ' Each layout row becomes at most one control in the band chosen by IsEnd, or, for
            ' table-style summaries, a ForPrint call.
            For i = 0 To tb.Rows.Count - 1
                Dim ControlName As String
                ' IsEnd 0 targets FooterEvery, 1 targets FooterEnd, and 2 targets RG when Kind is
                ' nonzero. For any other value objband keeps the band chosen for the previous row,
                ' and it is Nothing on the first row.
                If tb.Rows(i)("IsEnd") = 0 Then
                    objband = Report.ReportFooter("FooterEvery")
                ElseIf tb.Rows(i)("IsEnd") = 1 Then
                    objband = Report.ReportFooter("FooterEnd")
                ElseIf tb.Rows(i)("IsEnd") = 2 And Kind <> 0 Then
                    objband = RG
                End If
                ' The row index keeps names unique, since ControlByName finds each control by this
                ' name. Several branches below replace it with their own prefix or with a
                ' recordset field name.
                ControlName = "Footer" & i
                ' fontTable is rebuilt for each row from ItemFont and ItemSize only to measure a
                ' line height. The previous row's font is disposed first, and the last one after
                ' the loop.
                If fontTable IsNot Nothing Then fontTable.Dispose()
                fontTable = New Font(tb.Rows(i)("ItemFont").ToString, CSng(tb.Rows(i)("ItemSize")))
                ' Fields listed in PublicVariables are resolved now into fixed text, a picture or
                ' page numbers; all other fields go to the expression and summary branches further
                ' down.
                If Array.IndexOf(PublicVariables, tb.Rows(i)("ItemField").ToString) >= 0 Then
                    ' Empty, CompanyPicture, PageNo and TotalPages get their own handling;
                    ' TotalPages and an empty field match none of the branches below and produce
                    ' no control.
                    If Not (tb.Rows(i)("ItemField").ToString = "" Or tb.Rows(i)("ItemField").ToString = "CompanyPicture" Or tb.Rows(i)("ItemField").ToString = "PageNo" Or tb.Rows(i)("ItemField").ToString = "TotalPages") Then
                        objband.Controls.Add(GRControlType.grctStaticBox).Name = ControlName
                        ' IsCenter codes work the same way in every branch: 1 centers
                        ' horizontally, 2 aligns to the grid's left column side, 3 aligns to its
                        ' right side, and any other value places the control at ItemX.
                        If tb.Rows(i)("IsCenter") = 1 Then
                            Report.ControlByName(ControlName).AsStaticBox.Center = GRCenterStyle.grcsHorizontal
                            Report.ControlByName(ControlName).AsStaticBox.TextAlign = GRTextAlign.grtaMiddleLeft
                        ElseIf tb.Rows(i)("IsCenter") = 2 Then
                            Report.ControlByName(ControlName).AsStaticBox.AlignColumn = "(GridLeft)"
                            Report.ControlByName(ControlName).AsStaticBox.AlignColumnSide = GRAlignColumnStyle.gracsLeft
                            Report.ControlByName(ControlName).AsStaticBox.TextAlign = GRTextAlign.grtaMiddleCenter
                        ElseIf tb.Rows(i)("IsCenter") = 3 Then
                            Report.ControlByName(ControlName).AsStaticBox.AlignColumn = "(GridRight)"
                            Report.ControlByName(ControlName).AsStaticBox.AlignColumnSide = GRAlignColumnStyle.gracsRight
                            Report.ControlByName(ControlName).AsStaticBox.TextAlign = GRTextAlign.grtaMiddleRight
                        Else
                            Report.ControlByName(ControlName).AsStaticBox.TextAlign = GRTextAlign.grtaMiddleLeft
                            Report.ControlByName(ControlName).AsStaticBox.Left = Report.PixelsToUnit(tb.Rows(i)("ItemX"))
                        End If
                        ' getCompanyInfo supplies the base text for the field. When IsTime is 0 or
                        ' more, that text is passed through getTimeFormat with IsTime, IsSp and
                        ' IsDetail; for PrintTimes, the StarDate and EndDate pair is formatted
                        ' instead.
                        SUMStatement = getCompanyInfo(tb.Rows(i)("ItemField"))
                        If tb.Rows(i)("IsTime") >= 0 Then
                            If tb.Rows(i)("ItemField") = "PrintTimes" Then
                                SUMStatement = getTimeFormat(StarDate, tb.Rows(i)("IsTime"), tb.Rows(i)("IsSp"), tb.Rows(i)("IsDetail")) & " 到 " & getTimeFormat(EndDate, tb.Rows(i)("IsTime"), tb.Rows(i)("IsSp"), tb.Rows(i)("IsDetail"))
                            Else
                                SUMStatement = getTimeFormat(SUMStatement, tb.Rows(i)("IsTime"), tb.Rows(i)("IsSp"), tb.Rows(i)("IsDetail"))
                            End If
                        Else
                            ' With a negative IsTime, PrintTimes joins the raw StarDate and
                            ' EndDate without formatting, and other fields keep getCompanyInfo's
                            ' text as is.
                            If tb.Rows(i)("ItemField") = "PrintTimes" Then
                                SUMStatement = StarDate & "到" & EndDate
                            End If
                        End If
                        ' ItemProOrBack 1 puts ItemName after the value and any other value puts
                        ' it before; an empty ItemName leaves the value alone.
                        If tb.Rows(i)("ItemName").ToString <> "" Then
                            If tb.Rows(i)("ItemProOrBack") = 1 Then
                                Report.ControlByName(ControlName).AsStaticBox.Text = SUMStatement & tb.Rows(i)("ItemName").ToString
                            Else
                                Report.ControlByName(ControlName).AsStaticBox.Text = tb.Rows(i)("ItemName") & SUMStatement
                            End If
                        Else
                            Report.ControlByName(ControlName).AsStaticBox.Text = SUMStatement
                        End If
                        Report.ControlByName(ControlName).AsStaticBox.Font.Name = tb.Rows(i)("ItemFont")
                        Report.ControlByName(ControlName).AsStaticBox.Font.Point = tb.Rows(i)("ItemSize")
                        ' Width is estimated from character count alone, regardless of font size:
                        ' a text of 11 characters gives 11 / 2.2 = 5 units.
                        Report.ControlByName(ControlName).AsStaticBox.Width = Report.ControlByName(ControlName).AsStaticBox.Text.Length / 2.2
                        ' Height is the measured line height of fontTable, converted from pixels
                        ' to report units.
                        Report.ControlByName(ControlName).AsStaticBox.Height = Report.PixelsToUnit(fontTable.Height)
                        ' Left is set from ItemX here for every IsCenter code, after the alignment
                        ' settings above.
                        Report.ControlByName(ControlName).AsStaticBox.Left = Report.PixelsToUnit(tb.Rows(i)("ItemX"))
                        Report.ControlByName(ControlName).AsStaticBox.Top = Report.PixelsToUnit(tb.Rows(i)("ItemY"))
                        If tb.Rows(i)("ItemBold") = 0 Then
                            Report.ControlByName(ControlName).AsStaticBox.Font.Bold = False
                        Else
                            Report.ControlByName(ControlName).AsStaticBox.Font.Bold = True
                        End If
                    ElseIf tb.Rows(i)("ItemField").ToString = "CompanyPicture" Then
                        ' The picture is shown through a temporary file, because the picture box
                        ' is loaded with LoadFromFile.
                        objband.Controls.Add(GRControlType.grctPictureBox).Name = ControlName
                        If tb.Rows(i)("IsCenter") = 1 Then
                            Report.ControlByName(ControlName).AsPictureBox.Center = GRCenterStyle.grcsHorizontal
                        ElseIf tb.Rows(i)("IsCenter") = 2 Then
                            Report.ControlByName(ControlName).AsPictureBox.AlignColumn = "(GridLeft)"
                            Report.ControlByName(ControlName).AsPictureBox.AlignColumnSide = GRAlignColumnStyle.gracsLeft
                            Report.ControlByName(ControlName).AsPictureBox.Alignment = GRPictureAlignment.grpaLeft
                        ElseIf tb.Rows(i)("IsCenter") = 3 Then
                            Report.ControlByName(ControlName).AsPictureBox.AlignColumn = "(GridRight)"
                            Report.ControlByName(ControlName).AsPictureBox.AlignColumnSide = GRAlignColumnStyle.gracsRight
                            Report.ControlByName(ControlName).AsPictureBox.Alignment = GRPictureAlignment.grpaRight
                        Else
                            Report.ControlByName(ControlName).AsPictureBox.Left = Report.PixelsToUnit(tb.Rows(i)("ItemX"))
                        End If
                        Dim PicSize As Integer = 0
                        Dim PicDt As New DataTable
                        ' Only the first CapName row's value3 is used; if no row exists or the
                        ' value is null, the picture box stays empty at its aligned position.
                        PicDt = DataS("select value3 from systemset where kind='CapName'")
                        If PicDt.Rows.Count > 0 Then
                            If Not IsDBNull(PicDt.Rows(0).Item(0)) Then
                                ' UBound returns the last index, so PicSize + 1 is the full byte
                                ' count and the copy takes the whole array.
                                PicSize = UBound(PicDt.Rows(0).Item(0))
                                Dim PicBt(PicSize) As Byte
                                Array.Copy(PicDt.Rows(0).Item(0), PicBt, PicSize + 1)
                                Dim srm As New System.IO.MemoryStream(PicBt)
                                Dim bit As Image = Image.FromStream(srm)
                                Dim arc As grproLib.IGRPictureBox = Report.ControlByName(ControlName).AsPictureBox
                                ' The file is written into Path, which is created if absent, and
                                ' it is deleted right after LoadFromFile has read it.
                                If Not System.IO.Directory.Exists(Path) Then System.IO.Directory.CreateDirectory(Path)
                                SavePic1(bit, Path & "\bit.jpeg")
                                ' The stream is disposed only after SavePic1 has written the
                                ' image, since an Image created by Image.FromStream needs its
                                ' stream open while it is used.
                                srm.Dispose()
                                arc.LoadFromFile(Path & "\bit.jpeg")
                                System.IO.File.Delete(Path & "\bit.jpeg")
                                Report.ControlByName(ControlName).AsPictureBox.Top = Report.PixelsToUnit(tb.Rows(i)("ItemY"))
                                Report.ControlByName(ControlName).AsPictureBox.Left = Report.PixelsToUnit(tb.Rows(i)("ItemX"))
                            End If
                        End If
                    ElseIf tb.Rows(i)("ItemField").ToString = "PageNo" Then
                        If tb.Rows(i)("ItemField").ToString = "PageNo" Then
                            ' PageNo rows are named FooterPageNo plus the row index. Their text
                            ' uses SystemVar(PageNumber) and SystemVar(PageCount), which the
                            ' report engine fills with the current page and the page count when
                            ' printing.
                            ControlName = "FooterPageNo" & i
                        End If
                        objband.Controls.Add(GRControlType.grctMemoBox).Name = ControlName
                        If tb.Rows(i)("IsCenter") = 1 Then
                            Report.ControlByName(ControlName).AsMemoBox.Center = GRCenterStyle.grcsHorizontal
                            Report.ControlByName(ControlName).AsMemoBox.TextAlign = GRTextAlign.grtaBottomLeft
                        ElseIf tb.Rows(i)("IsCenter") = 2 Then
                            Report.ControlByName(ControlName).AsMemoBox.AlignColumn = "(GridLeft)"
                            Report.ControlByName(ControlName).AsMemoBox.AlignColumnSide = GRAlignColumnStyle.gracsLeft
                            Report.ControlByName(ControlName).AsMemoBox.TextAlign = GRTextAlign.grtaBottomCenter
                        ElseIf tb.Rows(i)("IsCenter") = 3 Then
                            Report.ControlByName(ControlName).AsMemoBox.AlignColumn = "(GridRight)"
                            Report.ControlByName(ControlName).AsMemoBox.AlignColumnSide = GRAlignColumnStyle.gracsRight
                            Report.ControlByName(ControlName).AsMemoBox.TextAlign = GRTextAlign.grtaBottomRight
                        Else
                            Report.ControlByName(ControlName).AsMemoBox.TextAlign = GRTextAlign.grtaMiddleLeft
                            Report.ControlByName(ControlName).AsMemoBox.Left = Report.PixelsToUnit(tb.Rows(i)("ItemX"))
                        End If
                        Report.ControlByName(ControlName).AsMemoBox.Text = "第[#SystemVar(PageNumber)#]页" & " 共[#SystemVar(PageCount)#]页"
                        Report.ControlByName(ControlName).AsMemoBox.Font.Name = tb.Rows(i)("ItemFont")
                        Report.ControlByName(ControlName).AsMemoBox.Font.Point = tb.Rows(i)("ItemSize")
                        Report.ControlByName(ControlName).AsMemoBox.Top = Report.PixelsToUnit(tb.Rows(i)("ItemY"))
                        Report.ControlByName(ControlName).AsMemoBox.Left = Report.PixelsToUnit(tb.Rows(i)("ItemX"))
                    End If
                Else
                    ' And binds tighter than Or here, so this reads as (TotalSum, AllSum or
                    ' HospitalSum with lstSumMoney non-empty) or (RPrice with SumRMoney in
                    ' lstSumMoney).
                    If (tb.Rows(i)("ItemField").ToString = "TotalSum" Or tb.Rows(i)("ItemField").ToString = "AllSum" Or tb.Rows(i)("ItemField").ToString = "HospitalSum") And lstSumMoney.Count > 0 Or tb.Rows(i)("ItemField").ToString = "RPrice" And lstSumMoney.IndexOf("SumRMoney") >= 0 Then
                        ' In a group footer with Sub in lstSumMoney, each sum gets its own
                        ' recordset field name. TotalSubField and HospitalSubField are added as
                        ' float fields to the detail grid's recordset, while AllSubField is not
                        ' added.
                        If Kind = 1 And lstSumMoney.IndexOf("Sub") > -1 Then
                            If tb.Rows(i)("ItemField").ToString = "TotalSum" Then
                                ControlName = "TotalSubField"
                            ElseIf tb.Rows(i)("ItemField").ToString = "AllSum" Then
                                ControlName = "AllSubField"
                            ElseIf tb.Rows(i)("ItemField").ToString = "HospitalSum" Then
                                ControlName = "HospitalSubField"
                            End If
                            If Not (ControlName = "AllSubField") Then
                                Report.DetailGrid.Recordset.AddField(ControlName, GRFieldType.grftFloat)
                            End If
                        End If
                        SUMStatement = ""
                        ' RPrice always sums SumRMoney. When Sub is listed, other sums use the
                        ' group field for Kind 1 (except AllSubField) and the {TotalSub} reference
                        ' otherwise. Without Sub they use Sum(SumMoney), and the text stays empty
                        ' when neither Sub nor SumMoney is listed.
                        If tb.Rows(i)("ItemField").ToString <> "RPrice" Then
                            If lstSumMoney.IndexOf("Sub") > -1 Then
                                If Kind = 1 And ControlName <> "AllSubField" Then
                                    SUMStatement = "[#" & ControlName & "#] "
                                Else
                                    SUMStatement = "[#{TotalSub}#]"
                                End If
                            ElseIf lstSumMoney.IndexOf("SumMoney") > -1 Then
                                SUMStatement = "[#Sum(SumMoney)#] "
                            End If
                        Else
                            SUMStatement = "[#Sum(SumRMoney)#] "
                        End If
                        ' ControlName is replaced only after the field name has been written into
                        ' SUMStatement. Example: row 3 with Kind 1, Sub listed and field TotalSum
                        ' adds TotalSubField, gets the text "[#TotalSubField#] " and is named
                        ' FooterSum3.
                        ControlName = "FooterSum" & i
                        objband.Controls.Add(GRControlType.grctMemoBox).Name = ControlName
                        If tb.Rows(i)("ItemName").ToString <> "" Then
                            If tb.Rows(i)("ItemProOrBack") = 0 Then
                                Report.ControlByName(ControlName).AsMemoBox.Text = tb.Rows(i)("ItemName").ToString & SUMStatement
                            Else
                                Report.ControlByName(ControlName).AsMemoBox.Text = SUMStatement & tb.Rows(i)("ItemName").ToString
                            End If
                        Else
                            Report.ControlByName(ControlName).AsMemoBox.Text = SUMStatement
                        End If
                        Report.ControlByName(ControlName).AsMemoBox.Top = Report.PixelsToUnit(tb.Rows(i)("ItemY"))
                        Report.ControlByName(ControlName).AsMemoBox.Width = Report.ControlByName(ControlName).AsMemoBox.Text.Length / 2.2
                        Report.ControlByName(ControlName).AsMemoBox.Height = Report.PixelsToUnit(fontTable.Height)
                        Report.ControlByName(ControlName).AsMemoBox.Font.Name = tb.Rows(i)("ItemFont")
                        Report.ControlByName(ControlName).AsMemoBox.Font.Point = tb.Rows(i)("ItemSize")
                        If tb.Rows(i)("ItemBold") = 0 Then
                            Report.ControlByName(ControlName).AsMemoBox.Font.Bold = False
                        Else
                            Report.ControlByName(ControlName).AsMemoBox.Font.Bold = True
                        End If
                        ' Alignment is applied after size and font in this branch, and Left is
                        ' assigned only for the default IsCenter case.
                        If tb.Rows(i)("IsCenter") = 1 Then
                            Report.ControlByName(ControlName).AsMemoBox.Center = GRCenterStyle.grcsHorizontal
                            Report.ControlByName(ControlName).AsMemoBox.TextAlign = GRTextAlign.grtaMiddleLeft
                        ElseIf tb.Rows(i)("IsCenter") = 2 Then
                            Report.ControlByName(ControlName).AsMemoBox.AlignColumn = "(GridLeft)"
                            Report.ControlByName(ControlName).AsMemoBox.AlignColumnSide = GRAlignColumnStyle.gracsLeft
                            Report.ControlByName(ControlName).AsMemoBox.TextAlign = GRTextAlign.grtaMiddleCenter
                        ElseIf tb.Rows(i)("IsCenter") = 3 Then
                            Report.ControlByName(ControlName).AsMemoBox.AlignColumn = "(GridRight)"
                            Report.ControlByName(ControlName).AsMemoBox.AlignColumnSide = GRAlignColumnStyle.gracsRight
                            Report.ControlByName(ControlName).AsMemoBox.TextAlign = GRTextAlign.grtaMiddleRight
                        Else
                            Report.ControlByName(ControlName).AsMemoBox.TextAlign = GRTextAlign.grtaMiddleLeft
                            Report.ControlByName(ControlName).AsMemoBox.Left = Report.PixelsToUnit(tb.Rows(i)("ItemX"))
                        End If
                    ElseIf tb.Rows(i)("ItemField").ToString = "ChineseMoney" And lstSumMoney.Count > 0 Then
                        ' In a group footer with Sub listed, ChineseMoney refers to TotalSubField
                        ' without adding it itself; within this method, only the TotalSum branch
                        ' above adds that field.
                        If Kind = 1 And lstSumMoney.IndexOf("Sub") > -1 Then
                            ControlName = "TotalSubField"
                        End If
                        SUMStatement = ""
                        ' These are the same sum choices as above, with the :$$ format suffix
                        ' inside the expression. Unlike the previous branch, when neither Sub nor
                        ' SumMoney is listed the fallback is Sum(SumRMoney).
                        If lstSumMoney.IndexOf("Sub") > -1 Then
                            If Kind = 1 Then
                                SUMStatement = "[#" & ControlName & ":$$#] "
                            Else
                                SUMStatement = "[#{TotalSub}:$$#]"
                            End If
                        ElseIf lstSumMoney.IndexOf("SumMoney") > -1 Then
                            SUMStatement = "[#Sum(SumMoney):$$#] "
                        Else
                            SUMStatement = "[#Sum(SumRMoney):$$#] "
                        End If
                        ControlName = "FooterSumChinese" & i
                        objband.Controls.Add(GRControlType.grctMemoBox).Name = ControlName
                        If tb.Rows(i)("ItemName").ToString <> "" Then
                            If tb.Rows(i)("ItemProOrBack") = 0 Then
                                Report.ControlByName(ControlName).AsMemoBox.Text = tb.Rows(i)("ItemName").ToString & SUMStatement
                            Else
                                Report.ControlByName(ControlName).AsMemoBox.Text = SUMStatement & tb.Rows(i)("ItemName").ToString
                            End If
                        Else
                            Report.ControlByName(ControlName).AsMemoBox.Text = SUMStatement
                        End If
                        Report.ControlByName(ControlName).AsMemoBox.Top = Report.PixelsToUnit(tb.Rows(i)("ItemY"))
                        Report.ControlByName(ControlName).AsMemoBox.Width = Report.ControlByName(ControlName).AsMemoBox.Text.Length / 2.2
                        Report.ControlByName(ControlName).AsMemoBox.Height = Report.PixelsToUnit(fontTable.Height)
                        Report.ControlByName(ControlName).AsMemoBox.Font.Name = tb.Rows(i)("ItemFont")
                        Report.ControlByName(ControlName).AsMemoBox.Font.Point = tb.Rows(i)("ItemSize")
                        If tb.Rows(i)("ItemBold") = 0 Then
                            Report.ControlByName(ControlName).AsMemoBox.Font.Bold = False
                        Else
                            Report.ControlByName(ControlName).AsMemoBox.Font.Bold = True
                        End If
                        If tb.Rows(i)("IsCenter") = 1 Then
                            Report.ControlByName(ControlName).AsMemoBox.Center = GRCenterStyle.grcsHorizontal
                            Report.ControlByName(ControlName).AsMemoBox.TextAlign = GRTextAlign.grtaMiddleLeft
                        ElseIf tb.Rows(i)("IsCenter") = 2 Then
                            Report.ControlByName(ControlName).AsMemoBox.AlignColumn = "(GridLeft)"
                            Report.ControlByName(ControlName).AsMemoBox.AlignColumnSide = GRAlignColumnStyle.gracsLeft
                            Report.ControlByName(ControlName).AsMemoBox.TextAlign = GRTextAlign.grtaMiddleCenter
                        ElseIf tb.Rows(i)("IsCenter") = 3 Then
                            Report.ControlByName(ControlName).AsMemoBox.AlignColumn = "(GridRight)"
                            Report.ControlByName(ControlName).AsMemoBox.AlignColumnSide = GRAlignColumnStyle.gracsRight
                            Report.ControlByName(ControlName).AsMemoBox.TextAlign = GRTextAlign.grtaMiddleRight
                        Else
                            Report.ControlByName(ControlName).AsMemoBox.TextAlign = GRTextAlign.grtaMiddleLeft
                            Report.ControlByName(ControlName).AsMemoBox.Left = Report.PixelsToUnit(tb.Rows(i)("ItemX"))
                        End If
                    ElseIf (tb.Rows(i)("ItemField").ToString = "TotalProduct" Or tb.Rows(i)("ItemField").ToString = "TotalKind" Or tb.Rows(i)("ItemField").ToString = "TotalCount" Or tb.Rows(i)("ItemField").ToString = "AllTotalProduct") And TableNameLst.IndexOf("mdetail") >= 0 Then
                        ' In the group footer the value comes from a string field added to the
                        ' detail recordset and referenced by a placeholder below; TotalProduct and
                        ' AllTotalProduct share TotalProductField, and this method does not fill
                        ' the field.
                        If Kind = 1 And objband.Name = "FooterGroup" Then
                            If tb.Rows(i)("ItemField").ToString = "TotalProduct" Or tb.Rows(i)("ItemField").ToString = "AllTotalProduct" Then
                                Report.DetailGrid.Recordset.AddField("TotalProductField", GRFieldType.grftString)
                                ControlName = "TotalProductField"
                            ElseIf tb.Rows(i)("ItemField").ToString = "TotalCount" Then
                                Report.DetailGrid.Recordset.AddField("TotalCountField", GRFieldType.grftString)
                                ControlName = "TotalCountField"
                            Else
                                Report.DetailGrid.Recordset.AddField("TotalKindField", GRFieldType.grftString)
                                ControlName = "TotalKindField"
                            End If
                        Else
                            sqlreportsum = ""
                            SUMStatement = ""
                            Dim sumdt As New DataTable
                            Dim SumGroup As String = ""
                            Dim SumOtherName As String = ""
                            Dim SumGroup0 As String = ""
                            ' TableNameLst is form-level state and is changed here: binmaterial is
                            ' removed and product is added, and both changes remain after the
                            ' method returns.
                            TableNameLst.Remove("binmaterial")
                            ' The row is skipped when mechanic is not among the tables or when
                            ' GetTwoTableRelation returns 0.
                            If TableNameLst.IndexOf("mechanic") < 0 Then
                                Continue For
                            End If
                            If TableNameLst.IndexOf("product") < 0 Then TableNameLst.Add("product")
                            If GetTwoTableRelation(TableNameLst, sqlreportsum) = 0 Then
                                Continue For
                            End If
                            ' The 1= 1 start keeps the WHERE clause valid even when whatever
                            ' GetTwoTableRelation left in sqlreportsum and PublicWhere are both
                            ' empty.
                            sqlreportsum = " Where 1= 1" & sqlreportsum & PublicWhere
                            ' SUMStatement is reused here to build the comma-separated FROM list
                            ' of the tables in TableNameLst.
                            For w As Integer = 0 To TableNameLst.Count - 1
                                If SUMStatement = "" Then
                                    SUMStatement = TableNameLst(w)
                                Else
                                    SUMStatement &= "," & TableNameLst(w)
                                End If
                            Next
                            Dim OtherNames As Integer = 0
                            Dim ocg As New DataTable
                            SumGroup = "P.Name"
                            ' OtherNames becomes 1 when a CapName value1 matches either fixed
                            ' pattern. It selects the OtherName grouping below and, after the
                            ' query, the table-style output.
                            Dim OtherNamesConfigsql As String = "select value1 from systemset where kind='CapName' and (value1 like '%示例义齿%' or value1 like '%样板齿科%' )"
                            ocg = DataS(OtherNamesConfigsql)
                            If ocg.Rows.Count > 0 Then
                                OtherNames = 1
                            End If
                            ' When IsShowSumPrice is nonzero, a fourth column summing the mdetail
                            ' column named by Price is added to each grouped query.
                            If IsShowSumPrice = 0 Then
                                SumOtherName = ""
                            Else
                                SumOtherName = ",SUM(mdetail." & Price & ") "
                            End If
                            ' Each grouped query returns a name or kind, a count cast to float and
                            ' Unit, plus the optional price sum. For TotalProduct with OtherNames
                            ' 0 the name is Product.name, or POthername falling back to PName when
                            ' getIsCol reports a POtherName column.
                            If (tb.Rows(i)("ItemField").ToString = "TotalProduct" Or tb.Rows(i)("ItemField").ToString = "AllTotalProduct") And OtherNames = 0 Then
                                SumGroup = "P.Name"
                                SumGroup0 = " Product.name "
                                If getIsCol("POtherName") = True Then
                                    SumGroup0 = "(Case when Isnull(POthername,'') <>'' then PValue.POthername else PValue.PName end )   "
                                    SumGroup = SumGroup0
                                End If
                                sqlreportsum = "Select " & SumGroup0 & " name ,cast(count(1) as float),Unit " & SumOtherName & " from  " & SUMStatement & sqlreportsum & " Group by  " & SumGroup0 & ",Unit"
                            ElseIf (tb.Rows(i)("ItemField").ToString = "TotalProduct" Or tb.Rows(i)("ItemField").ToString = "AllTotalProduct") And OtherNames = 1 Then
                                ' With OtherNames 1 the shown name is product.OtherName when
                                ' non-empty, else Product.name, grouped by both columns and Unit;
                                ' SumGroup stays P.Name for the union below.
                                sqlreportsum = "Select  (case when isnull(product.OtherName,'')<>'' then product.OtherName else Product.name end ),cast(count(1) as float),Unit " & SumOtherName & " from  " & SUMStatement & sqlreportsum & " Group by product.OtherName,product.Name,Unit"
                            ElseIf tb.Rows(i)("ItemField").ToString = "TotalCount" Then
                                SumGroup = ""
                                ' TotalCount returns a single count of distinct Mechanic.ID, and
                                ' the row is skipped altogether when OtherNames is 1.
                                sqlreportsum = "Select Count(Distinct Mechanic.ID) from  " & SUMStatement & sqlreportsum
                                If OtherNames = 1 Then
                                    Continue For
                                End If
                            Else
                                SumGroup = "P.Kind"
                                sqlreportsum = "Select Product.Kind ,cast(count(1) as float),Unit " & SumOtherName & " from  " & SUMStatement & sqlreportsum & " Group by  Product.Kind,Unit"
                            End If
                            ' UnionBinmaterial's SQL is appended only to grouped queries and only
                            ' when NoBinmaterial is 0; TotalCount has an empty SumGroup and never
                            ' gets it.
                            If SumGroup <> "" Then
                                If NoBinmaterial = 0 Then
                                    sqlreportsum &= UnionBinmaterial(SumGroup, "", SumOtherName)
                                End If
                            End If

                            sumdt = DataS(sqlreportsum)
                            ' An empty result produces no control for this row.
                            If sumdt.Rows.Count <= 0 Then
                                Continue For
                            End If
                            SUMStatement = ""
                            ' IsFormStyle 1 forces the table output, but TotalCount always uses
                            ' the flat text form.
                            If IsFormStyle = 1 Then
                                OtherNames = 1
                            End If
                            If tb.Rows(i)("ItemField").ToString = "TotalCount" Then
                                OtherNames = 0
                            End If
                            ' The flat form joins all cells into one string and skips blank ones;
                            ' each row's first cell is preceded by two spaces and each other cell
                            ' by one. Example: rows (Crown, 3, pc) and (Bridge, 2, pc) give "
                            ' Crown 3 pc  Bridge 2 pc".
                            If OtherNames = 0 Then
                                For iI As Integer = 0 To sumdt.Rows.Count - 1
                                    For iH As Integer = 0 To sumdt.Columns.Count - 1
                                        If sumdt.Rows(iI)(iH).ToString.Trim <> "" Then
                                            If SUMStatement = "" Or iH = 0 Then
                                                SUMStatement = SUMStatement & "  " & sumdt.Rows(iI)(iH)
                                            Else
                                                SUMStatement = SUMStatement & " " & sumdt.Rows(iI)(iH)
                                            End If
                                        End If
                                    Next
                                Next
                            Else
                                ' In the table form, each result row is appended to pro's name,
                                ' count, unit and price lists, which are not cleared here, and
                                ' pdata2.ForPrint draws them into Report; no memo box is added for
                                ' this row.
                                Dim pdata2 As New DentalLibrary.report.ProductSum
                                Dim iI As Integer = 0
                                ' ForPrint gets fixed layout values here: 9 columns, 1.8 for the
                                ' first column and 2 rows, raised to 3 below when the query
                                ' returned a price column.
                                pro.ColumnsNUM = 9
                                pro.FristColumns = 1.8
                                pro.RowsNUM = 2
                                For j As Integer = 0 To sumdt.Rows.Count - 1
                                    pro.Proname.Add(sumdt.Rows(j)(0))
                                    pro.ProNum.Add(sumdt.Rows(j)(1))
                                    pro.ProUnit.Add(sumdt.Rows(j)(2))
                                    ' The price shows "*" when IsFree is set or when no price
                                    ' column was queried.
                                    If Not IsFree And SumOtherName.Trim <> "" Then
                                        pro.ProPrice.Add(sumdt.Rows(j)(3))
                                    Else
                                        pro.ProPrice.Add("*")
                                    End If
                                Next
                                If sumdt.Columns.Count = 4 Then
                                    pro.RowsNUM = 3
                                End If
                                ' A RowHeight of 0 falls back to 0.8.
                                If RowHeight = 0 Then
                                    pro.RowHeight = 0.8
                                Else
                                    pro.RowHeight = RowHeight
                                End If
                                pro.Ttop = 0
                                pro.Fontstname = tb.Rows(i)("ItemFont")
                                pro.ZTsize = tb.Rows(i)("ItemSize")
                                If tb.Rows(i)("ItemBold") = 0 Then
                                    pro.Bold = False
                                Else
                                    pro.Bold = True
                                End If
                                pdata2.ForPrint(pro, Report)
                                Continue For
                            End If
                        End If
                        ' This memo box holds either the group placeholder or the flat summary
                        ' string built above.
                        objband.Controls.Add(GRControlType.grctMemoBox).Name = ControlName
                        If tb.Rows(i)("ItemName").ToString <> "" Then
                            ' In the group footer the text is a placeholder for the recordset
                            ' field, with ItemName before it for ItemProOrBack 0 and after it
                            ' otherwise. Elsewhere ItemName is joined to the flat summary, which
                            ' is used alone when ItemName is empty.
                            If Kind = 1 And objband.Name = "FooterGroup" Then
                                If tb.Rows(i)("ItemProOrBack") = 0 Then
                                    SUMStatement = tb.Rows(i)("ItemName").ToString & "[#" & ControlName & "#] "
                                Else
                                    SUMStatement = "[#" & ControlName & "#]  " & tb.Rows(i)("ItemName").ToString
                                End If
                            Else
                                If tb.Rows(i)("ItemProOrBack") = 0 Then
                                    SUMStatement = tb.Rows(i)("ItemName").ToString & "  " & SUMStatement
                                Else
                                    SUMStatement = SUMStatement & " " & tb.Rows(i)("ItemName").ToString
                                End If
                            End If
                        Else
                            If Kind = 1 And objband.Name = "FooterGroup" Then
                                SUMStatement = "[#" & ControlName & "#] "
                            End If
                        End If
                        Report.ControlByName(ControlName).AsMemoBox.Text = SUMStatement
                        Report.ControlByName(ControlName).AsMemoBox.WordWrap = True
                        Report.ControlByName(ControlName).AsMemoBox.Top = Report.PixelsToUnit(tb.Rows(i)("ItemY"))
                        ' The box spans the printable width (paper width minus both margins) and
                        ' the full band height with word wrap on, so a long summary wraps instead
                        ' of being sized by character count.
                        Report.ControlByName(ControlName).AsMemoBox.Width = Report.Printer.PaperWidth - Report.Printer.LeftMargin - Report.Printer.RightMargin
                        Report.ControlByName(ControlName).AsMemoBox.Height = objband.Height
                        Report.ControlByName(ControlName).AsMemoBox.Font.Name = tb.Rows(i)("ItemFont")
                        Report.ControlByName(ControlName).AsMemoBox.Font.Point = tb.Rows(i)("ItemSize")
                        If tb.Rows(i)("ItemBold") = 0 Then
                            Report.ControlByName(ControlName).AsMemoBox.Font.Bold = False
                        Else
                            Report.ControlByName(ControlName).AsMemoBox.Font.Bold = True
                        End If
                        If tb.Rows(i)("IsCenter") = 1 Then
                            Report.ControlByName(ControlName).AsMemoBox.Center = GRCenterStyle.grcsHorizontal
                            Report.ControlByName(ControlName).AsMemoBox.TextAlign = GRTextAlign.grtaMiddleLeft
                        ElseIf tb.Rows(i)("IsCenter") = 2 Then
                            Report.ControlByName(ControlName).AsMemoBox.AlignColumn = "(GridLeft)"
                            Report.ControlByName(ControlName).AsMemoBox.AlignColumnSide = GRAlignColumnStyle.gracsLeft
                            Report.ControlByName(ControlName).AsMemoBox.TextAlign = GRTextAlign.grtaMiddleCenter
                        ElseIf tb.Rows(i)("IsCenter") = 3 Then
                            Report.ControlByName(ControlName).AsMemoBox.AlignColumn = "(GridRight)"
                            Report.ControlByName(ControlName).AsMemoBox.AlignColumnSide = GRAlignColumnStyle.gracsRight
                            Report.ControlByName(ControlName).AsMemoBox.TextAlign = GRTextAlign.grtaMiddleRight
                        Else
                            Report.ControlByName(ControlName).AsMemoBox.TextAlign = GRTextAlign.grtaMiddleLeft
                            Report.ControlByName(ControlName).AsMemoBox.Left = Report.PixelsToUnit(tb.Rows(i)("ItemX"))
                        End If
                    ElseIf tb.Rows(i)("ItemField") = "" Or tb.Rows(i)("ItemField").ToString.IndexOf("Reserve") >= 0 Then
                        Continue For
                    Else
                        ' Any other field becomes a [#ItemField#] placeholder. Example: ItemField
                        ' Remark with ItemName "Note:" and ItemProOrBack 0 gives
                        ' "Note:[#Remark#]", and a row with ItemProOrBack 1 puts the name after
                        ' it.
                        objband.Controls.Add(GRControlType.grctMemoBox).Name = ControlName
                        If tb.Rows(i)("ItemName").ToString <> "" Then
                            If tb.Rows(i)("ItemProOrBack") = 0 Then
                                Report.ControlByName(ControlName).AsMemoBox.Text = "" & tb.Rows(i)("ItemName").ToString & "[#" & tb.Rows(i)("ItemField") & "#]"
                            Else
                                Report.ControlByName(ControlName).AsMemoBox.Text = "[#" & tb.Rows(i)("ItemField") & "#] " & tb.Rows(i)("ItemName").ToString & ""
                            End If
                        Else
                            Report.ControlByName(ControlName).AsMemoBox.Text = "[#" & tb.Rows(i)("ItemField") & "#] "
                        End If
                        Report.ControlByName(ControlName).AsMemoBox.Top = Report.PixelsToUnit(tb.Rows(i)("ItemY"))
                        ' This uses the same character-count width estimate as the static text: a
                        ' 16-character text gets width 16 / 2.2, about 7.27 units.
                        Report.ControlByName(ControlName).AsMemoBox.Width = Report.ControlByName(ControlName).AsMemoBox.Text.Length / 2.2
                        Report.ControlByName(ControlName).AsMemoBox.Height = Report.PixelsToUnit(fontTable.Height)
                        Report.ControlByName(ControlName).AsMemoBox.Font.Name = tb.Rows(i)("ItemFont")
                        Report.ControlByName(ControlName).AsMemoBox.Font.Point = tb.Rows(i)("ItemSize")
                        If tb.Rows(i)("ItemBold") = 0 Then
                            Report.ControlByName(ControlName).AsMemoBox.Font.Bold = False
                        Else
                            Report.ControlByName(ControlName).AsMemoBox.Font.Bold = True
                        End If
                        If tb.Rows(i)("IsCenter") = 1 Then
                            Report.ControlByName(ControlName).AsMemoBox.Center = GRCenterStyle.grcsHorizontal
                            Report.ControlByName(ControlName).AsMemoBox.TextAlign = GRTextAlign.grtaMiddleLeft
                        ElseIf tb.Rows(i)("IsCenter") = 2 Then
                            Report.ControlByName(ControlName).AsMemoBox.AlignColumn = "(GridLeft)"
                            Report.ControlByName(ControlName).AsMemoBox.AlignColumnSide = GRAlignColumnStyle.gracsLeft
                            Report.ControlByName(ControlName).AsMemoBox.TextAlign = GRTextAlign.grtaMiddleCenter
                        ElseIf tb.Rows(i)("IsCenter") = 3 Then
                            Report.ControlByName(ControlName).AsMemoBox.AlignColumn = "(GridRight)"
                            Report.ControlByName(ControlName).AsMemoBox.AlignColumnSide = GRAlignColumnStyle.gracsRight
                            Report.ControlByName(ControlName).AsMemoBox.TextAlign = GRTextAlign.grtaMiddleRight
                        Else
                            Report.ControlByName(ControlName).AsMemoBox.TextAlign = GRTextAlign.grtaMiddleLeft
                            Report.ControlByName(ControlName).AsMemoBox.Left = Report.PixelsToUnit(tb.Rows(i)("ItemX"))
                        End If


                    End If

                End If
            Next
            ' This is reached only without an exception. The Catch below swallows every exception,
            ' so a failure on any row ends the method silently and leaves the controls already
            ' created in place.
            If fontTable IsNot Nothing Then fontTable.Dispose()
        Catch ex As Exception
        End Try

    End Sub

End Class
