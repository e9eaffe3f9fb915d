' Builds tooth-chart images and item summaries from the database through the ADODB global
' connection cnnGlobal. selectThird walks the msgResult grid, and for each row whose column 1
' matches txtFNo it reads that row's MDetail records. It then draws a four-quadrant position chart
' into a bitmap and writes the positions and kinds into the grid. getItemInfo reads the Mechanic
' record at grid row intPRow and fills form fields with header data, per-kind tooth summaries,
' colors, materials and raw-material weights. Both methods map grid row r to listID(r - 1), so
' listID must stay aligned with the grid's data rows.
Imports ADODB

Partial Public Class frmFinished
    Inherits System.Windows.Forms.Form

#Region "成品处理"

#End Region


#Region "模版三"
    Private Function selectThird()
        ' With two or fewer rows the loop below (1 To Rows - 2) would cover no data rows, so the
        ' method stops here.
        If Me.msgResult.Rows <= 2 Then
            Exit Function
        End If

        Dim bl As Bitmap
        Dim strs As String
        Dim m As Integer
        Dim strSUp As Integer
        Dim strXLow As Integer
        Dim strList As ArrayList
        Dim strFKind As String
        strs = ""
        m = 0
        Dim StrDown As String
        Dim Rec As New Recordset
        strList = New ArrayList
        ' strList and strFKind are cleared again for each matched row, so kinds gathered for one
        ' matched row do not carry into later matched rows.
        strFKind = "" '前一个分类
        'strSUp=-35，上部在图片上的起始X坐标
        strSUp = -35
        strXLow = 0

        Dim penL As New Pen(Color.Black, 1)
        ' A single 120x24 bitmap is repainted for every matched row; the white fill further down
        ' clears the previous chart first.
        bl = New Bitmap(120, 24)
        Dim g As Graphics = Graphics.FromImage(bl)
        Dim penW As New Pen(Color.White)
        Dim fnt1 As New Font("Arial", 9)
        Dim fnt2 As New Font("Arial", 7.5)

        ' Row 0 and the last grid row are skipped, and grid row i reads its detail key from
        ' listID(i - 1).
        For i As Integer = 1 To Me.msgResult.Rows - 2
            If Trim(Me.msgResult.TextMatrix(i, 1)) = Me.txtFNo.Text Then
                strs = ""
                m = 0
                strList.Clear()
                strFKind = ""
                StrDown = "Select * from MDetail where MID=" & listID(i - 1) & " order by TPosition"
                ' The one Recordset is reused, so it must be closed before the next matched row
                ' opens it.
                Rec.Open(StrDown, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
                If Rec.RecordCount > 0 Then
                    For j As Integer = 0 To Rec.RecordCount - 1
                        ' Only records with a Toothkind contribute, and TPosition is read inside
                        ' this branch, so a position on a record with a null kind is left out.
                        If IsDBNull(Rec.Fields("Toothkind").Value) = False Then
                            ' strList keeps the kinds distinct: kinds A, A, B give strFKind "A,B".
                            If strList.IndexOf(Rec.Fields("Toothkind").Value) < 0 Then
                                strList.Add(Rec.Fields("Toothkind").Value)
                                If strFKind = "" Then
                                    strFKind = Rec.Fields("Toothkind").Value
                                Else
                                    strFKind = strFKind & "," & Rec.Fields("Toothkind").Value
                                End If
                            End If
                            If IsDBNull(Rec.Fields("TPosition").Value) = False Then
                                If strs = "" Then
                                    strs = Rec.Fields("TPosition").Value
                                Else
                                    ' The duplicate check is a substring test on the joined text,
                                    ' so a position whose text already appears anywhere in strs,
                                    ' even inside a longer entry, is not added.
                                    If strs.IndexOf(Rec.Fields("TPosition").Value) < 0 Then
                                        strs = strs & "," & Rec.Fields("TPosition").Value
                                    End If
                                End If
                            End If
                        End If
                        Rec.MoveNext()
                    Next
                    g.FillRectangle(Brushes.White, 0, 0, bl.Width, bl.Height)
                    ' With strSUp = -35 and strXLow = 0, the horizontal line runs from x 0 to 100
                    ' at y = fnt1.Height - 1. The vertical line at x 50 crosses it, splitting the
                    ' bitmap into four quadrants.
                    g.DrawLine(penL, strSUp + 35, strXLow + fnt1.Height - 1, strSUp + 135, strXLow + fnt1.Height - 1)
                    g.DrawLine(penL, strSUp + 85, strXLow + fnt1.Height + 16, strSUp + 85, strXLow + fnt1.Height - 11)

                    Dim strTL As String = ""
                    Dim strTR As String = ""
                    Dim strBL As String = ""
                    Dim strBR As String = ""
                    Dim strBU As String = ""
                    Dim strBX As String = ""
                    Dim strL As String = ""
                    Dim strR As String = ""
                    Dim strU As String = ""
                    Dim strX As String = ""
                    ' The ten strings are passed in empty and read afterwards, so ChrToPos has to
                    ' fill them from the comma list in strs.
                    ChrToPos(strs, strTL, strTR, strBL, strBR, strBU, strBX, strL, strR, strU, strX, 0)

                    If strTL <> "" Then
                        ' The upper-left text starts at x = 30 - 4 per character, so longer text
                        ' moves left, away from the vertical line at x 50; "12" starts at x 22.
                        g.DrawString(strTL, fnt2, Brushes.Black, strSUp + 35 + 30 - strTL.Length * 4, strXLow + fnt1.Height - CInt(fnt2.Height * 3 / 2) + 5)
                    End If
                    If strTR & strBU <> "" Then
                        ' strTR and strBU share the upper-right slot, starting at x 75 and moved
                        ' left by 3 per character of strTR only.
                        g.DrawString(strTR & strBU, fnt2, Brushes.Black, strSUp + 35 + 75 - strTR.Length * 3, strXLow + fnt1.Height - CInt(fnt2.Height * 3 / 2) + 5)
                    End If
                    If strBL & strBX <> "" Then
                        ' This text goes below the horizontal line on the right; strBR further
                        ' down goes below it on the left.
                        g.DrawString(strBL & strBX, fnt2, Brushes.Black, strSUp + 35 + 75 - strBL.Length * 3, strXLow + fnt1.Height + CInt(fnt2.Height / 2) - 7)
                    End If
                    If strBR <> "" Then
                        g.DrawString(strBR, fnt2, Brushes.Black, strSUp + 35 + 30 - strBR.Length * 4, strXLow + fnt1.Height + CInt(fnt2.Height / 2) - 7)
                    End If

                    ' Setting Row and Col picks the cell that CellPicture applies to, here the
                    ' second-to-last column.
                    Me.msgResult.Row = i
                    Me.msgResult.Col = Me.msgResult.Cols - 2
                    Me.msgResult.RowHeight(i) = 400
                    ' The picture and text are written only when that column's header is 牙位. The
                    ' leading spaces push the position text past the picture, while column 8 gets
                    ' the kinds in every case.
                    If Me.msgResult.TextMatrix(0, Me.msgResult.Col) = "牙位" Then
                        Me.msgResult.CellPicture = bl
                        Me.msgResult.TextMatrix(i, 7) = "                             " & strs
                    End If
                    Me.msgResult.TextMatrix(i, 8) = strFKind
                End If
                ' Close sits inside the match branch because Open happens only there; the shared
                ' Recordset must be closed before the next matched row opens it.
                Rec.Close()
            End If
        Next
        g.Dispose()
        penL.Dispose()
        penW.Dispose()
        fnt1.Dispose()
        fnt2.Dispose()
    End Function
#End Region
#Region "定制表格的选择功能"
    Private Function getItemInfo()
        Dim strTKind As String = ""                '种类
        Dim strHSql As String = ""                  '分类的所有牙位
        Dim i As Integer
        Dim intC As Integer = 0
        Dim Rec As New Recordset
        Dim strPrice As String = ""                '价格
        Dim strSql As String
        listTKindP.Clear()
        ' The header fields are cleared so that a missing Mechanic record leaves them empty rather
        ' than holding the previous row's values; datFDate is not cleared.
        Me.strHospitalName = ""
        Me.strAreaName = ""
        Me.strBoxNum = ""
        Me.strSaleMan = ""
        Me.strAllPos = ""
        strSql = "select HName,Area,DeliverDate,FinishDate,BoxNo from Mechanic where ID=" & listID(Me.intPRow - 1) & ""
        Rec.Open(strSql, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
        If Rec.RecordCount > 0 Then
            If IsDBNull(Rec.Fields(0).Value) = False Then
                Me.strHospitalName = Rec.Fields(0).Value
            End If
            If IsDBNull(Rec.Fields(1).Value) = False Then
                Me.strAreaName = Rec.Fields(1).Value
            End If
            ' FinishDate is preferred and DeliverDate is used when it is null. When both are null,
            ' datFDate keeps its earlier value.
            If IsDBNull(Rec.Fields(3).Value) = False Then
                Me.datFDate = Rec.Fields(3).Value
            Else
                If IsDBNull(Rec.Fields(2).Value) = False Then
                    Me.datFDate = Rec.Fields(2).Value
                End If
            End If
            If IsDBNull(Rec.Fields(4).Value) = False Then
                strBoxNum = Rec.Fields(4).Value
            End If
        End If
        Rec.Close()
        ' Single quotes in the hospital name are doubled so the name stays one SQL string literal.
        Me.strSaleMan = modDataBase.GetFirstRecord("select SalesMan from Hospital where Name='" & Replace(Me.strHospitalName, "'", "''") & "'", 0, 0)
        Me.strKindAndCount = ""
        Me.strKind = ""
        ' Ordering by ToothKind keeps each kind's records together, which the change detection
        ' below needs: a kind split across non-adjacent records would be emitted as two groups.
        strSql = "select ToothKind,TPosition,IsCard,Price from MDetail where MID=" & listID(Me.intPRow - 1) & " order by ToothKind,TPosition"
        Rec.Open(strSql, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
        If Rec.RecordCount > 0 Then
            For i = 0 To Rec.RecordCount - 1
                If IsDBNull(Rec.Fields(0).Value) = False Then
                    If strTKind = "" Then
                        strTKind = Rec.Fields(0).Value
                        ' Prices appear only when chkPrintPrice is checked and gUserPurview has
                        ' "1" at index 28; otherwise strPrice is empty.
                        If Me.chkPrintPrice.Checked And gUserPurview.Substring(28, 1) = "1" Then
                            strPrice = Rec.Fields(3).Value & "元×"
                        Else
                            strPrice = ""
                        End If
                    End If
                    ' A kind change flushes the previous group. For records (A,11,100),
                    ' (A,12,100), (B,21,50), record 3 appends "A(11,12)100元×2个;" to strItems and
                    ' sets strKindAndCount to "A2个". The final flush then adds "B(21)50元×1个",
                    ' giving "A2个,B1个".
                    If strTKind <> Rec.Fields(0).Value Then
                        Me.strItems = Me.strItems & strTKind & strHSql & ")" & strPrice & intC.ToString & "个;"
                        Me.listTKindP.Add(strTKind & strHSql & ")" & intC.ToString & "个")
                        If Me.strKindAndCount = "" Then
                            Me.strKindAndCount = strTKind & intC.ToString & "个"
                            Me.strKind = strTKind
                        Else
                            Me.strKindAndCount = Me.strKindAndCount & "," & strTKind & intC.ToString & "个"
                            Me.strKind = Me.strKind & "," & strTKind
                        End If
                        strHSql = ""
                        intC = 0
                        strTKind = Rec.Fields(0).Value
                        If Me.chkPrintPrice.Checked And gUserPurview.Substring(28, 1) = "1" Then
                            strPrice = Rec.Fields(3).Value & "元×"
                        Else
                            strPrice = ""
                        End If
                    End If
                    If strHSql = "" Then
                        strHSql = "("
                    End If
                    ' A comma goes in before every position except the first of a group.
                    If strHSql <> "(" Then
                        strHSql = strHSql & ","
                    End If
                    ' Positions 50–59 count as 上颌 and 60–69 as 下颌, and 11–49 are listed by number.
                    ' Other values add nothing to the text or the count.
                    If Rec.Fields(1).Value >= 50 And Rec.Fields(1).Value < 60 Then
                        strHSql = strHSql & "上颌"
                        intC = intC + 1
                    ElseIf Rec.Fields(1).Value >= 60 And Rec.Fields(1).Value < 70 Then
                        strHSql = strHSql & "下颌"
                        intC = intC + 1
                    ElseIf Rec.Fields(1).Value > 10 And Rec.Fields(1).Value < 50 Then
                        strHSql = strHSql & Rec.Fields(1).Value
                        intC = intC + 1
                    End If
                    ' strAllPos gathers the positions of every kind, using the same
                    ' substring-based duplicate test as selectThird.
                    If Me.strAllPos = "" Then '所有牙位
                        Me.strAllPos = Rec.Fields(1).Value
                    Else
                        If Me.strAllPos.IndexOf(Rec.Fields(1).Value) < 0 Then
                            Me.strAllPos = Me.strAllPos & "," & Rec.Fields(1).Value
                        End If
                    End If
                End If
                ' strPrice is refreshed after each record, so the price emitted for a group is
                ' that of its last record.
                If Me.chkPrintPrice.Checked And gUserPurview.Substring(28, 1) = "1" Then
                    strPrice = Rec.Fields(3).Value & "元×"
                Else
                    strPrice = ""
                End If
                Rec.MoveNext()
                ' The last group has no following kind change to flush it, so it is written here.
                ' strItems is only appended to in this method, so whatever it held before stays in
                ' front.
                If i = Rec.RecordCount - 1 Then
                    Me.strItems = Me.strItems & strTKind & strHSql & ")" & strPrice & intC.ToString & "个"
                    Me.listTKindP.Add(strTKind & strHSql & ")" & intC.ToString & "个")
                    If Me.strKindAndCount = "" Then
                        Me.strKindAndCount = strTKind & intC.ToString & "个"
                        Me.strKind = strTKind
                    Else
                        Me.strKindAndCount = Me.strKindAndCount & "," & strTKind & intC.ToString & "个"
                        Me.strKind = Me.strKind & "," & strTKind
                    End If
                End If
            Next
        End If
        Rec.Close()
        Me.strColor = ""
        ' Colors are joined distinctly with commas; the SQL filter and the "" check both keep
        ' empty values out.
        strSql = "select Distinct Color from MDetail where MID=" & listID(Me.intPRow - 1) & " and Color<>''"
        Rec.Open(strSql, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
        If Rec.RecordCount > 0 Then
            For i = 0 To Rec.RecordCount - 1
                If IsDBNull(Rec.Fields(0).Value) = False Then
                    If Rec.Fields(0).Value <> "" Then
                        If strColor = "" Then
                            Me.strColor = Rec.Fields(0).Value
                        Else
                            Me.strColor = Me.strColor & "," & Rec.Fields(0).Value
                        End If
                    End If
                End If
                Rec.MoveNext()
            Next
        End If
        Rec.Close()
        Me.strMaterial = ""
        ' Materials are collected in the same way as colors, into strMaterial.
        strSql = "select Distinct Material from MDetail where MID=" & listID(Me.intPRow - 1) & " and Material<>''"
        Rec.Open(strSql, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
        If Rec.RecordCount > 0 Then
            For i = 0 To Rec.RecordCount - 1
                If IsDBNull(Rec.Fields(0).Value) = False Then
                    If Rec.Fields(0).Value <> "" Then
                        If strMaterial = "" Then
                            Me.strMaterial = Rec.Fields(0).Value
                        Else
                            Me.strMaterial = Me.strMaterial & "," & Rec.Fields(0).Value
                        End If
                    End If
                End If
                Rec.MoveNext()
            Next
        End If
        Rec.Close()
        ' Each BInMaterial record with both a name and a count appends name, optional price and
        ' count followed by 克； to strItems, after the tooth entries.
        strSql = "select MName,MCount from BInMaterial where MID=" & listID(Me.intPRow - 1) & " and MName<>''"
        Rec.Open(strSql, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
        If Rec.RecordCount > 0 Then '原料
            For i = 0 To Rec.RecordCount - 1
                If IsDBNull(Rec.Fields(0).Value) = False And IsDBNull(Rec.Fields(1).Value) = False Then
                    If chkPrintPrice.Checked And gUserPurview.Substring(28, 1) = "1" Then
                        ' The unit price comes from PJ by material name, with quotes doubled as
                        ' for the hospital lookup.
                        strPrice = modDataBase.GetFirstRecord("select Price from PJ where Name='" & Replace(CStr(Rec.Fields(0).Value), "'", "''") & "'", 0, 0) & "元×"
                    Else
                        strPrice = ""
                    End If
                    Me.strItems = Me.strItems & Rec.Fields(0).Value & strPrice & Rec.Fields(1).Value & "克；"
                End If
                Rec.MoveNext()
            Next
        End If
        Rec.Close()
    End Function
#End Region
End Class
