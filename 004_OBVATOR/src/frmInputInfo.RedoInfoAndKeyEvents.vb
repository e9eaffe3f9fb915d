' Saves rework information for the order being edited and handles keyboard and selection events on
' the input form. saveRedoInfo builds one T-SQL batch and runs it through UpdateDate. The batch
' upserts the OutReDo header for intMID and rewrites its reason rows from the grid
' dgwReasonDetail. When RedoAllPos is 1, it also rewrites the product rows from listDetail, with
' ChrToPos1 splitting each position string into its Pos1–Pos4, Up and Down columns. The grid is
' shared state: tsmiDelete removes rows from it, and saveRedoInfo reads every row and writes newly
' created reason IDs back into it. The remaining handlers filter keys, turn Enter into Tab, and
' fill patient fields from an external query form.
Imports Microsoft.Office.Interop
Imports System.Runtime.InteropServices
Partial Public Class frmInputInfo
    Inherits System.Windows.Forms.Form


    Private Sub saveRedoInfo()
        Dim strSQL As String = ""
        Dim i As Integer
        Dim j As Integer
        Dim strPos1 As String, strPos2 As String, strPos3 As String, strPos4 As String, strPos As String
        Dim strUp As String, strDown As String
        ' kind stays -1 unless the reason grid has more than one row; it is written to
        ' OutReDo.Kind and also decides Worker (1 when kind > 0, else 0).
        Dim kind As Integer = -1
        strPos1 = ""
        strPos2 = ""
        strPos3 = ""
        strPos4 = ""
        strUp = ""
        strDown = ""
        strPos = ""
        ' intOldMid stays 0 when txtOldNum is blank; otherwise it is the lowest mechanic ID with
        ' that Factureno whose Finished is 1 or 5 (null counts as 0), read through GetFirstRecord.
        Dim intOldMid As Integer = 0
        If Me.txtOldNum.Text.Trim <> "" Then
            intOldMid = CInt(GetFirstRecord("Select top 1 ID From mechanic Where Factureno='" & Me.txtOldNum.Text.Trim.Replace("'", "''") & "' and (Isnull(Finished,0)=1 or Isnull(Finished,0)=5) order by ID ", 1, 0))
        End If
        If Me.dgwReasonDetail.RowCount > 1 Then
            kind = 1
        End If
        ' The assignment runs whenever the two differ, so RedoOldMID always equals intOldMid
        ' afterwards, including 0 when the old number is blank.
        If Me.RedoOldMID = 0 Or Not Me.RedoOldMID = intOldMid Then
            Me.RedoOldMID = intOldMid
        End If
        ' The header is upserted by NewMID: an existing OutReDo row for intMID is updated,
        ' otherwise one is inserted and @OutReDoID takes @@identity. Every later statement refers
        ' to @OutReDoID, so they must all stay in this one batch string; old reason rows are
        ' always deleted so the grid fully replaces them.
        strSQL = "declare @OutReDoID as int " & _
                        " set @OutReDoID =(select ID from OutReDo where NewMID =" & intMID & ") " & _
                        " if @OutReDoID>0 " & _
                        "    begin Update OutReDo set NewMID=" & intMID & ", OldMID=" & Me.RedoOldMID & ", NoFault='', Worker=" & IIf(kind > 0, 1, 0) & _
                        ", Doctor='' " & _
                        ", SaleMan=0, Concession=0, Original=0, Kind=" & kind & _
                        ", OperatorID=" & modGlobalparameter.gUserDID & ", OTime =getdate()  " & _
                        "     Where ID =@OutReDoID end  " & _
                        " Else " & _
                        vbTab & "begin Insert Into OutReDo (NewMID, OldMID, NoFault, Worker, Doctor, SaleMan, Concession, Original, Kind, OperatorID, OTime) " & _
                        "   Values(" & intMID & "," & Me.RedoOldMID & ",0," & IIf(kind > 0, 1, 0) & ",0 ,0 ,0 " & ",0," & kind & "," & modGlobalparameter.gUserDID & ",getdate() ) " & _
                        vbTab & "set @OutReDoID=@@identity  End " & _
                        " Delete from OutReDoReason Where OutReDoID =@OutReDoID "
        ' Product rows are rebuilt only when RedoAllPos is 1; otherwise existing OutReDoProduct
        ' rows for this header are left as they are.
        If RedoAllPos = 1 Then
            strSQL = strSQL & " Delete from OutReDoProduct Where OutReDoID =@OutReDoID   "
            For i = 0 To listDetail.Count - 1
                MContent = listDetail.Item(i)
                strPos1 = ""
                strPos2 = ""
                strPos3 = ""
                strPos4 = ""
                strUp = ""
                strDown = ""
                strPos = ""
                ' Joins the item's positions with commas and then turns commas into slashes, e.g.
                ' positions "11" and "25" become "11/25", the form ChrToPos1 parses.
                For j = 0 To MContent.listPos.Count - 1
                    If strPos = "" Then
                        strPos = MContent.listPos.Item(j)
                    Else
                        strPos = strPos & "," & MContent.listPos.Item(j)
                    End If
                Next
                strPos = strPos.Replace(",", "/")
                ChrToPos1(strPos, strPos1, strPos2, strPos3, strPos4, strUp, strDown)
                ' ProductID comes from a name lookup run now, while the batch is being built, not
                ' inside the batch; Num is the count of positions in the item.
                strSQL += "Insert Into OutReDoProduct (OutReDoID, ProductID, Color, Num, Pos1, Pos2, Pos3, Pos4, Up, Down)  Values(@OutReDoID," & GetFirstRecord("Select ID from Product Where Name ='" & MContent.strPName.Replace("'", "''") & "'", 1, 0) & ",'" & MContent.strColor.Replace("'", "''") & "','" & MContent.listPos.Count & "', '" & strPos1 & "','" & strPos2 & "','" & strPos3 & "','" & strPos4 & "','" & strUp & "','" & strDown & "')  "
            Next
        End If
        Dim deptName As String = ""
        Dim procedureName As String = ""
        Dim employName As String = ""
        Dim reasonID As Integer = 0
        Dim procedureID As Integer = 0
        Dim deptID As Integer = 0
        Dim eid As Integer = 0
        Dim allBind As String = ""
        ' Each grid row yields at most one OutReDoReason insert. A row whose reason text cannot be
        ' resolved to an ID (lookup returns -1) jumps to endFor and is skipped entirely.
        For i = 0 To dgwReasonDetail.Rows.Count - 1
            deptName = ""
            procedureName = ""
            employName = ""
            reasonID = 0
            procedureID = 0
            deptID = 0
            eid = 0
            ' With no ReasonID in the row but a reason text, the reason is created via
            ' updateReason, its ID read back by name, bound to the row's PID, and written into the
            ' ReasonID cell.
            If IsNothing(Me.dgwReasonDetail.Rows(i).Cells("ReasonID").Value) Or IsDBNull(Me.dgwReasonDetail.Rows(i).Cells("ReasonID").Value) Then
                If IsNothing(Me.dgwReasonDetail.Rows(i).Cells("原因").Value) Then
                    reasonID = 0
                ElseIf IsDBNull(Me.dgwReasonDetail.Rows(i).Cells("原因").Value) Then
                    reasonID = 0
                Else
                    Dim reason As New BLL.ReworkManage
                    reason.updateReason(Me.dgwReasonDetail.Rows(i).Cells("原因").Value, "自动生成", -1, 0, 1, Nothing)
                    reasonID = reason.getSingleReasonIdByName(Me.dgwReasonDetail.Rows(i).Cells("原因").Value)
                    If reasonID = -1 Then
                        GoTo endFor
                    End If
                    reason.bindReasonProcedure(reasonID, Me.dgwReasonDetail.Rows(i).Cells("PID").Value)
                    Me.dgwReasonDetail.Rows(i).Cells("ReasonID").Value = reasonID
                End If
            Else
                ' reasonID was reset to 0 at the top of the loop, so this path re-resolves the ID
                ' from the reason text whenever that text is non-empty; the ReasonID cell value is
                ' never copied into reasonID, so a row with an ID but empty text keeps reasonID 0.
                If Not IsNothing(Me.dgwReasonDetail.Rows(i).Cells("ReasonID").Value) And Not IsDBNull(Me.dgwReasonDetail.Rows(i).Cells("ReasonID").Value) Then
                    If reasonID = 0 Then
                        If Not Me.dgwReasonDetail.Rows(i).Cells("原因").Value.ToString = "" Then
                            Dim reason As New BLL.ReworkManage
                            reason.updateReason(Me.dgwReasonDetail.Rows(i).Cells("原因").Value, "自动生成", -1, 0, 1, Nothing)
                            reasonID = reason.getSingleReasonIdByName(Me.dgwReasonDetail.Rows(i).Cells("原因").Value)
                            If reasonID = -1 Then
                                GoTo endFor
                            End If
                            reason.bindReasonProcedure(reasonID, Me.dgwReasonDetail.Rows(i).Cells("PID").Value)
                            Me.dgwReasonDetail.Rows(i).Cells("ReasonID").Value = reasonID
                        End If
                    End If
                End If
            End If
            If Not IsNothing(Me.dgwReasonDetail.Rows(i).Cells("PID").Value) And Not IsDBNull(Me.dgwReasonDetail.Rows(i).Cells("PID").Value) Then
                procedureID = Me.dgwReasonDetail.Rows(i).Cells("PID").Value
            End If
            If Not IsNothing(Me.dgwReasonDetail.Rows(i).Cells("DID").Value) And Not IsDBNull(Me.dgwReasonDetail.Rows(i).Cells("DID").Value) Then
                deptID = Me.dgwReasonDetail.Rows(i).Cells("DID").Value
            End If
            If Not IsNothing(Me.dgwReasonDetail.Rows(i).Cells("EID").Value) And Not IsDBNull(Me.dgwReasonDetail.Rows(i).Cells("EID").Value) Then
                eid = Me.dgwReasonDetail.Rows(i).Cells("EID").Value
            End If
            If Not IsNothing(Me.dgwReasonDetail.Rows(i).Cells("部门").Value) And Not IsDBNull(Me.dgwReasonDetail.Rows(i).Cells("部门").Value) Then
                deptName = Me.dgwReasonDetail.Rows(i).Cells("部门").Value
            End If
            If Not IsNothing(Me.dgwReasonDetail.Rows(i).Cells("工序").Value) And Not IsDBNull(Me.dgwReasonDetail.Rows(i).Cells("工序").Value) Then
                procedureName = Me.dgwReasonDetail.Rows(i).Cells("工序").Value
            End If
            If Not IsNothing(Me.dgwReasonDetail.Rows(i).Cells("责任人").Value) And Not IsDBNull(Me.dgwReasonDetail.Rows(i).Cells("责任人").Value) Then
                employName = Me.dgwReasonDetail.Rows(i).Cells("责任人").Value
            End If
            ' A row is written only if at least one of the reason, procedure, department or
            ' employee IDs is positive; name columns alone are not enough. Kind 1 marks these
            ' grid-sourced rows.
            If reasonID > 0 Or procedureID > 0 Or deptID > 0 Or eid > 0 Then
                strSQL += " Insert Into OutReDoReason (OutReDoID, ReasonID, Dept, ProcedureName, Employ, EID, ProcedureID, DeptID, Kind) " _
                        & " Values(@OutReDoID," & reasonID & ",'" & deptName.Replace("'", "''") & "','" & procedureName.Replace("'", "''") & "', '" & employName.Replace("'", "''") & "'" & "," & eid & "," & procedureID & "," & deptID & ",1) " & " "
                ' allBind is a string; assigning 1 makes it "1", and it stays "" only when no
                ' reason row was written.
                allBind = 1
            End If
