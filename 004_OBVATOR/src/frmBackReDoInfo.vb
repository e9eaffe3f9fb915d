' Records rework details for one order row in Mechanic, identified by intMID, and prints a rework
' sheet for it. Load reads local and SystemSet settings and fills the reason and department lists.
' When intMID is already set, it also fills the grids through selectFNO and selectReasonPerson.
' The user copies rows from msgDetail into msgReDoDetail, picks reasons into lvReason and people
' into msgPeople, then cmdSave replaces the child rows for intMID and upserts RedoDetail. Printing
' needs getPosList to fill listPro before pdocYDA raises PrintPage, which calls PrintOuter. Each
' grid keeps a header row and a trailing blank row, so data rows run from 1 to Rows-2.
Option Explicit On
Imports System.Data
Imports DentalLibrary
Imports ADODB

Public Class frmBackReDoInfo
    ''' <summary>
    ''' Mechanic ID of the order on screen. A value of 0 or less means no order is loaded, and
    ''' cmdSave then does nothing. It is set by the caller before Load, by txtFactureNO_KeyUp, and
    ''' reset by clsAll.
    ''' </summary>
    Public intMID As Integer = 0
    ''' <summary>
    ''' Keys of the form "ToothKind,position label" for rows in msgReDoDetail, where the label is
    ''' 上颌, 下颌 or the raw position. selectRedoPos uses it to skip rows already added, DelRedoPos
    ''' rebuilds it, and cmdSave turns it into ReDoPos rows.
    ''' </summary>
    Dim listTName As New ArrayList
    Dim listPosName As New ArrayList
    ''' <summary>
    ''' Records which control was last right-clicked: 1 for msgPeople, 2 for lstReason, 0 for none.
    ''' mnuDel_Click reads it and then resets it.
    ''' </summary>
    Dim intRButton As Integer = 0
    ''' <summary>
    ''' Read from set.xml by ReadXML. In cmdPrint_Click, a three-character value whose third
    ''' character is "1" selects preview; any other three-character value prints directly, and any
    ''' other length previews.
    ''' </summary>
    Dim strFValue As String = ""
    ''' <summary>
    ''' Printer name read from set.xml. An empty value leaves the document on the default printer.
    ''' </summary>
    Dim strFValue6 As String = ""
    Private MPC As ProContent
    ''' <summary>
    ''' ProContent items built by getPosList and read by PrintOuter, one item per distinct ToothKind
    ''' in msgReDoDetail.
    ''' </summary>
    Dim listPro As New ArrayList
    ''' <summary>
    ''' This and the next four fields are filled from SystemSet by getPar.
    ''' </summary>
    Dim intCaptionHeight As Integer = 0
    Dim intCheckPrintX As Integer = 0
    Dim intCheckPrintY As Integer = 0
    Dim IsNotPrintCap As Boolean
    Dim strCheckCapContent As String = ""
    ''' <summary>
    ''' Mechanic ID whose mddetail rows supply the candidate departments and people. It is set by
    ''' selectReasonPerson and reset to 0 by clsAll.
    ''' </summary>
    Dim intLastID As Integer = 0
    ''' <summary>
    ''' One printed product. strPos holds comma-joined position codes; for example, rows
    ''' ("Crown","上颌") and ("Crown","12") give strPos "50,12".
    ''' </summary>
    Private Structure ProContent
        Public strProName As String
        Public strPos As String
        Public strColor As String
    End Structure

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Doubles each single quote so the value fits inside a quoted SQL literal; for example, O'Neil
    ''' becomes O''Neil. Every user or grid text pasted into SQL in this form goes through it.
    ''' </summary>
    Private Function SqlText(ByVal value As String) As String
        Return Replace(value, "'", "''")
    End Function

    ''' <summary>
    ''' ReadXML and getPar run first so that the print settings exist before any order is shown.
    ''' selectReasonPerson runs once before the order fields are filled and again after selectFNO
    ''' has filled txtFactureNO and txtOldNum from intMID.
    ''' </summary>
    Private Sub frmBackReDoInfo_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Call ReadXML()
            Call getPar()
            Call selectReasonPerson()
            Call selectCReason()
            ' Fills cboNextDept with Dept names where IsExist<>1, in DOrder order.
            modGlobalFunction.ResultToCBO(cboNextDept, "select Name from Dept  Where IsExist<>1 order by DOrder", 0)
            If intMID > 0 Then
                Call selectFNO()
                Call selectReasonPerson()
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
        Try
            ' Argument 1 copies only the selected range of msgDetail rows.
            selectRedoPos(1)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub cmdDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDel.Click
        Try
            ' Argument 1 removes only the selected range of msgReDoDetail rows.
            DelRedoPos(1)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Try
            If intMID <= 0 Then Exit Sub
            ' Rows <= 2 means only the header and the trailing blank row exist, so there are no
            ' rework rows to save.
            If msgReDoDetail.Rows <= 2 Then
                MsgBox("请输入返工明细。")
                Exit Sub
            End If
            Dim strSql As String = ""
            Dim strRea As String = ""
            Dim i, j, mm As Integer
            Dim ReDoKind As Integer = 0
            Dim IsDReason As Integer = 0
            Dim IsEReason As Integer = 0
            Dim IsOk As Integer = 0
            Dim IsAddNew As Boolean = False
            Dim a_Rds As New ADODB.Recordset
            ' ReDoKind is 1 only for the second combo item. Any other choice, including no
            ' selection, saves 0; selectFNO uses the stored value as the combo index.
            If cboReDoKind.SelectedIndex = 1 Then ReDoKind = 1
            If chkIsDReason.Checked Then IsDReason = 1
            If chkIsEReason.Checked Then IsEReason = 1
            If chkIsOk.Checked Then IsOk = 1

            ' This update runs on its own through executeSQL, before and apart from the batch
            ' built below.
            strSql = "update Mechanic set OldNum='" & SqlText(txtOldNum.Text) & "',ReDoKind=" & ReDoKind & " where ID=" & intMID
            modDataBase.executeSQL(strSql)
            strSql = ""
            ' The batch first deletes every MReason, ReasonPerson and ReDoPos row for this MID and
            ' then re-inserts rows from the form. A save therefore replaces the stored rows; it
            ' does not merge with them.
            strSql = strSql & " delete from MReason where MID=" & intMID
            strSql = strSql & " delete from ReasonPerson where RDMID=" & intMID
            strSql = strSql & " delete from ReDoPos where MID=" & intMID
            If lvReason.Items.Count > 0 Then
                For mm = 0 To lvReason.Items.Count - 1
                    ' OReasonID comes from the item Tag: 0 for a reason typed into txtReason, or
                    ' the InterOuterReason ID for a reason picked from lstReasonList. The Tag is
                    ' pasted into the SQL without quotes.
                    strSql = strSql & " insert into MReason (MID,Reason,OReasonID ) values (" & intMID & ",'" & SqlText(lvReason.Items(mm).Text) & "'," & lvReason.Items(mm).Tag & ")"
                Next
            Else
                ' With no reasons, a placeholder row holding a single space is stored. selectFNO
                ' skips blank reasons when it reloads, so the placeholder never shows up in
                ' lvReason.
                strSql = strSql & " insert into MReason (MID,Reason) values (" & intMID & ",' ')"
            End If
            If msgPeople.Rows > 2 Then
                For i = 1 To msgPeople.Rows - 2
                    strSql = strSql & " insert into ReasonPerson (RDMID,EName,Dept) values (" & intMID & ",'" & SqlText(msgPeople.get_TextMatrix(i, 0)) & "','" & SqlText(msgPeople.get_TextMatrix(i, 1)) & "')"
                Next
            End If
            If listTName.Count > 0 Then
                For i = 0 To listTName.Count - 1
                    ' A key containing 上颌 maps to '50' and one containing 下颌 maps to '60'.
                    ' Otherwise the text after the first comma is used, so "Crown,12" stores '12'.
                    ' A key with neither label nor comma adds no row.
                    If listTName(i).ToString.IndexOf("上颌") > -1 Then
                        strSql = strSql & " insert into ReDoPos (MID,Pos) values (" & intMID & ",'50')"
                    ElseIf listTName(i).ToString.IndexOf("下颌") > -1 Then
                        strSql = strSql & " insert into ReDoPos (MID,Pos) values (" & intMID & ",'60')"
                    ElseIf listTName(i).ToString.IndexOf(",") > -1 Then
                        strSql = strSql & " insert into ReDoPos (MID,Pos) values (" & intMID & ",'" & SqlText(listTName(i).ToString.Substring(listTName(i).ToString.IndexOf(",") + 1)) & "')"
                    End If
                Next

            End If
            ' All previous 返工 marks for this order are cleared before the current rows are marked
            ' again, so rows removed from msgReDoDetail lose their mark.
            strSql = strSql & " update MDetail set Remark='' where Remark='返工' and MID=" & intMID
            For i = 1 To msgReDoDetail.Rows - 2
                ' Column 2 holds the position label; the jaw labels are turned back into the codes
                ' '50' and '60' used in MDetail.tposition.
                If Trim(msgReDoDetail.get_TextMatrix(i, 2)) = "上颌" Then
                    strSql = strSql & " update MDetail set Remark='返工' " & _
                            " Where ToothKind ='" & SqlText(Trim(msgReDoDetail.get_TextMatrix(i, 1))) & "' and tposition='50' and MID=" & intMID
                ElseIf Trim(msgReDoDetail.get_TextMatrix(i, 2)) = "下颌" Then
                    strSql = strSql & " update MDetail set Remark='返工' " & _
                             " Where ToothKind ='" & SqlText(Trim(msgReDoDetail.get_TextMatrix(i, 1))) & "' and tposition='60' and MID=" & intMID
                Else
                    strSql = strSql & " update MDetail set Remark='返工' " & _
                             " Where ToothKind ='" & SqlText(Trim(msgReDoDetail.get_TextMatrix(i, 1))) & "' and tposition='" & SqlText(Trim(msgReDoDetail.get_TextMatrix(i, 2))) & "' and MID=" & intMID
                End If
            Next
            If strSql <> "" Then
                ' The whole batch runs as one Execute call, and only while the global connection
                ' is open.
                If cnnGlobal.State = ObjectStateEnum.adStateOpen Then
                    cnnGlobal.Execute(strSql)
                End If
            End If
            strSql = "select MID,IsDReason,IsEReason,NextDept,IsOk,Remark from RedoDetail where MID=" & intMID
            ' A dynamic cursor with optimistic locking gives an updatable recordset, so the row can be written
            ' through Fields and Update.
            a_Rds.Open(strSql, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
            ' Upserts RedoDetail. With more than one row, all rows are deleted and one new row is
            ' added. With none, a row is added and IsAddNew is set. With exactly one, that row is
            ' edited in place.
            If a_Rds.RecordCount > 1 Then
                strSql = "delete from RedoDetail where MID=" & intMID
                cnnGlobal.Execute(strSql)
                a_Rds.Requery()
                a_Rds.AddNew()
            ElseIf a_Rds.RecordCount = 0 Then
                a_Rds.AddNew()
                IsAddNew = True
            End If
            ' Field indexes follow the column order of the select above.
            a_Rds.Fields(0).Value = intMID
            a_Rds.Fields(1).Value = IsDReason
            a_Rds.Fields(2).Value = IsEReason
            a_Rds.Fields(3).Value = cboNextDept.Text
            a_Rds.Fields(4).Value = IsOk
            a_Rds.Fields(5).Value = txtRedoMarke.Text
            a_Rds.Update()
            a_Rds.Close()
            ' saveOne runs only when this save created the first RedoDetail row and a next
            ' department is chosen, so saving the same order again does not repeat it.
            If IsAddNew And cboNextDept.Text <> "" Then
                saveOne(intMID, gUserDept, gUserName, gUserName, Now, Now, "订单外返转入", "", -1, -1, 0, -1, 0, 0, "-", 0, "", 0, "")
            End If
            modGlobalFunction.SaveBLog("外返录入", intMID.ToString, Trim(txtFactureNO.Text), "", "")
            modGlobalFunction.showMSG("保存成功", msgStyle.sysOK)
            ' clsAll with no argument sets intMID to 0, so the order must be loaded again before
            ' another save does anything.
            Call clsAll()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Try
            Me.Close()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub cmdAddAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddAll.Click
        Try
            selectRedoPos(0)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub cmdDelAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelAll.Click
        Try
            DelRedoPos(0)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Handles only the right button. It shows ctmMSG only over a non-empty data row. The grid
    ''' point is moved into form coordinates by adding the group box and grid offsets.
    ''' </summary>
    Private Sub msgPeople_MouseUpEvent(ByVal sender As Object, ByVal e As AxMSFlexGridLib.DMSFlexGridEvents_MouseUpEvent) Handles msgPeople.MouseUpEvent
        Try
            ' intRButton is set before the row checks, so mnuDel_Click can still target msgPeople
            ' even if the menu is not shown.
            If e.button = 2 Then
                intRButton = 1
            Else
                Exit Sub
            End If
            If msgPeople.Rows <= 2 Then Exit Sub
            If msgPeople.Row < 1 Or msgPeople.Row > msgPeople.Rows - 1 Then Exit Sub
            If Trim(msgPeople.get_TextMatrix(msgPeople.Row, 0)) = "" Then Exit Sub
            Me.ctmMSG.Show(Me, New Point(e.x + Me.grbReDoDP.Left + Me.msgPeople.Left, e.y + Me.grbReDoDP.Top + Me.msgPeople.Top))
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Marks lstReason as the target of mnuDel; this handler does not open the menu itself.
    ''' </summary>
    Private Sub lstReason_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstReason.MouseUp
        Try
            If e.Button = Windows.Forms.MouseButtons.Right Then
                intRButton = 2
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Empties every field and resets each grid to a header plus one blank row (Rows = 1, then
    ''' AddItem). Later code writes into that blank row and appends another. txtFactureNO is left as
    ''' it is, and intMID takes the argument, which defaults to 0.
    ''' </summary>
    Private Function clsAll(Optional ByVal mid As Integer = 0)
        txtOldNum.Clear()
        txtOldDate.Clear()
        txtHName.Clear()
        txtDName.Clear()
        txtPName.Clear()
        msgDetail.Rows = 1
        msgDetail.AddItem("")
        Me.msgReDoDetail.Rows = 1
        Me.msgReDoDetail.AddItem("")
        Me.msgPeople.Rows = 1
        Me.msgPeople.AddItem("")
        Me.lstReason.Items.Clear()
        Me.lvReason.Items.Clear()
        Me.lstDept.Items.Clear()
        listTName.Clear()
        listPosName.Clear()
        txtRemark.Clear()
        chkIsDReason.Checked = False
        chkIsEReason.Checked = False
        chkIsOk.Checked = False
        cboReDoKind.SelectedIndex = -1
        cboNextDept.SelectedIndex = -1
        txtGetDate.Clear()
        txtSendDate.Clear()
        txtRedoMarke.Clear()
        intLastID = 0
        intMID = mid
    End Function

    ''' <summary>
    ''' Fills the form from the database for intMID: Mechanic header fields, the earlier accept
    ''' date, all MDetail rows, rework rows (rebuilding listTName), reasons, people and RedoDetail
    ''' flags. It writes grids from row 1 onward and appends rows, so callers run clsAll first.
    ''' </summary>
    Private Function selectFNO()
        Dim strSql As String
        Dim a_Rds As New ADODB.Recordset
        Dim i, j As Integer
        Dim NewItem As ListViewItem
        strSql = "select FactureNo,OldNum,HName,DName,PName,ReDoKind,Remark,AcceptDate,DeliverDate " & _
                 " from Mechanic where ID=" & intMID
        a_Rds.Open(strSql, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
        If a_Rds.RecordCount > 0 Then
            If Not IsDBNull(a_Rds.Fields(0).Value) Then
                txtFactureNO.Text = a_Rds.Fields(0).Value
            End If
            If Not IsDBNull(a_Rds.Fields(1).Value) Then
                txtOldNum.Text = a_Rds.Fields(1).Value
            End If
            If Not IsDBNull(a_Rds.Fields(2).Value) Then
                Me.txtHName.Text = a_Rds.Fields(2).Value
            End If
            If Not IsDBNull(a_Rds.Fields(3).Value) Then
                Me.txtDName.Text = a_Rds.Fields(3).Value
            End If
            If Not IsDBNull(a_Rds.Fields(4).Value) Then
                Me.txtPName.Text = a_Rds.Fields(4).Value
            End If
            If Not IsDBNull(a_Rds.Fields(5).Value) Then
                If IsNumeric(a_Rds.Fields(5).Value) Then
                    ' The stored ReDoKind is used directly as the combo index, matching the 0/1
                    ' written by cmdSave.
                    Me.cboReDoKind.SelectedIndex = a_Rds.Fields(5).Value
                End If
            End If
            If Not IsDBNull(a_Rds.Fields(6).Value) Then
                Me.txtRemark.Text = a_Rds.Fields(6).Value
            End If
            If Not IsDBNull(a_Rds.Fields(7).Value) Then
                Me.txtGetDate.Text = a_Rds.Fields(7).Value
            End If
            If Not IsDBNull(a_Rds.Fields(8).Value) Then
                Me.txtSendDate.Text = a_Rds.Fields(8).Value
            End If
        End If
        a_Rds.Close()
        ' Takes the AcceptDate of an earlier order (lower ID) with the same FactureNo and
        ' Finished>4.
        Me.txtOldDate.Text = GetFirstRecord("select AcceptDate from Mechanic where FactureNo='" & SqlText(Me.txtFactureNO.Text) & "' and Finished>4 and ID<" & intMID, 0, 0)
        strSql = "select * from MDetail where MID=" & intMID
        a_Rds.Open(strSql, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
        If a_Rds.RecordCount > 0 Then
            a_Rds.MoveFirst()
            ' Each record fills row i+1, then AddItem appends a fresh blank row, so the write
            ' target always exists.
            For i = 0 To a_Rds.RecordCount - 1
                Me.msgDetail.set_TextMatrix(i + 1, 0, i + 1)
                If Not IsDBNull(a_Rds.Fields("ToothKind").Value) Then
                    msgDetail.set_TextMatrix(i + 1, 1, a_Rds.Fields("ToothKind").Value)
                End If
                If Not IsDBNull(a_Rds.Fields("TPosition").Value) Then
                    ' Codes are shown as jaw labels so the grid text matches the keys that
                    ' selectRedoPos and cmdSave expect.
                    If Trim(a_Rds.Fields("TPosition").Value) = "50" Then
                        msgDetail.set_TextMatrix(i + 1, 2, "上颌")
                    ElseIf Trim(a_Rds.Fields("TPosition").Value) = "60" Then
                        msgDetail.set_TextMatrix(i + 1, 2, "下颌")
                    Else
                        msgDetail.set_TextMatrix(i + 1, 2, Trim(a_Rds.Fields("TPosition").Value))
                    End If
                End If
                If Not IsDBNull(a_Rds.Fields("Color").Value) Then
                    msgDetail.set_TextMatrix(i + 1, 3, a_Rds.Fields("Color").Value)
                End If
                If Not IsDBNull(a_Rds.Fields("Material").Value) Then
                    msgDetail.set_TextMatrix(i + 1, 4, a_Rds.Fields("Material").Value)
                End If
                msgDetail.AddItem("")
                a_Rds.MoveNext()
            Next
        End If
        a_Rds.Close()
        ' Only rows flagged 返工 whose TPosition also has a ReDoPos row for this order are treated
        ' as rework rows.
        strSql = "select * from MDetail m where Remark='返工' and MID=" & intMID & " and exists (select * from ReDoPos r where r.MID=m.MID and r.Pos=m.TPosition)"
        a_Rds.Open(strSql, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
        If a_Rds.RecordCount > 0 Then
            a_Rds.MoveFirst()
            For i = 0 To a_Rds.RecordCount - 1
                msgReDoDetail.set_TextMatrix(i + 1, 0, i + 1)
                If Not IsDBNull(a_Rds.Fields("ToothKind").Value) Then
                    Me.msgReDoDetail.set_TextMatrix(i + 1, 1, a_Rds.Fields("ToothKind").Value)
                End If
                ' A key is added to listTName only when both ToothKind and TPosition are present,
                ' matching the row shown.
                If Not IsDBNull(a_Rds.Fields("ToothKind").Value) And Not IsDBNull(a_Rds.Fields("TPosition").Value) Then
                    If Trim(a_Rds.Fields("TPosition").Value) = "50" Then
                        Me.msgReDoDetail.set_TextMatrix(i + 1, 2, "上颌")
                        Me.listTName.Add(Trim(a_Rds.Fields("ToothKind").Value) & ",上颌")
                    ElseIf Trim(a_Rds.Fields("TPosition").Value) = "60" Then
                        msgReDoDetail.set_TextMatrix(i + 1, 2, "下颌")
                        Me.listTName.Add(Trim(a_Rds.Fields("ToothKind").Value) & ",下颌")
                    Else
                        msgReDoDetail.set_TextMatrix(i + 1, 2, Trim(a_Rds.Fields("TPosition").Value))
                        Me.listTName.Add(a_Rds.Fields("ToothKind").Value & "," & Trim(a_Rds.Fields("TPosition").Value))
                    End If
                End If
                If Not IsDBNull(a_Rds.Fields("Color").Value) Then
                    Me.msgReDoDetail.set_TextMatrix(i + 1, 3, a_Rds.Fields("Color").Value)
                End If
                If Not IsDBNull(a_Rds.Fields("Material").Value) Then
                    Me.msgReDoDetail.set_TextMatrix(i + 1, 4, a_Rds.Fields("Material").Value)
                End If
                Me.msgReDoDetail.AddItem("")
                a_Rds.MoveNext()
            Next
        End If
        a_Rds.Close()
        strSql = "select Reason,OReasonID from MReason where MID=" & intMID
        a_Rds.Open(strSql, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
        If a_Rds.RecordCount > 0 Then
            lstReason.Items.Clear()
            For i = 0 To a_Rds.RecordCount - 1
                ' Null and blank reasons are skipped, which hides the single-space placeholder
                ' that cmdSave stores.
                If Not IsDBNull(a_Rds.Fields(0).Value) Then
                    If Trim(a_Rds.Fields(0).Value) <> "" Then
                        NewItem = New ListViewItem
                        NewItem.Text = a_Rds.Fields(0).Value
                        NewItem.Tag = a_Rds.Fields(1).Value
                        lvReason.Items.Add(NewItem)
                    End If
                End If
                a_Rds.MoveNext()
            Next
        End If
        a_Rds.Close()
        strSql = "select EName,Dept from ReasonPerson where RDMID=" & intMID
        a_Rds.Open(strSql, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
        If a_Rds.RecordCount > 0 Then
            ' msgPeople is reset to a header and a blank row only when stored people exist.
            Me.msgPeople.Rows = 1
            Me.msgPeople.AddItem("")
            For i = 0 To a_Rds.RecordCount - 1
                If Not IsDBNull(a_Rds.Fields(0).Value) Then
                    msgPeople.set_TextMatrix(i + 1, 0, a_Rds.Fields(0).Value)
                End If
                If Not IsDBNull(a_Rds.Fields(1).Value) Then
                    msgPeople.set_TextMatrix(i + 1, 1, a_Rds.Fields(1).Value)
                End If
                Me.msgPeople.AddItem("")

                a_Rds.MoveNext()
            Next
        End If
        a_Rds.Close()
        strSql = "select IsDReason,IsEReason,NextDept,IsOk,Remark from RedoDetail where MID=" & intMID
        a_Rds.Open(strSql, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
        If a_Rds.RecordCount > 0 Then
            If Not IsDBNull(a_Rds.Fields(0).Value) Then
                ' Each flag is set only when its stored value equals 1. Unchecking relies on
                ' clsAll having run before this.
                If a_Rds.Fields(0).Value = 1 Then Me.chkIsDReason.Checked = True
            End If
            If Not IsDBNull(a_Rds.Fields(1).Value) Then
                If a_Rds.Fields(1).Value = 1 Then Me.chkIsEReason.Checked = True
            End If
            If Not IsDBNull(a_Rds.Fields(2).Value) Then
                Me.cboNextDept.Text = a_Rds.Fields(2).Value
            End If
            If Not IsDBNull(a_Rds.Fields(3).Value) Then
                If a_Rds.Fields(3).Value = 1 Then Me.chkIsOk.Checked = True
            End If
            If Not IsDBNull(a_Rds.Fields(4).Value) Then
                Me.txtRedoMarke.Text = a_Rds.Fields(4).Value
            End If
        End If
        a_Rds.Close()
    End Function

    ''' <summary>
    ''' Loads active 外返 reasons, with IsExit&lt;&gt;1, optionally filtered by ReasonDept; an empty
    ''' argument or "全部" means no filter. lstReasonList shows Reason and uses ID as its value, which
    ''' becomes the item Tag in lvReason. lstReasonKind is never cleared here, so each load can only
    ''' add departments to it.
    ''' </summary>
    Private Sub selectCReason(Optional ByVal str As String = "")
        Dim j As Integer
        Dim strSql As String
        Dim Tmp_Dt As New System.Data.DataTable
        Me.lstReasonList.DataSource = Nothing
        strSql = "SELECT Distinct Reason,ReasonDept,ID FROM InterOuterReason WHERE  IsExit<>1 and ReasonKind ='外返'"
        If str <> "" And str <> "全部" Then
            strSql = strSql & " and ReasonDept='" & SqlText(str) & "'"
        End If
        Tmp_Dt = DataS(strSql)
        ' With no rows, DataSource stays Nothing from the earlier reset, leaving lstReasonList
        ' empty.
        If Tmp_Dt.Rows.Count > 0 Then
            Me.lstReasonList.DataSource = Tmp_Dt
            Me.lstReasonList.DisplayMember = "Reason"
            Me.lstReasonList.ValueMember = "ID"
            For j = 0 To Tmp_Dt.Rows.Count - 1
                If Not IsDBNull(Tmp_Dt.Rows(j).Item("ReasonDept").ToString) Then
                    If Me.lstReasonKind.Items.IndexOf(Tmp_Dt.Rows(j).Item("ReasonDept").ToString) < 0 Then
                        Me.lstReasonKind.Items.Add(Tmp_Dt.Rows(j).Item("ReasonDept").ToString)
                    End If
                End If
            Next

        End If
    End Sub

    ''' <summary>
    ''' With no argument, it first resolves intLastID and then lists the distinct departments
    ''' (eprocedure) of that order in lstDept. With a department argument, it skips the resolution
    ''' and lists that department's employee names in lstEmp.
    ''' </summary>
    Private Sub selectReasonPerson(Optional ByVal str As String = "")
        Dim i As Integer
        Dim a_coon2 As New ADODB.Recordset
        Dim strSql As String

        If str = "" Then
            ' With no old number, or an old number equal to the order number, candidates are every
            ' same-number order up to the current ID; otherwise the first order with the old
            ' number is used.
            If txtOldNum.Text = "" Or txtOldNum.Text = txtFactureNO.Text Then
                strSql = "select ID from mechanic where ID <=" & intMID & " and factureno='" & SqlText(txtFactureNO.Text) & "'"
            Else
                strSql = "select top 1 ID from mechanic where factureno='" & SqlText(txtOldNum.Text) & "'"
            End If
            a_coon2.Open(strSql, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
            ' No match leaves intLastID unchanged. Several matches ask the user: answering No
            ' takes the first row's ID, and answering Yes opens frmSelectNO.
            If a_coon2.RecordCount = 1 Then
                intLastID = a_coon2.Fields(0).Value
            ElseIf a_coon2.RecordCount > 1 Then
                If MsgBox("是否手动指定责任人和责任部门（默认为第一次责任人）？", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                    intLastID = a_coon2.Fields(0).Value
                Else
                    Dim frm As New frmSelectNO
                    frm.strFNO = Trim(txtFactureNO.Text)
                    frm.ShowDialog()
                    ' A cancelled selection returns before lstEmp is cleared, so the lists keep
                    ' their previous content.
                    If frm.intResult = 0 Then
                        a_coon2.Close()
                        Exit Sub
                    End If
                    intLastID = frm.intFID
                End If
            End If
            a_coon2.Close()
        End If
        Me.lstEmp.Items.Clear()
        strSql = "select Distinct EName,eprocedure from mddetail where MID=" & intLastID
        If str <> "" Then
            strSql = strSql & " and eprocedure='" & SqlText(str) & "'"
        End If
        a_coon2.Open(strSql, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
        If a_coon2.RecordCount > 0 Then
            For i = 0 To a_coon2.RecordCount - 1
                ' Names are added only in department mode; a call without a department fills
                ' lstDept alone.
                If Not IsDBNull(a_coon2.Fields(0).Value) And str <> "" Then
                    Me.lstEmp.Items.Add(a_coon2.Fields(0).Value)
                End If
                If Not IsDBNull(a_coon2.Fields(1).Value) Then
                    If lstDept.Items.IndexOf(a_coon2.Fields(1).Value) < 0 Then
                        Me.lstDept.Items.Add(a_coon2.Fields(1).Value)
                    End If
                End If
                a_coon2.MoveNext()
            Next
        End If
        a_coon2.Close()
    End Sub

    ''' <summary>
    ''' Copies msgDetail rows into msgReDoDetail, skipping any row whose key is already in
    ''' listTName. intKind 1 takes the selected range and 0 takes every data row; both need the
    ''' current row to be a data row.
    ''' </summary>
    Private Function selectRedoPos(Optional ByVal intKind As Integer = 1)
        Dim i, j, k, m, n As Integer
        If msgDetail.Rows <= 2 Then Exit Function
        If msgDetail.Row < 1 Or msgDetail.Row >= msgDetail.Rows - 1 Then Exit Function
        j = msgDetail.Row
        k = msgDetail.RowSel
        ' RowSel is clamped to 1..Rows-2 and swapped with Row if needed. For example, Row 4 and
        ' RowSel 2 give the range 2 to 4.
        If k < 1 Then k = 1
        If k > msgDetail.Rows - 2 Then k = msgDetail.Rows - 2
        If j > k Then
            i = j
            j = k
            k = i
        End If
        If intKind = 0 Then
            j = 1
            k = msgDetail.Rows - 2
        End If
        For m = j To k
            If Me.listTName.IndexOf(Me.msgDetail.get_TextMatrix(m, 1) & "," & msgDetail.get_TextMatrix(m, 2)) < 0 Then
                ' Each copy goes into the trailing blank row, numbered by its index, and AddItem
                ' then adds a new blank row.
                Me.msgReDoDetail.set_TextMatrix(msgReDoDetail.Rows - 1, 0, msgReDoDetail.Rows - 1)
                msgReDoDetail.set_TextMatrix(msgReDoDetail.Rows - 1, 1, msgDetail.get_TextMatrix(m, 1))
                msgReDoDetail.set_TextMatrix(msgReDoDetail.Rows - 1, 2, msgDetail.get_TextMatrix(m, 2))
                msgReDoDetail.set_TextMatrix(msgReDoDetail.Rows - 1, 3, msgDetail.get_TextMatrix(m, 3))
                msgReDoDetail.set_TextMatrix(msgReDoDetail.Rows - 1, 4, msgDetail.get_TextMatrix(m, 4))
                If Me.listTName.IndexOf(Me.msgDetail.get_TextMatrix(m, 1) & "," & msgDetail.get_TextMatrix(m, 2)) < 0 Then
                    Me.listTName.Add(Me.msgDetail.get_TextMatrix(m, 1) & "," & msgDetail.get_TextMatrix(m, 2))
                End If
                Me.msgReDoDetail.AddItem("")
            End If
        Next
    End Function

    ''' <summary>
    ''' Removes rows from msgReDoDetail: intKind 1 removes the selected range, and 0 removes rows 1
    ''' to Rows-2. It then renumbers column 0 and rebuilds listTName from the rows that remain.
    ''' </summary>
    Private Function DelRedoPos(Optional ByVal intKind As Integer = 1)
        Dim i, j, k, m, n As Integer
        If msgReDoDetail.Rows <= 2 Then Exit Function
        If msgReDoDetail.Row < 1 Or msgReDoDetail.Row >= msgReDoDetail.Rows - 1 Then Exit Function
        j = msgReDoDetail.Row
        k = msgReDoDetail.RowSel
        If j > k Then
            i = j
            j = k
            k = i
        End If
        If intKind = 0 Then
            j = 1
            k = msgReDoDetail.Rows - 2
        End If
        ' Rows are removed from the bottom up, so each removal leaves the indexes of rows still to
        ' remove unchanged. For example, range 2..4 removes 4, then 3, then 2.
        For m = k To j Step -1
            Me.msgReDoDetail.RemoveItem(m)
        Next
        listTName.Clear()
        listPosName.Clear()
        For m = 1 To Me.msgReDoDetail.Rows - 2
            Me.msgReDoDetail.set_TextMatrix(m, 0, m)
            If Me.listTName.IndexOf(msgReDoDetail.get_TextMatrix(m, 1) & "," & msgReDoDetail.get_TextMatrix(m, 2)) < 0 Then
                Me.listTName.Add(msgReDoDetail.get_TextMatrix(m, 1) & "," & msgReDoDetail.get_TextMatrix(m, 2))
            End If
        Next
    End Function

    ''' <summary>
    ''' Loads set.xml from the startup folder and reads two values by fixed child positions. A
    ''' missing file or node throws, and the Load handler shows the exception.
    ''' </summary>
    Private Function ReadXML()
        xmlInfo.Load(Application.StartupPath & "\set.xml")
        strFValue = xmlInfo.ChildNodes.Item(1).ChildNodes.Item(3).ChildNodes.Item(3).InnerText
        strFValue6 = xmlInfo.ChildNodes.Item(1).ChildNodes.Item(5).ChildNodes.Item(12).InnerText
    End Function

    ''' <summary>
    ''' Reads print settings from SystemSet, each used only when exactly one row matches.
    ''' CaptionHeight is kept only if numeric. For CheckPrint, Value1 "1" sets IsNotPrintCap, and
    ''' Value2 "x,y" is split at the first comma, each part kept only if numeric; for example,
    ''' "15,30" gives X 15 and Y 30. Value4 is kept as text.
    ''' </summary>
    Private Function getPar()
        Dim a_coon As New ADODB.Recordset
        Dim strSql As String
        strSql = "select Value1 from SystemSet where kind='CaptionHeight'"
        a_coon.Open(strSql, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
        If a_coon.RecordCount = 1 Then
            If Not IsDBNull(a_coon.Fields(0).Value) Then
                If IsNumeric(a_coon.Fields(0).Value) Then
                    intCaptionHeight = a_coon.Fields(0).Value
                End If
            End If
        End If
        a_coon.Close()
        strSql = "select Value1,Value2,Value4 from SystemSet where kind='CheckPrint'"
        a_coon.Open(strSql, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
        If a_coon.RecordCount = 1 Then
            If Not IsDBNull(a_coon.Fields(0).Value) Then
                If a_coon.Fields(0).Value = "1" Then IsNotPrintCap = True
            End If
            If Not IsDBNull(a_coon.Fields(1).Value) Then
                ' strSql is reused here as a scratch string for Value2.
                strSql = a_coon.Fields(1).Value
                If strSql.IndexOf(",") > -1 AndAlso IsNumeric(strSql.Substring(0, strSql.IndexOf(","))) Then
                    intCheckPrintX = strSql.Substring(0, strSql.IndexOf(","))
                End If
                If strSql.IndexOf(",") > -1 AndAlso IsNumeric(strSql.Substring(strSql.IndexOf(",") + 1, strSql.Length - strSql.IndexOf(",") - 1)) Then
                    intCheckPrintY = strSql.Substring(strSql.IndexOf(",") + 1, strSql.Length - strSql.IndexOf(",") - 1)
                End If
            End If
            If Not IsDBNull(a_coon.Fields(2).Value) Then
                strCheckCapContent = a_coon.Fields(2).Value
            End If
        End If
        a_coon.Close()
    End Function

    ''' <summary>
    ''' Groups msgReDoDetail rows by ToothKind into listPro, turning jaw labels into 50/60 and
    ''' appending each further position after a comma. The color comes from the first row of each
    ''' kind. strProHist holds the kinds in the same order as listPro, so an index found in one is
    ''' valid in the other.
    ''' </summary>
    Private Function getPosList()
        Dim i, j, k As Integer
        Dim strProHist As New ArrayList
        listPro.Clear()
        i = 0
        j = 0
        k = 0
        strProHist = New ArrayList
        For i = 1 To msgReDoDetail.Rows - 2
            k = strProHist.IndexOf(msgReDoDetail.get_TextMatrix(i, 1))
            If k < 0 Then
                MPC = New ProContent
                MPC.strProName = msgReDoDetail.get_TextMatrix(i, 1)
                If msgReDoDetail.get_TextMatrix(i, 2) = "上颌" Then
                    MPC.strPos = "50"
                ElseIf msgReDoDetail.get_TextMatrix(i, 2) = "下颌" Then
                    MPC.strPos = "60"
                Else
                    MPC.strPos = msgReDoDetail.get_TextMatrix(i, 2)
                End If
                MPC.strColor = msgReDoDetail.get_TextMatrix(i, 3)
                listPro.Add(MPC)
                strProHist.Add(msgReDoDetail.get_TextMatrix(i, 1))
            Else
                ' ProContent is a structure, so the item is copied out, changed and written back;
                ' without the write-back, the appended position would be lost.
                Me.MPC = listPro.Item(k)
                If msgReDoDetail.get_TextMatrix(i, 2) = "上颌" Then
                    MPC.strPos = MPC.strPos & ",50"
                ElseIf msgReDoDetail.get_TextMatrix(i, 2) = "下颌" Then
                    MPC.strPos = MPC.strPos & ",60"
                Else
                    MPC.strPos = MPC.strPos & "," & msgReDoDetail.get_TextMatrix(i, 2)
                End If
                listPro.Item(k) = MPC
            End If
        Next
    End Function

    Private Sub ctmMSG_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctmMSG.Popup

    End Sub

    Private Sub mnuDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDel.Click
        Try
            ' Acts on whichever control was last right-clicked, then clears the marker so a later
            ' menu click does nothing until another right-click.
            If intRButton = 1 Then
                msgPeople.RemoveItem(msgPeople.Row)
            ElseIf intRButton = 2 Then
                lstReason.Items.Remove(lstReason.SelectedItem)
            End If
            intRButton = 0
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub txtOldNum_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtOldNum.TextChanged

    End Sub

    Private Sub txtOldNum_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtOldNum.KeyUp
        Try
            ' On Enter, the responsible order is resolved again only while lstDept is still empty.
            If Not e.KeyCode = Windows.Forms.Keys.Enter Then Exit Sub
            If Me.lstDept.Items.Count > 0 Then
                Exit Sub
            End If
            selectReasonPerson()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub txtFactureNO_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFactureNO.TextChanged

    End Sub

    ''' <summary>
    ''' On Enter, it finds orders with this number and finished&gt;=4. One match loads directly and
    ''' several open frmSelectNO; cancelling clears the form. With no match, intMID stays 0 and
    ''' clsAll(0) leaves the form empty.
    ''' </summary>
    Private Sub txtFactureNO_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtFactureNO.KeyUp
        Try
            If Not e.KeyCode = Windows.Forms.Keys.Enter Or txtFactureNO.Text = "" Then Exit Sub
            intMID = 0
            Dim strSql As String
            Dim a_rds As New ADODB.Recordset
            strSql = "select ID from Mechanic where FactureNO='" & SqlText(Trim(txtFactureNO.Text)) & "' and finished>=4"
            a_rds.Open(strSql, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
            If a_rds.RecordCount = 1 Then
                intMID = a_rds.Fields(0).Value
            ElseIf a_rds.RecordCount > 1 Then
                Dim frm As New frmSelectNO
                frm.strFNO = Trim(txtFactureNO.Text)
                frm.ShowDialog()
                If frm.intResult = 0 Then
                    a_rds.Close()
                    clsAll()
                    Exit Sub
                End If
                intMID = frm.intFID
            End If
            a_rds.Close()
            clsAll(intMID)
            If intMID > 0 Then
                Call selectFNO()
                Call selectReasonPerson()
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub msgDetail_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles msgDetail.Enter

    End Sub

    Private Sub msgDetail_DblClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles msgDetail.DblClick
        Try
            ' A double-click adds the selected msgDetail rows, like cmdAdd.
            selectRedoPos(1)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub txtReason_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtReason.KeyUp
        Try
            If Not e.KeyCode = Windows.Forms.Keys.Enter Then Exit Sub
            ' A typed reason has no list entry, so it is added with ID 0; cmdSave stores that ID
            ' as OReasonID.
            addToListView(txtReason.Text, 0, lvReason)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub lstReasonKind_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstReasonKind.SelectedIndexChanged
        Try
            selectCReason(lstReasonKind.SelectedItem)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub lstDept_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstDept.SelectedIndexChanged
        Try
            selectReasonPerson(lstDept.SelectedItem)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub lstReasonList_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstReasonList.SelectedIndexChanged

    End Sub

    Private Sub lstReasonList_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstReasonList.DoubleClick
        Try
            If IsNothing(Me.lstReasonList.SelectedItem) Then Exit Sub
            ' The bound ID of the picked reason travels with its text into lvReason.
            addToListView(Me.lstReasonList.Text, Me.lstReasonList.SelectedValue, lvReason)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub lstEmp_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstEmp.SelectedIndexChanged

    End Sub

    Private Sub lstEmp_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstEmp.DoubleClick
        Try
            Dim i As Integer
            ' A name already in msgPeople is ignored. Otherwise the name and the currently
            ' selected department fill the blank last row, and a new blank row is added.
            For i = 1 To Me.msgPeople.Rows - 2
                If Me.lstEmp.SelectedItem = Me.msgPeople.get_TextMatrix(i, 0) Then Exit Sub
            Next
            Me.msgPeople.set_TextMatrix(msgPeople.Rows - 1, 0, Me.lstEmp.SelectedItem)
            Me.msgPeople.set_TextMatrix(msgPeople.Rows - 1, 1, lstDept.SelectedItem)
            Me.msgPeople.AddItem("")
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub cmdPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrint.Click
        Try
            ' Printing needs an order number and at least one rework row. getPosList then rebuilds
            ' listPro, which the PrintPage handler reads.
            If txtFactureNO.Text = "" Then
                MsgBox("不能打印空订单！")
                Exit Sub
            End If
            If msgReDoDetail.Rows <= 2 Then
                MsgBox("请输入返工明细。")
                Exit Sub
            End If
            getPosList()
            Me.pdocYDA.DocumentName = "外返加工单打印"
            ' PrintDocument margins are in hundredths of an inch.
            Me.pdocYDA.DefaultPageSettings.Margins.Top = 120
            Me.pdocYDA.DefaultPageSettings.Margins.Left = 20
            Me.pdocYDA.DefaultPageSettings.Margins.Right = 20
            If strFValue6 <> "" Then Me.pdocYDA.PrinterSettings.PrinterName = strFValue6
            Me.PrintPreviewDialog1.Document = pdocYDA

            If strFValue.Length = 3 Then
                If strFValue.Substring(2, 1) = "1" Then
                    ' Cancelling the preview empties listPro; the next print fills it again
                    ' through getPosList.
                    If Me.PrintPreviewDialog1.ShowDialog() = Windows.Forms.DialogResult.Cancel Then listPro.Clear()
                Else
                    pdocYDA.Print()
                End If
            Else
                If Me.PrintPreviewDialog1.ShowDialog() = Windows.Forms.DialogResult.Cancel Then listPro.Clear()

            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Draws the rework sheet through GetFormwork in millimetre units. It needs a nonzero template
    ''' number under OuterPrint in set.xml that also exists as an mbid in tb_mb; GoTo fi skips the
    ''' error messages once a match is found. Header data comes from Mechanic plus the form fields,
    ''' and products come from listPro.
    ''' </summary>
    Private Sub PrintOuter(ByVal g As System.Drawing.Graphics)
        Dim i, j, k, m, n, h As Integer
        Dim a_GetMBModel As GetMBModel = New GetMBModel
        Dim intPrintNo As Integer
        Dim a_PrintOrderModel As PrintOrderModel = New PrintOrderModel
        Dim a_PrintRedoModel As PrintRedoModel = New PrintRedoModel
        Dim a_Product As SydeDex.Product
        Dim a_Tmp_Dt As System.Data.DataTable
        intPrintNo = 0
        Dim a_SaveXml As New xmlfile.SaveXmlFile(Application.StartupPath & "\set.xml")
        a_Tmp_Dt = New System.Data.DataTable
        Dim strRes As String = ""
        Dim strRea As String = ""
        g.PageUnit = GraphicsUnit.Millimeter
        If a_SaveXml.IsExistsXmlNode("OuterPrint") Then
            intPrintNo = a_SaveXml.ReadXmlNodeValue("SendPrint", "OuterPrint")
        Else
            MsgBox("未指定打印格式，请在本机设置中进行指定！")
            Exit Sub
        End If
        If intPrintNo = 0 Then
            MsgBox("未指定打印格式，请在本机设置中进行指定！")
            Exit Sub
        End If
        a_Tmp_Dt = modDataBase.DataS("Select MBName,mbid from tb_mb")
        If a_Tmp_Dt.Rows.Count > 0 Then
            For i = 0 To a_Tmp_Dt.Rows.Count - 1
                If a_Tmp_Dt.Rows(i).Item(1) = intPrintNo Then GoTo fi
            Next
            MsgBox("指定打印格式不存在，请在本机设置中进行指定！")
            Exit Sub
        Else
            MsgBox("未设定打印格式！")
            Exit Sub
        End If
fi:
        a_GetMBModel.Mbid = intPrintNo
        a_GetMBModel.gpi = g
        a_Tmp_Dt = modDataBase.DataS("Select Factureno,HName,DName,PName,PAge,AcceptDate,SendTime,FinishDate,DeliverDate,Remark,SendMan,Area,BoxNo,CustomNum,Sub " & _
                                     "From Mechanic where id =" & intMID)
        If a_Tmp_Dt.Rows.Count <= 0 Then Exit Sub
        a_PrintOrderModel.DRemark = GetFirstRecord("select d.Remark from Doctor as d join Hospital as h on d.HID=h.ID  join Mechanic as m on m.HName=h.Name and m.DName=d.Name where m.ID=" & intMID & "", 0, 0)
        a_PrintOrderModel.Operators = gUserName
        a_PrintOrderModel.OrderId = a_Tmp_Dt.Rows(0).Item("Factureno")
        a_PrintOrderModel.Hospital = txtHName.Text
        a_PrintOrderModel.Doctor = txtDName.Text
        a_PrintOrderModel.Patient = txtPName.Text
        If Not IsDBNull(a_Tmp_Dt.Rows(0).Item("PAge")) Then a_PrintOrderModel.PatientAge = a_Tmp_Dt.Rows(0).Item("PAge")
        a_PrintOrderModel.AcceptDate = txtGetDate.Text
        a_PrintOrderModel.Sendtime = txtSendDate.Text
        If Not IsDBNull(a_Tmp_Dt.Rows(0).Item("FinishDate")) Then a_PrintOrderModel.FinishDateTime = a_Tmp_Dt.Rows(0).Item("FinishDate")
        If Not IsDBNull(a_Tmp_Dt.Rows(0).Item("DeliverDate")) Then a_PrintOrderModel.PlanDateTime = a_Tmp_Dt.Rows(0).Item("DeliverDate")
        If Not IsDBNull(a_Tmp_Dt.Rows(0).Item("Remark")) Then a_PrintOrderModel.Remark = a_Tmp_Dt.Rows(0).Item("Remark")
        ' A non-null Sendtime from Mechanic replaces the text box value set above.
        If Not IsDBNull(a_Tmp_Dt.Rows(0).Item("Sendtime")) Then
            a_PrintOrderModel.Sendtime = a_Tmp_Dt.Rows(0).Item("Sendtime")
        End If
        If Not IsDBNull(a_Tmp_Dt.Rows(0).Item("SendMan")) Then a_PrintOrderModel.Sendman = a_Tmp_Dt.Rows(0).Item("SendMan")
        If Not IsDBNull(a_Tmp_Dt.Rows(0).Item("Area")) Then a_PrintOrderModel.District = a_Tmp_Dt.Rows(0).Item("Area")
        If Not IsDBNull(a_Tmp_Dt.Rows(0).Item("CustomNum")) Then a_PrintOrderModel.CustomNum = a_Tmp_Dt.Rows(0).Item("CustomNum")
        If Not IsDBNull(a_Tmp_Dt.Rows(0).Item("Sub")) Then a_PrintOrderModel.AllCount = a_Tmp_Dt.Rows(0).Item("Sub")
        For k = 0 To listPro.Count - 1
            Me.MPC = listPro.Item(k)
            a_Product = New SydeDex.Product()
            a_Product.ProductName = MPC.strProName
            ' Each product gets its position codes split at the commas, and ProNum is counted from
            ' the commas in strPos.
            a_Product.TPosition = MPC.strPos.Split(",")
            a_Product.ProNum = modGlobalFunction.CharCount(MPC.strPos, ",")
            a_Product.Pcolor = MPC.strColor
            a_PrintOrderModel.Product.Add(a_Product)
        Next
        ' The responsibility text joins 医生 and/or 技工 from the flags, the rework remark, and each
        ' person's department and name.
        If chkIsDReason.Checked Then strRes = "医生"
        If chkIsEReason.Checked Then strRes = strRes & " 技工"
        strRea = "返工责任人:" & strRes & txtRedoMarke.Text
        If msgPeople.Rows > 2 Then
            For i = 1 To msgPeople.Rows - 2
                strRea = strRea & msgPeople.get_TextMatrix(i, 1) & msgPeople.get_TextMatrix(i, 0) & " "

            Next
        End If
        strRes = ""
        If msgPeople.Rows > 2 Then
            For i = 1 To msgPeople.Rows - 2
                strRes = strRes & msgPeople.get_TextMatrix(i, 1) & " "
            Next
        End If
        a_PrintRedoModel.Dept = strRes
        a_PrintRedoModel.Ename = strRea

        strRes = ""
        '重做／返修
        For k = 0 To lvReason.Items.Count - 1
            strRes = strRes & lvReason.Items(k).Text
        Next
        a_PrintRedoModel.RedoReason = strRes

        a_PrintRedoModel.NextDept = Me.cboNextDept.Text
        a_PrintRedoModel.RedoKind = Me.cboReDoKind.Text
        a_PrintRedoModel.RedoRemark = txtRedoMarke.Text
        a_PrintRedoModel.OldOrder = ""
        a_PrintRedoModel.Lastpreson = ""
        a_PrintOrderModel.MID = intMID
        Dim a_Get As New GetFormwork()
        a_Get.OrderDirect(a_GetMBModel, a_PrintOrderModel, a_PrintRedoModel)
        ' The product list is emptied after drawing, so the next page or print starts with no
        ' products on this model.
        a_PrintOrderModel.Product.Clear()

    End Sub

    Private Sub pdocYDA_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles pdocYDA.PrintPage
        Try
            ' Errors raised while drawing are shown with their source and are not rethrown, so the
            ' print job goes on.
            Call PrintOuter(e.Graphics)
        Catch ex As Exception
            MessageBox.Show("系统执行时发生以下错误：" & vbLf & "错误源：" & ex.Source.ToString & vbLf & "错误信息：" & ex.Message.ToString & vbLf & vbLf & "请记录错误信息，并与管理员联系。", "系统提示")
        End Try

    End Sub

    Private Sub lstReason_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstReason.SelectedIndexChanged

    End Sub

    Private Sub lvReason_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lvReason.MouseUp
        Try
            If e.Button = Windows.Forms.MouseButtons.Right Then
                ' A right-click removes the first selected reason from lvReason.
                lvReason.Items.Remove(lvReason.SelectedItems(0))
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub lvReason_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvReason.SelectedIndexChanged

    End Sub
End Class
