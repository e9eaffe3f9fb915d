' Fills the results grid msgResult from ADODB recordsets opened on cnnGlobal, with one routine per
' query type: hospital delivery rows, per-sender quality tallies, trial shelf rows, operation log
' rows and voucher rows. Each routine opens a recordset from SQL it is given or builds itself,
' adds a blank grid row with AddItem, and copies only non-null fields into cells. Most routines
' write record i to grid row i+1, so the grid should hold just its header row when they are
' called. Three routines also append field 0 to selectID, which keeps that list in the same order
' as the grid rows. Application.DoEvents inside several loops lets the form repaint during long
' loads.
Imports ADODB
Imports System.Drawing
Partial Public Class frmSearch
    Inherits System.Windows.Forms.Form

#Region "全局变量声明"
#End Region
#Region "综合查询(送货)"
    '综合查询(送货)
    Private Function sHospital(ByVal strsql As String)
        Dim i As Integer
        Dim iCount As Integer, k As Integer
        Dim tmp As String = ""

        ' listPar holds each distinct hospital name (field 2). tmp builds the same names as a
        ' quoted, comma-separated list with single quotes doubled, ready for an IN clause; for
        ' example, the names A'B and C give 'A''B','C'.
        Dim listPar As New ArrayList
        Dim A As New Recordset
        A.Open(strsql, cnnGlobal, ADODB.CursorTypeEnum.adOpenDynamic, _
        ADODB.LockTypeEnum.adLockOptimistic)
        ' If the provider reports RecordCount as -1 or 0, no rows are loaded and the second pass
        ' is skipped because listPar stays empty.
        If A.RecordCount > 0 Then
            A.MoveFirst()
            For i = 0 To A.RecordCount - 1
                selectID.Add(A.Fields(0).Value)
                msgResult.AddItem("")
                If Not IsDBNull(A.Fields(1).Value) Then
                    msgResult.set_TextMatrix(i + 1, 1, A.Fields(1).Value)
                End If

                If Not IsDBNull(A.Fields(2).Value) Then
                    msgResult.set_TextMatrix(i + 1, 2, A.Fields(2).Value)
                    If listPar.IndexOf(A.Fields(2).Value) < 0 Then
                        listPar.Add(A.Fields(2).Value)
                        If tmp = "" Then
                            tmp = "'" & Replace(Convert.ToString(A.Fields(2).Value), "'", "''") & "'"
                        Else
                            tmp &= ",'" & Replace(Convert.ToString(A.Fields(2).Value), "'", "''") & "'"
                        End If
                    End If
                End If
                If Not IsDBNull(A.Fields(3).Value) Then
                    msgResult.set_TextMatrix(i + 1, 3, A.Fields(3).Value)
                End If
                If Not IsDBNull(A.Fields(4).Value) Then
                    msgResult.set_TextMatrix(i + 1, 4, A.Fields(4).Value)
                End If

                If Not IsDBNull(A.Fields(5).Value) Then
                    msgResult.set_TextMatrix(i + 1, 5, A.Fields(5).Value)
                End If

                If Not IsDBNull(A.Fields(6).Value) Then
                    msgResult.set_TextMatrix(i + 1, 6, A.Fields(6).Value)
                End If
                If Not IsDBNull(A.Fields(7).Value) Then
                    msgResult.set_TextMatrix(i + 1, 7, A.Fields(7).Value)
                End If
                If Not IsDBNull(A.Fields(8).Value) Then
                    msgResult.set_TextMatrix(i + 1, 8, A.Fields(8).Value)
                End If
                ' From field 9 onward, each value goes one column to the right, so field 9 lands
                ' in column 10. Column 9 is left free for the earliest AcceptDate that the second
                ' pass fills in.
                If Not IsDBNull(A.Fields(9).Value) Then
                    msgResult.set_TextMatrix(i + 1, 10, A.Fields(9).Value)
                End If
                If Not IsDBNull(A.Fields(10).Value) Then
                    msgResult.set_TextMatrix(i + 1, 11, A.Fields(10).Value)
                End If
                If Not IsDBNull(A.Fields(11).Value) Then
                    msgResult.set_TextMatrix(i + 1, 12, A.Fields(11).Value)
                End If
                If Not IsDBNull(A.Fields(12).Value) Then
                    msgResult.set_TextMatrix(i + 1, 13, A.Fields(12).Value)
                End If
                If Not IsDBNull(A.Fields("Address").Value) Then
                    msgResult.set_TextMatrix(i + 1, 14, A.Fields("Address").Value)
                End If
                If Not IsDBNull(A.Fields("MaxTime").Value) Then
                    msgResult.set_TextMatrix(i + 1, 15, A.Fields("MaxTime").Value)
                End If


                ' When NewHospital is 1, the hospital cell turns red if the hospital's earliest
                ' Mechanic AcceptDate is fewer than DiffDay days before today. For example, a
                ' first date 10 days ago with DiffDay 30 gives 10 < 30, so the cell is red.
                ' Because of isnull(...,0), a name with no Mechanic rows yields 0 and is also
                ' marked red whenever DiffDay is above 0.
                If Me.NewHospital = 1 Then
                    If GetFirstRecord("select isnull(datediff(day,Min(AcceptDate), getdate()),0) from " & _
                                       "Mechanic where HName='" & Replace(Convert.ToString(A.Fields(2).Value), "'", "''") & "'", 0, 0) < DiffDay Then
                        msgResult.Row = i + 1
                        msgResult.Col = 2
                        msgResult.CellForeColor = Color.Red

                    End If
                End If

                ' The doctor cell (column 4) gets the same check, keyed on both hospital and
                ' doctor name. It runs only when the doctor checkbox is ticked, NewDoctor is 1 and
                ' the doctor name is not blank.
                If Me.chkShowDoctor.Checked = True And Me.NewDoctor = 1 Then
                    If A.Fields(4).Value.ToString.Trim <> "" Then
                        If GetFirstRecord("select isnull(datediff(day,Min(AcceptDate), getdate()),0) from " & _
                                      "Mechanic where HName='" & Replace(Convert.ToString(A.Fields(2).Value), "'", "''") & "' and DName='" & Replace(Convert.ToString(A.Fields(4).Value), "'", "''") & "'", 0, 0) < DiffDay Then
                            msgResult.Row = i + 1
                            msgResult.Col = 4
                            msgResult.CellForeColor = Color.Red
                        End If

                    End If

                End If


                A.MoveNext()
                Application.DoEvents()
            Next
        End If
        A.Close()
        ' The second pass runs only when at least one hospital name was collected, so the IN list
        ' is never empty. It looks up each hospital's earliest AcceptDate in one grouped query.
        If listPar.Count > 0 Then
            strsql = "select HName,Min(AcceptDate) from Mechanic where HName in (" & tmp & ") group by HName"
            A.Open(strsql, cnnGlobal, ADODB.CursorTypeEnum.adOpenDynamic, _
            ADODB.LockTypeEnum.adLockOptimistic)
            If A.RecordCount > 0 Then
                For k = 0 To A.RecordCount - 1
                    If Not IsDBNull(A.Fields(1).Value) Then
                        If listPar.IndexOf(A.Fields(0).Value) >= 0 Then
                            ' Every grid row whose column 2 matches the returned name gets that
                            ' date in column 9, so a hospital that appears on several rows is
                            ' filled on each of them. The cost is the number of grouped records
                            ' times the number of grid rows.
                            For i = 1 To msgResult.Rows - 1
                                If msgResult.get_TextMatrix(i, 2) = Convert.ToString(A.Fields(0).Value) Then
                                    msgResult.set_TextMatrix(i, 9, A.Fields(1).Value)
                                End If
                            Next
                        End If
                    End If
                    A.MoveNext()
                    Application.DoEvents()
                Next
            End If
            A.Close()
        End If
    End Function