endFor:
        Next
        ' When products were rebuilt but no reason row was written, a placeholder reason "无原因指定"
        ' with Kind 4 is inserted so the header still has a reason; the reason is created first if
        ' the name lookup returns -1.
        If RedoAllPos = 1 And allBind = "" Then
            Dim bre As New BLL.ReworkManage
            reasonID = bre.getSingleReasonIdByName("无原因指定")
            If reasonID = -1 Then
                bre.updateReason("无原因指定", "自动生成", -1, 0, 1, Nothing)
                reasonID = bre.getSingleReasonIdByName("无原因指定")
            End If
            strSQL += " Insert Into OutReDoReason (OutReDoID, ReasonID, Dept, ProcedureName, Employ, EID, ProcedureID, DeptID, Kind) " _
                   & " Values(@OutReDoID," & reasonID & ",'无责任部门指定','无责任工序指定','无责任人指定',0,0,0,4) " & " "
        End If
        If Not strSQL = "" Then
            ' The return value of UpdateDate is not acted on; strSQL is never empty here because
            ' the header part is always present.
            If UpdateDate(strSQL) > 0 Then
            End If
        End If
    End Sub

    ''' <summary>
    ''' Reads strPos as pairs of a code character and a value character and fills the ByRef outputs;
    ''' no value is returned. Codes 1/7 go to strPos1, 2/8 to strPos2, 3/9 to strPos3, 4/0 to
    ''' strPos4, 5 to strUp and 6 to strDown; any other character, such as the "/" separator, is
    ''' skipped on its own.
    ''' </summary>
    Private Function ChrToPos1(ByVal strPos As String, ByRef strPos1 As String, ByRef strPos2 As String, _
                                  ByRef strPos3 As String, ByRef strPos4 As String, ByRef strUp As String, ByRef strDown As String)
        Dim i As Integer
        Dim strDeciduous1 As String = "", strDeciduous2 As String = "", strDeciduous3 As String = "", strDeciduous4 As String = ""
        Dim intDeciduous As Integer = 0
        strPos = Trim(strPos)
        strPos1 = ""
        strPos2 = ""
        strPos3 = ""
        strPos4 = ""
        strUp = ""
        strDown = ""
        ' After a code character, i is advanced once more so the value character is consumed too.
        ' Example "11/25/73": '1' adds "1" to strPos1, '/' is skipped, '2' adds "5" to strPos2,
        ' '/' is skipped, and '7' adds "3" to strPos1 and to strDeciduous1, giving strPos1 "13". A
        ' code character in last place has no value character, and Substring then throws.
        For i = 0 To strPos.Length - 1
            If strPos.Substring(i, 1) = "1" Or strPos.Substring(i, 1) = "7" Then
                If strPos.Substring(i, 1) = "7" Then
                    strDeciduous1 &= strPos.Substring(i + 1, 1)
                End If
                strPos1 &= strPos.Substring(i + 1, 1)
                i = i + 1
            ElseIf strPos.Substring(i, 1) = "2" Or strPos.Substring(i, 1) = "8" Then
                If strPos.Substring(i, 1) = "8" Then
                    strDeciduous2 &= strPos.Substring(i + 1, 1)
                End If
                strPos2 &= strPos.Substring(i + 1, 1)
                i = i + 1
            ElseIf strPos.Substring(i, 1) = "3" Or strPos.Substring(i, 1) = "9" Then
                If strPos.Substring(i, 1) = "9" Then
                    strDeciduous3 &= strPos.Substring(i + 1, 1)
                End If
                strPos3 &= strPos.Substring(i + 1, 1)
                i = i + 1
            ElseIf strPos.Substring(i, 1) = "4" Or strPos.Substring(i, 1) = "0" Then
                If strPos.Substring(i, 1) = "0" Then
                    strDeciduous4 &= strPos.Substring(i + 1, 1)
                End If
                strPos4 &= strPos.Substring(i + 1, 1)
                i = i + 1
            ElseIf strPos.Substring(i, 1) = "5" Then
                strUp &= strPos.Substring(i + 1, 1)
                i = i + 1
            ElseIf strPos.Substring(i, 1) = "6" Then
                strDown &= strPos.Substring(i + 1, 1)
                i = i + 1
            End If
        Next i
        ' Parts 1 and 4 pass through BtoS and parts 2 and 3 through StoB; empty parts are left
        ' empty.
        If strPos1 <> "" Then strPos1 = BtoS(strPos1)
        If strPos4 <> "" Then strPos4 = BtoS(strPos4)
        If strPos2 <> "" Then strPos2 = StoB(strPos2)
        If strPos3 <> "" Then strPos3 = StoB(strPos3)
        ' Each value that came with code 7/8/9/0 is replaced in the converted part by
        ' changeSymbol's result unless that symbol already appears there. The position comes from
        ' IndexOf of the raw value character in the converted string, and intDeciduous is passed
        ' as 0 in every call.
        If strDeciduous1 <> "" Then
            For i = 0 To strDeciduous1.Length - 1
                If Not strPos1.IndexOf(changeSymbol(strDeciduous1.Substring(i, 1), intDeciduous)) >= 0 Then
                    ReplaceChar(strPos1.IndexOf(strDeciduous1.Substring(i, 1)), strPos1, changeSymbol(strDeciduous1.Substring(i, 1), intDeciduous), "")
                End If
            Next
        End If
        If strDeciduous2 <> "" Then
            For i = 0 To strDeciduous2.Length - 1
                If Not strPos2.IndexOf(changeSymbol(strDeciduous2.Substring(i, 1), intDeciduous)) >= 0 Then
                    ReplaceChar(strPos2.IndexOf(strDeciduous2.Substring(i, 1)), strPos2, changeSymbol(strDeciduous2.Substring(i, 1), intDeciduous), "")
                End If
            Next
        End If
        If strDeciduous3 <> "" Then
            For i = 0 To strDeciduous3.Length - 1
                If Not strPos3.IndexOf(changeSymbol(strDeciduous3.Substring(i, 1), intDeciduous)) >= 0 Then
                    ReplaceChar(strPos3.IndexOf(strDeciduous3.Substring(i, 1)), strPos3, changeSymbol(strDeciduous3.Substring(i, 1), intDeciduous), "")
                End If
            Next
        End If
        If strDeciduous4 <> "" Then
            For i = 0 To strDeciduous4.Length - 1
                If Not strPos4.IndexOf(changeSymbol(strDeciduous4.Substring(i, 1), intDeciduous)) >= 0 Then
                    ReplaceChar(strPos4.IndexOf(strDeciduous4.Substring(i, 1)), strPos4, changeSymbol(strDeciduous4.Substring(i, 1), intDeciduous), "")
                End If
            Next
        End If
    End Function

    ''' <summary>
    ''' A removed row is no longer written, since saveRedoInfo rebuilds all reason rows from the
    ''' grid.
    ''' </summary>
    Private Sub tsmiDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiDelete.Click
        Try
            If IsNothing(Me.dgwReasonDetail.CurrentRow) Then Exit Sub
            Me.dgwReasonDetail.Rows.RemoveAt(Me.dgwReasonDetail.CurrentRow.Index)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub txtID_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtID.KeyPress
        ' Ctrl+A arrives as character 1.
        If Asc(e.KeyChar) = 1 Then '全选
            Me.txtID.SelectAll()
        End If
        ' Character 46 (period) is refused here; the later check exempts 46 from blocking, but
        ' Handled is already True, so a period stays refused.
        If Asc(e.KeyChar) = 46 Then
            e.Handled = True
        End If
        ' Outside letters and digits, only backspace (8), Ctrl+C (3), Ctrl+V (22), Ctrl+X (24) and
        ' "-" get through; every other character is swallowed.
        If (e.KeyChar < "0" Or e.KeyChar > "9") And (e.KeyChar < "A" Or e.KeyChar > "Z") And (e.KeyChar < "a" Or e.KeyChar > "z") Then
            If (Asc(e.KeyChar) <> 8) And (Asc(e.KeyChar) <> 46) And (Asc(e.KeyChar) <> 3) And (Asc(e.KeyChar) <> 22) And (Asc(e.KeyChar) <> 24) And e.KeyChar <> "-" Then
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Handles cboEdge; Enter acts like Tab unless OrderDefaultEnter is set.
    ''' </summary>
    Private Sub cmdEdge_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboEdge.KeyUp
        Try
            If e.KeyCode = Keys.Enter And OrderDefaultEnter = False Then
                SendKeys.Send("{Tab}")
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub txtID_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtID.TextChanged

    End Sub

    Private Sub cboTryKind_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboTryKind.SelectedIndexChanged

    End Sub

    Private Sub txtPrice_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPrice.TextChanged

    End Sub

    Private Sub txtMCount_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMCount.TextChanged

    End Sub

    ''' <summary>
    ''' Adds a detail line as soon as a color is picked, provided ExCbo and cboHName already have
    ''' text.
    ''' </summary>
    Private Sub cboColor_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboColor.SelectedIndexChanged
        Try
            If ExCbo.Text <> "" And cboHName.Text <> "" Then
                addDetail()
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub txtBoxNo_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtBoxNo.TextChanged

    End Sub

    Private Sub txtPnameNo_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPnameNo.KeyPress
        ' Only Enter triggers a lookup, and only when the query form reports its HIS interface
        ' available.
        If e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Enter) Then
            Dim q As New QueryInterface.FrmQueryInterface
            If q.HisInterfaceAvaliable Then
                ' Handlers are attached before Show and LoadPatient so the load result reaches
                ' q_PatientLoad and the pre-check reaches QueryInterface_Precheck.
                AddHandler q.PatientLoad, AddressOf q_PatientLoad
                AddHandler q.Preconfirmed, AddressOf QueryInterface_Precheck
                q.Show()
                q.LoadPatient(Me.txtPnameNo.Text)

            End If
        End If
    End Sub

    Private Sub dgwReasonDetail_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgwReasonDetail.CellContentClick

    End Sub

    Private Sub txtCustomNum_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCustomNum.TextChanged

    End Sub

    ''' <summary>
    ''' Enter acts like Tab unless OrderDefaultEnter is set, matching the cboEdge handler.
    ''' </summary>
    Private Sub txtArea_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtArea.KeyUp
        Try
            If e.KeyCode = Keys.Enter And OrderDefaultEnter = False Then
                SendKeys.Send("{Tab}")
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Mirrors the text into cboArea and recalculates times; any exception is swallowed, so a
    ''' failure shows no message.
    ''' </summary>
    Private Sub txtArea_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtArea.TextChanged
        Try
            Me.cboArea.Text = Me.txtArea.Text
            changeTimeByArea()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Only the first returned patient is used; an empty result leaves the name, age and sex fields
    ''' as they were.
    ''' </summary>
    Private Sub q_PatientLoad(ByVal sender2 As Object, ByVal e2 As QueryInterface.Model.QueryInterfacePatientEventArgs)
        If e2.Patients.Count > 0 Then
            Dim curPatient As QueryInterface.Model.Patient = e2.Patients(0)
            Me.txtPName.Text = curPatient.Name
            Me.txtAge.Text = curPatient.Age
            Me.cboSex.Text = curPatient.Sex
        End If
    End Sub
End Class
