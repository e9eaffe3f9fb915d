Partial Public Class frmBooking
   Inherits System.Windows.Forms.Form

   ''' <summary>
   ''' Prices the quantity in column 5 of grid row j by drawing stock from the oldest batch first,
   ''' and writes one Detail row for each batch it uses. It returns the total cost, or Nothing when
   ''' a lookup fails or the batches never cover the request. sid goes into each Detail's SID. A
   ''' positive lstcount turns on the barcode lookup that uses strBars. RealPrice is copied into
   ''' each Detail row except the one for a partly used first batch.
   ''' </summary>
   Private Function GetPrice(ByVal j As Integer, ByVal sid As Integer, ByVal lstcount As Integer, ByVal strBars As String, ByVal RealPrice As Decimal)
      Dim rs As New ADODB.Recordset, rs1 As New ADODB.Recordset, rs2 As New ADODB.Recordset
      Dim strsql As String, strs As String, strbarcode As String, strUnit As String, dec1 As Decimal, bf As Decimal, edf As Decimal
      Dim pjid As Integer, bdid As Integer = 0, j1 As Integer, j2 As Integer, intUnitID As Integer = 0
      ' MulPrice stays 1 when no unit row is found, so prices then depend only on the batch's own
      ' Formula.
      Dim MulPrice As Decimal = 1
      strUnit = ""
      pjid = 0
'基药数量
      strsql = "SELECT U.ID,U.Unit,U.Formula,U.PJID FROM Unit U LEFT JOIN NeedBooking NB ON NB.PJID = U.PJID AND NB.UnitID = U.ID WHERE NB.ID = " & dgvResult.CurrentRow.Cells(15).Value & ""
      rs.Open(strsql, cnnGlobal, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
      If rs.RecordCount > 0 Then
         intUnitID = rs.Fields(0).Value
         strUnit = rs.Fields(1).Value
         MulPrice = rs.Fields(2).Value
         pjid = rs.Fields(3).Value
      End If
      rs.Close()
      ' Looks up PJ.Num by the name and spec of row j, with single quotes doubled. It needs
      ' exactly one match with a positive, non-null Num; otherwise the function exits and returns
      ' Nothing. bf then holds that Num.
      strsql = "select Num from PJ where Name = '" & Replace(dgvResult.Rows(j).Cells(3).Value & "", "'", "''") & "'" & "and Type = '" & Replace(dgvResult.Rows(j).Cells(4).Value & "", "'", "''") & "'"
      rs.Open(strsql, cnnGlobal, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
      If rs.RecordCount = 1 Then
         If IsDBNull(rs.Fields(0).Value) = False Then '到货批次数量
            If rs.Fields(0).Value <= 0 Then
               rs.Close()
               Exit Function
            Else
               bf = rs.Fields(0).Value
            End If
         Else
            rs.Close()
            Exit Function

         End If
      Else '未产生到货批次
         rs.Close()
         Exit Function
      End If
      rs.Close()
      ' Walks the batches from newest to oldest and adds each CurrentNum into edf until the total
      ' reaches bf; bdid marks the batch where that happens. For example, with bf 10 and newest
      ' CurrentNum values of 6 and then 7, edf becomes 13, so edf − bf = 3 is the overshoot later
      ' taken off the first batch.
      strsql = "select * from BDetail where pjid = " & pjid & " ORDER BY id desc"
      rs.Open(strsql, cnnGlobal, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
      If rs.RecordCount > 0 Then
         rs.MoveFirst()
         For j1 = 0 To rs.RecordCount - 1
            If IsDBNull(rs.Fields("CurrentNum").Value) = False AndAlso IsNumeric(rs.Fields("CurrentNum").Value) = True Then
               edf = edf + rs.Fields("CurrentNum").Value
               If edf >= bf Then
                  bdid = rs.Fields("ID").Value
                  Exit For
               End If
            End If
            rs.MoveNext()
         Next
      Else
         rs.Close()
         Exit Function
      End If
      rs.Close()
      ' If bf was never reached (bdid 0) or no stock was counted, nothing is priced or written.
      If edf = 0 Or bdid = 0 Then
         Exit Function
      End If

      ' A second pass runs oldest first over batches that still hold stock. Price / Formula *
      ' MulPrice turns a batch price into the price per unit of the requested row. For example, a
      ' price of 12 with Formula 12 and MulPrice 1 gives 1.
      strsql = "select bd.Price,U.Formula,currentnum from BDetail bd left join unit u on u.id = bd.unitid where bd.pjid = " & pjid & " and currentnum > 0 ORDER BY bd.id"
      rs.Open(strsql, cnnGlobal, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
      If rs.RecordCount > 0 Then
         ' top 0 returns an empty recordset that has Detail's columns, so AddNew can build a new
         ' row on it.
         strs = "select top 0 * from Detail"
         rs1.Open(strs, cnnGlobal, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
         rs1.AddNew()
         rs.MoveFirst()
         If IsDBNull(rs.Fields("currentnum").Value) = False AndAlso IsNumeric(rs.Fields("currentnum").Value) = True Then
            ' The first batch offers currentnum minus the overshoot. For example, a currentnum of
            ' 9 with an overshoot of 3 leaves 6 available. A request of 5 fits, so it is priced
            ' and written entirely here.
            If CDec(dgvResult.Rows(j).Cells(5).Value) <= rs.Fields("currentnum").Value - (edf - bf) Then
               GetPrice = dgvResult.Rows(j).Cells(5).Value * rs.Fields("Price").Value / rs.Fields(1).Value * MulPrice
               rs1.Fields("Name").Value = Trim(dgvResult.Rows(j).Cells(3).Value)
               rs1.Fields("Type").Value = Trim(dgvResult.Rows(j).Cells(4).Value)
               rs1.Fields("Num").Value = Trim(dgvResult.Rows(j).Cells(5).Value)
               rs1.Fields("Unit").Value = strUnit
               rs1.Fields("Price").Value = rs.Fields("Price").Value / rs.Fields(1).Value * MulPrice
               ' Every Detail row written by this function gets PayPercent 100, and OneSum set to
               ' the same unit price as Price.
               rs1.Fields("PayPercent").Value = 100.0
               rs1.Fields("OneSum").Value = rs.Fields("Price").Value / rs.Fields(1).Value * MulPrice
               rs1.Fields("RealPrice").Value = RealPrice
               rs1.Fields("InputRemark").Value = Trim(dgvResult.Rows(j).Cells(1).Value)
               rs1.Fields("ApplyPerson").Value = Trim(dgvResult.Rows(j).Cells(1).Value)
               rs1.Fields("PJID").Value = pjid
               rs1.Fields("SID").Value = sid
               rs1.Fields("UnitID").Value = intUnitID
               If lstcount > 0 Then
                  ' strBars is placed inside IN (...) exactly as given, so the caller must pass a
                  ' ready SQL value list. The first matching row supplies Barcode, Producer and
                  ' PostilNumber, each copied only when it is not null.
                  strbarcode = "select Barcode,Producer,PostilNumber,ApprovePostilNumber from BDetail where Name='" & Replace(Trim(dgvResult.Rows(j).Cells(3).Value), "'", "''") & "' and Type='" & Replace(Trim(dgvResult.Rows(j).Cells(4).Value), "'", "''") & "' and Barcode in (" & strBars & ")"
                  rs2.Open(strbarcode, cnnGlobal, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
                  If rs2.RecordCount > 0 Then
                     If IsDBNull(rs2.Fields(0).Value) = False Then
                        rs1.Fields("Barcode").Value = rs2.Fields(0).Value
                     End If
                     If IsDBNull(rs2.Fields(1).Value) = False Then
                        rs1.Fields("Producer").Value = rs2.Fields(1).Value
                     End If
                     If IsDBNull(rs2.Fields(2).Value) = False Then
                        rs1.Fields("PostilNumber").Value = rs2.Fields(2).Value
                     End If
                  End If
                  rs2.Close()
               End If
               ' Update commits the new Detail row before the recordsets are closed and the
               ' function returns.
               rs1.Update()
               rs1.Close()
               rs.Close()
               Exit Function
            Else
               ' When the request is larger than what the first batch offers, all of that
               ' available part is taken. dec1 holds its cost, and edf is reused from here on as
               ' the quantity taken so far. For example, 6 available at a unit price of 1.5 gives
               ' dec1 = 9 and edf = 6.
               dec1 = CDec(rs.Fields("currentnum").Value - (edf - bf)) * rs.Fields("Price").Value / rs.Fields(1).Value * MulPrice
               edf = rs.Fields("currentnum").Value - (edf - bf)
               rs1.Fields("Name").Value = Trim(dgvResult.Rows(j).Cells(3).Value)
               rs1.Fields("Type").Value = Trim(dgvResult.Rows(j).Cells(4).Value)
               rs1.Fields("Num").Value = edf
               rs1.Fields("Unit").Value = strUnit
               rs1.Fields("Price").Value = rs.Fields("Price").Value / rs.Fields(1).Value * MulPrice
               rs1.Fields("PayPercent").Value = 100.0
               rs1.Fields("OneSum").Value = rs.Fields("Price").Value / rs.Fields(1).Value * MulPrice
               ' In this row only, RealPrice holds the batch cost dec1 rather than the RealPrice
               ' parameter.
               rs1.Fields("RealPrice").Value = dec1
               rs1.Fields("InputRemark").Value = Trim(dgvResult.Rows(j).Cells(1).Value)
               rs1.Fields("ApplyPerson").Value = Trim(dgvResult.Rows(j).Cells(1).Value)
               rs1.Fields("PJID").Value = pjid
               rs1.Fields("SID").Value = sid
               rs1.Fields("UnitID").Value = intUnitID
               If lstcount > 0 Then
                  strbarcode = "select Barcode,Producer,PostilNumber,ApprovePostilNumber from BDetail where Name='" & Replace(Trim(dgvResult.Rows(j).Cells(3).Value), "'", "''") & "' and Type='" & Replace(Trim(dgvResult.Rows(j).Cells(4).Value), "'", "''") & "' and Barcode in (" & strBars & ")"
                  rs2.Open(strbarcode, cnnGlobal, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
                  If rs2.RecordCount > 0 Then
                     If IsDBNull(rs2.Fields(0).Value) = False Then
                        rs1.Fields("Barcode").Value = rs2.Fields(0).Value
                     End If
                     If IsDBNull(rs2.Fields(1).Value) = False Then
                        rs1.Fields("Producer").Value = rs2.Fields(1).Value
                     End If
                     If IsDBNull(rs2.Fields(2).Value) = False Then
                        rs1.Fields("PostilNumber").Value = rs2.Fields(2).Value
                     End If
                  End If
                  rs2.Close()
               End If
               rs1.Update()
               rs1.Close()
            End If
         End If
         ' Moves on to the second batch. The loop below then runs once for each of the remaining
         ' RecordCount − 1 batches.
         rs.MoveNext()
         For j2 = 0 To rs.RecordCount - 2
            ' Batches after the first are drawn on only while row j is selected. The MoveNext at
            ' the end of the loop body sits inside this check as well.
            If dgvResult.Rows(j).Selected = True Then
               If IsDBNull(rs.Fields("currentnum").Value) = False AndAlso IsNumeric(rs.Fields("currentnum").Value) = True Then
                  ' The amount still needed is column 5 minus edf. If this batch covers it, the
                  ' cost of that amount is added to dec1 and the function ends. For example, with
                  ' a request of 10, edf 6 and dec1 9, a batch of 8 at unit price 2 covers the 4
                  ' still needed, so the function returns 9 + 8 = 17.
                  If CDec(dgvResult.Rows(j).Cells(5).Value) - edf <= rs.Fields("currentnum").Value Then  '控制付款数量
                     GetPrice = dec1 + (CDec(dgvResult.Rows(j).Cells(5).Value) - edf) * rs.Fields("Price").Value / rs.Fields(1).Value * MulPrice
                     strs = "select top 0 * from Detail"
                     rs1.Open(strs, cnnGlobal, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
                     rs1.AddNew()
                     rs1.Fields("Name").Value = Trim(dgvResult.Rows(j).Cells(3).Value)
                     rs1.Fields("Type").Value = Trim(dgvResult.Rows(j).Cells(4).Value)
                     ' This row's Num is only the remainder still needed, not the batch's whole
                     ' stock.
                     rs1.Fields("Num").Value = Trim(dgvResult.Rows(j).Cells(5).Value) - edf
                     rs1.Fields("UnitID").Value = intUnitID
                     rs1.Fields("Price").Value = rs.Fields("Price").Value / rs.Fields(1).Value * MulPrice
                     rs1.Fields("PayPercent").Value = 100.0
                     rs1.Fields("OneSum").Value = rs.Fields("Price").Value / rs.Fields(1).Value * MulPrice
                     rs1.Fields("RealPrice").Value = RealPrice
                     rs1.Fields("InputRemark").Value = Trim(dgvResult.Rows(j).Cells(1).Value)
                     rs1.Fields("ApplyPerson").Value = Trim(dgvResult.Rows(j).Cells(1).Value)
                     rs1.Fields("PJID").Value = pjid
                     rs1.Fields("SID").Value = sid
                     rs1.Fields("UnitID").Value = intUnitID
                     If lstcount > 0 Then
                        strbarcode = "select Barcode,Producer,PostilNumber,ApprovePostilNumber from BDetail where Name='" & Replace(Trim(dgvResult.Rows(j).Cells(3).Value), "'", "''") & "' and Type='" & Replace(Trim(dgvResult.Rows(j).Cells(4).Value), "'", "''") & "' and Barcode in (" & strBars & ")"
                        rs2.Open(strbarcode, cnnGlobal, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
                        If rs2.RecordCount > 0 Then
                           If IsDBNull(rs2.Fields(0).Value) = False Then
                              rs1.Fields("Barcode").Value = rs2.Fields(0).Value
                           End If
                           If IsDBNull(rs2.Fields(1).Value) = False Then
                              rs1.Fields("Producer").Value = rs2.Fields(1).Value
                           End If
                           If IsDBNull(rs2.Fields(2).Value) = False Then
                              rs1.Fields("PostilNumber").Value = rs2.Fields(2).Value
                           End If
                        End If
                        rs2.Close()
                     End If
                     rs1.Update()
                     rs1.Close()
                     rs.Close()
                     Exit Function
                  Else
                     ' Otherwise the whole batch is consumed and its cost and quantity are added
                     ' to dec1 and edf before the loop moves on. If every batch runs out first,
                     ' GetPrice is never assigned and the function returns Nothing, even though
                     ' Detail rows have already been written.
                     dec1 = dec1 + rs.Fields("currentnum").Value * rs.Fields("Price").Value / rs.Fields(1).Value * MulPrice
                     edf = edf + rs.Fields("currentnum").Value
                     strs = "select top 0 * from Detail"
                     rs1.Open(strs, cnnGlobal, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
                     rs1.AddNew()
                     rs1.Fields("Name").Value = Trim(dgvResult.Rows(j).Cells(3).Value)
                     rs1.Fields("Type").Value = Trim(dgvResult.Rows(j).Cells(4).Value)
                     rs1.Fields("Price").Value = rs.Fields("Price").Value / rs.Fields(1).Value * MulPrice
                     rs1.Fields("Num").Value = rs.Fields("currentnum").Value
                     rs1.Fields("UnitID").Value = intUnitID
                     rs1.Fields("PayPercent").Value = 100.0
                     rs1.Fields("OneSum").Value = rs.Fields("Price").Value / rs.Fields(1).Value * MulPrice
                     rs1.Fields("RealPrice").Value = RealPrice
                     rs1.Fields("InputRemark").Value = Trim(dgvResult.Rows(j).Cells(1).Value)
                     rs1.Fields("ApplyPerson").Value = Trim(dgvResult.Rows(j).Cells(1).Value)
                     rs1.Fields("PJID").Value = pjid
                     rs1.Fields("SID").Value = sid
                     rs1.Fields("UnitID").Value = intUnitID
                     If lstcount > 0 Then
                        strbarcode = "select Barcode,Producer,PostilNumber,ApprovePostilNumber from BDetail where Name='" & Replace(Trim(dgvResult.Rows(j).Cells(3).Value), "'", "''") & "' and Type='" & Replace(Trim(dgvResult.Rows(j).Cells(4).Value), "'", "''") & "' and Barcode in (" & strBars & ")"
                        rs2.Open(strbarcode, cnnGlobal, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
                        If rs2.RecordCount > 0 Then
                           If IsDBNull(rs2.Fields(0).Value) = False Then
                              rs1.Fields("Barcode").Value = rs2.Fields(0).Value
                           End If
                           If IsDBNull(rs2.Fields(1).Value) = False Then
                              rs1.Fields("Producer").Value = rs2.Fields(1).Value
                           End If
                           If IsDBNull(rs2.Fields(2).Value) = False Then
                              rs1.Fields("PostilNumber").Value = rs2.Fields(2).Value
                           End If
                        End If
                        rs2.Close()
                     End If
                     rs1.Update()
                     rs1.Close()
                  End If
               End If
               rs.MoveNext()
            End If
         Next
      Else
         rs.Close()
         Exit Function
      End If
      rs.Close()
   End Function


End Class