#End Region

#Region "综合查询(收货)"
    ''' <summary>
    ''' strsql selects the mode. The value "0" lists each qualifying Mechanic record on its own row.
    ''' Any other value produces one row per run of consecutive records with the same SendMan,
    ''' holding counts per quality. In both modes the passed SQL is otherwise replaced.
    ''' </summary>
    Private Function sSalesman(ByVal strsql As String)
        Dim listCount As New ArrayList
        Dim sSendman As String = ""
        Dim i As Integer, j As Integer, iCount As Integer, K As Integer
        Dim A As New Recordset
        If strsql = "0" Then
            ' Only records with a non-empty MQuality other than '0' and an AcceptDate inside
            ' datS..datEnd are selected; each date is wrapped in gDatePar on both sides.
            strsql = "select ID,FactureNo,SendMan,Area,AcceptDate,MQuality from Mechanic where MQuality<>'' and MQuality<>'0' and AcceptDate>=" & gDatePar & datS & gDatePar & _
            " and AcceptDate<=" & gDatePar & datEnd & gDatePar
            strsql &= " order by Area,SendMan"
            A.Open(strsql, cnnGlobal, ADODB.CursorTypeEnum.adOpenDynamic, _
           ADODB.LockTypeEnum.adLockOptimistic)
            If A.RecordCount > 0 Then
                Dim tmp As String
                A.MoveFirst()
                For i = 0 To A.RecordCount - 1
                    selectID.Add(A.Fields(0).Value)
                    msgResult.AddItem("")
                    iCount = 0
                    If Not IsDBNull(A.Fields(1).Value) Then
                        msgResult.set_TextMatrix(i + 1, 1, A.Fields(1).Value)
                    End If
                    If Not IsDBNull(A.Fields(2).Value) Then
                        msgResult.set_TextMatrix(i + 1, 2, A.Fields(2).Value)
                    End If
                    If Not IsDBNull(A.Fields(3).Value) Then
                        msgResult.set_TextMatrix(i + 1, 3, A.Fields(3).Value)
                    End If
                    If Not IsDBNull(A.Fields(4).Value) Then
                        msgResult.set_TextMatrix(i + 1, 4, A.Fields(4).Value)
                    End If
                    If Not IsDBNull(A.Fields(5).Value) Then
                        tmp = A.Fields(5).Value
                        ' The quality's position in listMQuelity gives its column offset from 5,
                        ' so a quality at index 2 marks column 7 with "1". The last column
                        ' receives iCount, which is 1 for a listed quality and 0 otherwise.
                        If listMQuelity.IndexOf(tmp) >= 0 Then
                            msgResult.set_TextMatrix(i + 1, 5 + listMQuelity.IndexOf(tmp), "1")
                            iCount += 1
                        End If
                    End If
                    msgResult.set_TextMatrix(i + 1, msgResult.Cols - 1, iCount)
                    A.MoveNext()
                Next
            End If
            A.Close()
        Else
            ' Groups are formed only when SendMan changes between consecutive records. Since the
            ' order is by Area first, the same sender in two areas produces two rows.
            strsql = "select SendMan,Area,MQuality from Mechanic where MQuality<>'' and MQuality<>'0' and AcceptDate>=" & gDatePar & datS & gDatePar & _
            " and AcceptDate<=" & gDatePar & datEnd & gDatePar
            strsql &= " order by Area,SendMan"
            A.Open(strsql, cnnGlobal, ADODB.CursorTypeEnum.adOpenDynamic, _
           ADODB.LockTypeEnum.adLockOptimistic)
            If A.RecordCount > 0 Then
                A.MoveFirst()
                '第一笔为送货人
                If Not IsDBNull(A.Fields(0).Value) Then
                    sSendman = A.Fields(0).Value
                    listCount.Clear()
                    For j = 0 To listMQuelity.Count - 1
                        listCount.Add(0)
                    Next
                End If

                For i = 0 To A.RecordCount - 1
                    ' On a change of sender, the finished group is written out: non-zero counts go
                    ' to column 3+j and the total to the last column. A new row is then added and
                    ' the counters are reset.
                    If sSendman <> A.Fields(0).Value Then

                        '完成一行赋值
                        For j = 0 To listCount.Count - 1
                            If listCount(j) > 0 Then
                                msgResult.set_TextMatrix(msgResult.Rows - 1, 3 + j, listCount(j))
                            End If
                        Next
                        msgResult.set_TextMatrix(msgResult.Rows - 1, msgResult.Cols - 1, iCount)

                        msgResult.AddItem("")
                        sSendman = A.Fields(0).Value
                        listCount.Clear()
                        iCount = 0


                        For K = 0 To listMQuelity.Count - 1
                            listCount.Add(0)
                        Next
                    End If
                    If Not IsDBNull(A.Fields(0).Value) Then
                        msgResult.set_TextMatrix(msgResult.Rows - 1, 1, A.Fields(0).Value)
                    End If
                    If Not IsDBNull(A.Fields(1).Value) Then
                        msgResult.set_TextMatrix(msgResult.Rows - 1, 2, A.Fields(1).Value)
                    End If
                    If Not IsDBNull(A.Fields(2).Value) Then
                        ' strsql is reused here as a scratch holder for the quality value. For
                        ' example, with listMQuelity = [Q1, Q2] and a sender whose records have
                        ' Q1, Q1, Q2, columns 3 and 4 get 2 and 1 and the last column gets 3.
                        strsql = A.Fields(2).Value
                        If listMQuelity.IndexOf(strsql) >= 0 Then
                            listCount(listMQuelity.IndexOf(strsql)) += 1
                            iCount += 1
                        End If

                    End If

                    A.MoveNext()
                Next

                ' The loop writes a group only when the sender changes, so the final sender's
                ' counts are written here after the loop ends.
                For j = 0 To listCount.Count - 1
                    If listCount(j) > 0 Then
                        msgResult.set_TextMatrix(msgResult.Rows - 1, 3 + j, listCount(j))
                    End If
                Next
                msgResult.set_TextMatrix(msgResult.Rows - 1, msgResult.Cols - 1, iCount)

            End If
            A.Close()
        End If

    End Function
#End Region
#Region "试产货架"
    '试产货架
    Private Function sTryShelf(ByVal strSQL As String)
        Dim i As Integer
        Dim temp As String
        Dim A As New Recordset

        A.Open(strSQL, cnnGlobal, ADODB.CursorTypeEnum.adOpenDynamic, _
        ADODB.LockTypeEnum.adLockOptimistic)
        If A.RecordCount > 0 Then
            A.MoveFirst()
            ' Fields 1 to 10 map one-to-one onto grid columns 1 to 10. Field 0 is kept only in
            ' selectID.
            For i = 0 To A.RecordCount - 1
                selectID.Add(A.Fields(0).Value)
                msgResult.AddItem("")
                If Not IsDBNull(A.Fields(1).Value) Then
                    msgResult.set_TextMatrix(i + 1, 1, A.Fields(1).Value)
                End If
                If Not IsDBNull(A.Fields(2).Value) Then
                    msgResult.set_TextMatrix(i + 1, 2, A.Fields(2).Value)
                End If
                If Not IsDBNull(A.Fields(3).Value) Then
                    msgResult.set_TextMatrix(i + 1, 3, A.Fields(3).Value)
                End If
                If Not IsDBNull(A.Fields(4).Value) Then
                    msgResult.set_TextMatrix(i + 1, 4, A.Fields(4).Value)
                End If
                If Not IsDBNull(A.Fields(5).Value) Then
                    msgResult.set_TextMatrix(i + 1, 5, A.Fields(5).Value)
                End If
                If Not IsDBNull(A.Fields(6).Value) Then
                    msgResult.set_TextMatrix(i + 1, 6, A.Fields(6).Value)
                End If
                If Not IsDBNull(A.Fields(7).Value) Then
                    msgResult.set_TextMatrix(i + 1, 7, A.Fields(7).Value)
                End If
                If Not IsDBNull(A.Fields(8).Value) Then
                    msgResult.set_TextMatrix(i + 1, 8, A.Fields(8).Value)
                End If
                If Not IsDBNull(A.Fields(9).Value) Then
                    msgResult.set_TextMatrix(i + 1, 9, A.Fields(9).Value)
                End If
                If Not IsDBNull(A.Fields(10).Value) Then
                    msgResult.set_TextMatrix(i + 1, 10, A.Fields(10).Value)
                End If
                A.MoveNext()
                Application.DoEvents()
            Next
        End If
        A.Close()

    End Function
#End Region

#Region "操作日志"
    '操作日志
    Private Function sOperatLog(ByVal strSQL As String)
        Dim i As Integer, k As Integer
        Dim iStart As Integer = 0
        Dim iEnd As Integer
        Dim temp As String
        Dim A As New Recordset
        ' The number of copied columns depends on cboItem: 6 when nothing or the first item is
        ' selected, 7 for the second item and 5 for any other. The query is expected to return at
        ' least that many fields.
        iEnd = 5
        If cboItem.SelectedIndex <= 0 Then
            iEnd = 6
        ElseIf cboItem.SelectedIndex = 1 Then
            iEnd = 7
        End If


        A.Open(strSQL, cnnGlobal, ADODB.CursorTypeEnum.adOpenDynamic, _
        ADODB.LockTypeEnum.adLockOptimistic)
        If A.RecordCount > 0 Then
            ' This loop relies on the recordset starting at its first record after Open and does
            ' not call MoveFirst. Field k-1 goes to column k, so field 0 shows in column 1, and no
            ' IDs are added to selectID.
            For i = 0 To A.RecordCount - 1
                msgResult.AddItem("")
                For k = 1 To iEnd
                    If Not IsDBNull(A.Fields(k - 1).Value) Then
                        msgResult.set_TextMatrix(i + 1, k, A.Fields(k - 1).Value)
                    End If
                Next
                A.MoveNext()
                Application.DoEvents()
            Next
        End If
        A.Close()

    End Function
#End Region
#Region "结算凭据"
    '结算凭据
    Private Function sVoucher(ByVal strSQL As String, Optional ByVal intCount As Integer = 0)
        Dim i As Integer
        Dim iStart As Integer = 0
        Dim k As Integer = 0
        Dim temp As String
        Dim A As New Recordset
        A.Open(strSQL, cnnGlobal, ADODB.CursorTypeEnum.adOpenDynamic, _
        ADODB.LockTypeEnum.adLockOptimistic)
        If A.RecordCount > 0 Then
            For i = 0 To A.RecordCount - 1
                msgResult.AddItem("")
                ' intCount sets how many leading fields are copied. For example, 4 places fields 0
                ' to 3 in columns 1 to 4, while the default of 0 adds only blank rows.
                For k = 1 To intCount
                    If Not IsDBNull(A.Fields(k - 1).Value) Then
                        msgResult.set_TextMatrix(i + 1, k, A.Fields(k - 1).Value)
                    End If
                Next
                A.MoveNext()
                Application.DoEvents()
            Next
        End If
        A.Close()

    End Function

#End Region
End Class
