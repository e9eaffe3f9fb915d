' Lists the material lines of one doctor and one material over a date range in the msgMdetail
' grid, then adds a subtotal row. sMDay reads the rows through ADODB, writes one grid row per
' record and closes the recordset. It then sums the grid's own cell text rather than the
' recordset. The grid is expected to start with a header row and one blank row, since writing
' begins at row 1 and each record appends the next blank row.
Imports ADODB

Public Class frmMDetail

    Private Sub frmMDetail_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load


    End Sub

    ''' <summary>
    ''' strTKind is put into the SQL unquoted as a Mechanic column name, so it picks which date
    ''' column is filtered. gDatePar wraps the date values.
    ''' </summary>
    Public Function sMDay(ByVal datS As Date, ByVal datEnd As Date, ByVal strTKind As String, ByVal Docstr As String, ByVal Materialstr As String)
        Dim rsTmp As New Recordset
        Dim i As Integer, j As Integer
        Dim strSQL As String
        Dim dbTotal As Decimal, dbMaterial As Decimal, dbTotalMoney As Decimal

        strSQL = ""

        ' MSub is selected twice, so the field indexes are 0 DName, 1 PName, 2 MName, 3 MCount, 4
        ' MSub, 5 MSub, 6 Money and 7 FactureNo. Field j lands in grid column j+1.
        strSQL = "select m.DName,m.PName,b.MName,b.MCount,b.MSub,b.MSub,p.Money,m.FactureNo "
        strSQL = strSQL & " from binmaterial b,Mechanic m left join PriceList p on m.ID=p.mid and p.PayKind=1"
        strSQL = strSQL & " where b.MID=m.ID and m." & strTKind & ">=" & gDatePar & datS & gDatePar
        strSQL = strSQL & " And m." & strTKind & " <= " & gDatePar & datEnd & gDatePar
        strSQL = strSQL & " and m.DName='" & Replace(Docstr, "'", "''") & "' and b.MName='" & Replace(Materialstr, "'", "''") & "'"
        strSQL = strSQL & " order by m.DName,b.MName"

        rsTmp.Open(strSQL, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
        Try
        If rsTmp.RecordCount > 0 Then
            For i = 1 To rsTmp.RecordCount
                For j = 0 To 6
                    ' Column 0 holds FactureNo. It is rewritten on each pass of j with the same
                    ' value.
                    If Not IsDBNull(rsTmp.Fields(7).Value) Then Me.msgMdetail.TextMatrix(i, 0) = rsTmp.Fields(7).Value
                    If j = 4 Then
                        ' Column 5 becomes the unit price rather than the raw MSub. For example,
                        ' MSub 30 and MCount 3 give 10. The cell stays blank when the count is not
                        ' positive.
                        If rsTmp.Fields(3).Value > 0 Then Me.msgMdetail.TextMatrix(i, j + 1) = rsTmp.Fields(4).Value / rsTmp.Fields(3).Value
                    Else
                        If Not IsDBNull(rsTmp.Fields(j).Value) Then Me.msgMdetail.TextMatrix(i, j + 1) = rsTmp.Fields(j).Value
                    End If
                Next
                Me.msgMdetail.AddItem("")
                rsTmp.MoveNext()
            Next
        End If
        Finally
            rsTmp.Close()
        End Try



        ' Two rows means only the header and the blank row, so there is nothing to subtotal.
        If Me.msgMdetail.Rows <= 2 Then Exit Function

        dbTotal = 0
        dbMaterial = 0
        dbTotalMoney = 0
        ' The last row is the blank one added after the final record, so it is left out. Column 4
        ' sums the counts, column 6 sums MSub and column 7 sums Money.
        For i = 1 To Me.msgMdetail.Rows - 2
            If IsNumeric(Me.msgMdetail.TextMatrix(i, 3)) Then
                If Me.msgMdetail.TextMatrix(i, 3) > 0 Then
                End If
            End If

            If IsNumeric(Me.msgMdetail.TextMatrix(i, 4)) Then
                dbMaterial = dbMaterial + Me.msgMdetail.TextMatrix(i, 4)
            End If
            If IsNumeric(Me.msgMdetail.TextMatrix(i, 6)) Then
                dbTotal = dbTotal + Me.msgMdetail.TextMatrix(i, 6)
            End If
            If IsNumeric(Me.msgMdetail.TextMatrix(i, 7)) Then
                dbTotalMoney = dbTotalMoney + Me.msgMdetail.TextMatrix(i, 7)
            Else
                ' A missing price is shown as 0, so the row still looks complete next to the
                ' total.
                Me.msgMdetail.TextMatrix(i, 7) = 0
            End If
        Next
        ' The subtotal fills the trailing blank row, and a fresh blank row is added after it.
        Me.msgMdetail.TextMatrix(Me.msgMdetail.Rows - 1, 3) = "小计:"
        Me.msgMdetail.TextMatrix(Me.msgMdetail.Rows - 1, 4) = dbMaterial
        Me.msgMdetail.TextMatrix(Me.msgMdetail.Rows - 1, 6) = dbTotal

        Me.msgMdetail.TextMatrix(Me.msgMdetail.Rows - 1, 7) = dbTotalMoney
        Me.msgMdetail.AddItem("")
    End Function
End Class
