' Shows, creates and settles reminder rows kept in the BigRemind table, working through ADODB on
' the global connection cnnGlobal and spread over three tabs: due reminders, new entries with
' settings, and the full history grid. Opening the first tab first adds birthday reminders for
' active employees and then lists the unaccepted reminders due by tomorrow; context menus accept
' or delete them. The reminder switches live in SystemSet rows of Kind 'AutoRemind' and
' 'EBRemind'; getPar reads them and cmdSave rewrites them. listRID holds BigRemind IDs in the same
' order as the list or grid last loaded, and every reload clears it.
Imports ADODB

Public Class frmBigRemind

	Public Sub New()
		MyBase.New()

		'该调用是 Windows 窗体设计器所必需的。
		InitializeComponent()

		'在 InitializeComponent() 调用之后添加任何初始化

	End Sub

	Private intEBDays As Integer = -1
	Private intPBDays As Integer = -1

	''' <summary>
	''' Chooses what to load from the selected tab index. Index 0 adds birthday rows before reading,
	''' so they show up at once. Index 1 resets msgStr to its header plus one blank entry row and
	''' loads the settings. Any other index loads the full history.
	''' </summary>
	Private Sub TCRemind_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TCRemind.SelectedIndexChanged
		Try
			cmdSave.Visible = False
			If TCRemind.SelectedIndex = 0 Then
				SetEBRemind()
				ReadRemind()
			ElseIf TCRemind.SelectedIndex = 1 Then
				cmdSave.Visible = True
				msgStr.Rows = 1
				msgStr.AddItem("")
				getPar()
			Else
				getAllRemind()
			End If
		Catch ex As Exception
			MsgBox(ex.Message)
		End Try
	End Sub

	Private Sub frmBigRemind_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
		Try
			Top = (sizePForm.Height - Height) / 4
			Left = (sizePForm.Width - Width) / 2
			If Top <= 0 Then Top = 0
			If Left < 0 Then Left = 0

			' When the character at index 76 of gUserPurview is "0", only the first tab is kept.
			' Index 2 is removed before index 1 because removing 1 first would move the old tab 2
			' down to index 1.
			If gUserPurview.Substring(76, 1) = "0" Then
				TCRemind.TabPages.RemoveAt(2)
				TCRemind.TabPages.RemoveAt(1)
				cmdSave.Visible = False

				ctmDeal.MenuItems(0).Visible = False
				ctmDeal.MenuItems(1).Visible = False
			End If

			' Going to -1 and then to 0 makes SelectedIndexChanged fire even if tab 0 is already
			' selected, so the first tab always loads.
			TCRemind.SelectedIndex = -1
			TCRemind.SelectedIndex = 0
			lblRemind.Text = "今天是" & Today() & "系统提醒您："
		Catch ex As Exception
			MsgBox("错误号：" & Err.Number & "错误源：" & Err.Source & "错误描述：" & Err.Description & "。", MsgBoxStyle.OkCancel, 1)
			WriteErrLogFile("frmBigRemind", "frmBigRemind_Load", Err.Description)
		End Try
	End Sub

	Private Sub frmBigRemind_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
		Try
			blnBigRemind = False
		Catch ex As Exception

		End Try
	End Sub

	Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
		Try
			Close()
		Catch ex As Exception

		End Try
	End Sub

	Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
		Try
			Dim strSql As String

			' Text that is not a number is saved as 0. A negative number stops the save before any
			' row is deleted.
			If Not (IsNumeric(txtEBDays.Text)) Then
				txtEBDays.Text = "0"
			End If
			If IsNumeric(txtEBDays.Text) Then
				If txtEBDays.Text < 0 Then
					MsgBox("请输入大于等于0的天数！")
					txtEBDays.Focus()
					txtEBDays.SelectAll()
					Exit Sub
				End If
			End If

			' Both setting rows are deleted and inserted again, so each Kind ends up with a single
			' row.
			strSql = "delete from SystemSet where Kind='AutoRemind' or Kind='EBRemind'"
			If cnnGlobal.State = ObjectStateEnum.adStateOpen Then cnnGlobal.Execute(strSql)

			If chkEmployB.Checked Then
				strSql = "1"
			Else
				' Turning off birthday reminders also deletes the unaccepted birthday rows, which
				' are the ones with a non-null EID.
				strSql = "delete from BigRemind where IsRemind=0 and EID is not null"
				If cnnGlobal.State = ObjectStateEnum.adStateOpen Then cnnGlobal.Execute(strSql)
				strSql = "0"
			End If
			' Value1 holds "1" or "0" for the checkbox and Value2 holds the day count as typed.
			strSql = "insert into SystemSet (Kind,Value1,Value2) values (" & _
					"'EBRemind','" & strSql & "','" & txtEBDays.Text & "')"
			If cnnGlobal.State = ObjectStateEnum.adStateOpen Then cnnGlobal.Execute(strSql)

			If chkAutoRemind.Checked Then
				strSql = "1"
			Else
				strSql = "0"
			End If
			strSql = "insert into SystemSet (Kind,Value1) values ('AutoRemind','" & strSql & "')"
			If cnnGlobal.State = ObjectStateEnum.adStateOpen Then cnnGlobal.Execute(strSql)

			MsgBox("保存成功。")
		Catch ex As Exception
			MsgBox(ex.Message)
		End Try
	End Sub

	Private Sub cmdAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
		Try
			Dim strSql As String

			If Trim(txtRemindContent.Text) = "" Then
				MsgBox("请输入提醒内容。")
				txtRemindContent.Focus()
				Exit Sub
			End If
			' Today is allowed and earlier dates are rejected; the time of day is ignored.
			If dtpStart.Value.Date < Today Then
				MsgBox("请输入提醒日期。")
				dtpStart.Focus()
				Exit Sub
			End If

			strSql = "insert into BigRemind (RTime,Content,Operator,IsRemind) values ('" & _
					dtpStart.Value.ToShortDateString & "','" & Replace(txtRemindContent.Text, "'", "''") & "','" & _
					Replace(gUserName, "'", "''") & "', '0')"
			If cnnGlobal.State = ObjectStateEnum.adStateOpen Then cnnGlobal.Execute(strSql)

			' The last row of msgStr is always the blank entry row. It is filled in here and a new
			' blank row is added below it.
			msgStr.set_TextMatrix(msgStr.Rows - 1, 1, dtpStart.Value.ToShortDateString)
			msgStr.set_TextMatrix(msgStr.Rows - 1, 2, txtRemindContent.Text)
			msgStr.AddItem("")
		Catch ex As Exception
			MsgBox(ex.Message)
		End Try
	End Sub

	Private Sub mnuDeal_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDeal.Click
		Try
			Dim intOI As Integer
			Dim strSql As String

			' lstRemind and listRID are parallel, so the selected index is also the ID index into
			' listRID.
			If lstRemind.SelectedIndex > listRID.Count - 1 Then Exit Sub

			intOI = lstRemind.SelectedIndex
			strSql = "update BigRemind set IsRemind=1," & _
					"AcceptTime='" & getDateAndTime(modGlobalFunction.[getType].type_Smalldate, Now, 1) & "'," & _
					"AcceptMan='" & Replace(gUserName, "'", "''") & "' where ID=" & listRID(intOI)
			If cnnGlobal.State = ObjectStateEnum.adStateOpen Then cnnGlobal.Execute(strSql)

			' Both lists drop the same index so they stay aligned.
			listRID.RemoveAt(intOI)
			lstRemind.Items.RemoveAt(intOI)
		Catch ex As Exception
			MsgBox(ex.Message)
		End Try
	End Sub

	Private Sub mnuDel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDel.Click
		Try
			Dim intOI As Integer
			Dim strSql As String

			' Uses the same index pairing as mnuDeal, but here the row is deleted instead of
			' marked as accepted.
			If lstRemind.SelectedIndex > listRID.Count - 1 Then Exit Sub

			intOI = lstRemind.SelectedIndex
			strSql = "delete from BigRemind where ID=" & listRID(intOI)
			If cnnGlobal.State = ObjectStateEnum.adStateOpen Then cnnGlobal.Execute(strSql)

			listRID.RemoveAt(intOI)
			lstRemind.Items.RemoveAt(intOI)
		Catch ex As Exception
			MsgBox(ex.Message)
		End Try
	End Sub

	''' <summary>
	''' Runs getPar first so chkEmployB shows the stored setting, and does nothing if it is
	''' unchecked. The query skips employees who already have an EID reminder dated on or after
	''' January 1 of this year, so each employee gets at most one birthday row per year.
	''' </summary>
	Private Function SetEBRemind()
		Dim rstTemp As ADODB.Recordset
		Dim dtmDay As Date
		Dim strSql As String
		Dim intI As Integer

		getPar()
		If Not (chkEmployB.Checked) Then Exit Function

		rstTemp = New ADODB.Recordset
		strSql = "select ID,OtherName,Birth from Employ where ID not in (" & _
				"select EID from BigRemind where EID is not null and RTime>=" & gDatePar & Now.Year & "-01-01" & gDatePar & ")" & _
				" and Birth is not null and Worked ='在职'"
		rstTemp.Open(strSql, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
		If rstTemp.RecordCount > 0 Then
			For intI = 0 To rstTemp.RecordCount - 1
				dtmDay = rstTemp.Fields(2).Value
				' A February 29 birthday is kept only in leap years. For example, 2024 mod 4 = 0
				' and mod 100 ≠ 0, so it is kept; 2000 passes the mod 400 test; 1900 and 2023 are
				' skipped.
				If dtmDay.Month = 2 And dtmDay.Day = 29 Then
					If Now.Year Mod 400 = 0 Or _
							(Now.Year Mod 4 = 0 And Now.Year Mod 100 <> 0) Then
						dtmDay = CDate(Now.Year & "-" & dtmDay.Month & "-" & dtmDay.Day)
					Else
						GoTo NextRecord
					End If
				Else
					dtmDay = CDate(Now.Year & "-" & dtmDay.Month & "-" & dtmDay.Day)
				End If
				' Birthdays already past this year are not inserted. They are still picked up next
				' year, because the check only covers the current year.
				If dtmDay >= Today Then
					strSql = "insert into BigRemind (RTime,Content,Operator,IsRemind,EID) values (" & _
							gDatePar & dtmDay.ToShortDateString & gDatePar & ",'员工：" & Replace(rstTemp.Fields(1).Value & "", "'", "''") & _
							"过生日','" & Replace(gUserName, "'", "''") & "', 0," & rstTemp.Fields(0).Value & ")"
					If cnnGlobal.State = ObjectStateEnum.adStateOpen Then cnnGlobal.Execute(strSql)
				End If
NextRecord:
				rstTemp.MoveNext()
			Next
		End If
		rstTemp.Close()
	End Function

	''' <summary>
	''' Each checkbox or text box is changed only when its row exists and the value is not null, so
	''' a missing setting leaves the control as it was.
	''' </summary>
	Private Function getPar()
		Dim rstTemp As ADODB.Recordset
		Dim strSql As String

		rstTemp = New ADODB.Recordset
		strSql = "select * from SystemSet where Kind='AutoRemind'"
		rstTemp.Open(strSql, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
		If rstTemp.RecordCount > 0 Then
			If Not (IsDBNull(rstTemp.Fields("Value1").Value)) Then
				If rstTemp.Fields("Value1").Value = "1" Then
					chkAutoRemind.Checked = True
				Else
					chkAutoRemind.Checked = False
				End If
			End If
		End If
		rstTemp.Close()

		strSql = "select * from SystemSet where Kind='EBRemind'"
		rstTemp.Open(strSql, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
		If rstTemp.RecordCount > 0 Then
			If Not (IsDBNull(rstTemp.Fields("Value1").Value)) Then
				If rstTemp.Fields("Value1").Value = "1" Then
					chkEmployB.Checked = True
				Else
					chkEmployB.Checked = False
				End If
			End If

			If Not (IsDBNull(rstTemp.Fields("Value2").Value)) Then
				txtEBDays.Text = rstTemp.Fields("Value2").Value
			End If
		End If
		rstTemp.Close()
	End Function

	Private Function ReadRemind() As Object
		Dim rstTemp As ADODB.Recordset
		Dim strSql As String
		Dim intI As Integer

		lstRemind.Items.Clear()
		txtContent.Clear()
		listRID.Clear()

		rstTemp = New ADODB.Recordset
		' Now.AddDays(1) includes reminders dated tomorrow as well as any overdue unaccepted ones.
		strSql = "select * from BigRemind where IsRemind=0 and RTime<=" & gDatePar & _
				getDateAndTime(modGlobalFunction.[getType].type_Smalldate, Now.AddDays(1), 1) & gDatePar
		rstTemp.Open(strSql, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
		If rstTemp.RecordCount > 0 Then
			For intI = 0 To rstTemp.RecordCount - 1
				strSql = ""
				If Not (IsDBNull(rstTemp.Fields("Operator").Value)) Then
					strSql = rstTemp.Fields("Operator").Value
				End If
				If Not (IsDBNull(rstTemp.Fields("OperateTime").Value)) Then
					strSql = strSql & "在" & rstTemp.Fields("OperateTime").Value & "设置了"
				End If
				If Not (IsDBNull(rstTemp.Fields("RTime").Value)) Then
					strSql = strSql & rstTemp.Fields("RTime").Value & "提醒"
				End If
				If Not (IsDBNull(rstTemp.Fields("Content").Value)) Then
					strSql = strSql & "：" & rstTemp.Fields("Content").Value
				End If
				' An ID is added only when a line of text is added, so list index i always matches
				' listRID(i).
				If strSql <> "" Then
					lstRemind.Items.Add(strSql)
					listRID.Add(rstTemp.Fields("ID").Value)
				End If
				rstTemp.MoveNext()
			Next
		End If
		rstTemp.Close()
	End Function

	Private Function getAllRemind() As Object
		Dim rstTemp As ADODB.Recordset
		Dim strSql As String
		Dim intI As Integer

		' Resets the grid to the header plus one blank row. Each record fills that last row and
		' then adds a new blank one, so grid row r (counting from 1) matches listRID(r - 1) and
		' the grid always ends with an empty row.
		msgAllRemind.Rows = 1
		msgAllRemind.AddItem("")
		txtContent.Clear()
		listRID.Clear()

		rstTemp = New ADODB.Recordset
		strSql = "select ID,RTime,Content,Operator,AcceptTime,AcceptMan from BigRemind"
		rstTemp.Open(strSql, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
		If rstTemp.RecordCount > 0 Then
			For intI = 0 To rstTemp.RecordCount - 1
				listRID.Add(rstTemp.Fields(0).Value)
				If Not (IsDBNull(rstTemp.Fields("RTime").Value)) Then
					msgAllRemind.set_TextMatrix(msgAllRemind.Rows - 1, 1, rstTemp.Fields("RTime").Value)
				End If
				If Not (IsDBNull(rstTemp.Fields("Content").Value)) Then
					msgAllRemind.set_TextMatrix(msgAllRemind.Rows - 1, 2, rstTemp.Fields("Content").Value)
				End If
				If Not (IsDBNull(rstTemp.Fields("Operator").Value)) Then
					msgAllRemind.set_TextMatrix(msgAllRemind.Rows - 1, 3, rstTemp.Fields("Operator").Value)
				End If
				If Not (IsDBNull(rstTemp.Fields("AcceptTime").Value)) Then
					msgAllRemind.set_TextMatrix(msgAllRemind.Rows - 1, 4, rstTemp.Fields("AcceptTime").Value)
				End If
				If Not (IsDBNull(rstTemp.Fields("AcceptMan").Value)) Then
					msgAllRemind.set_TextMatrix(msgAllRemind.Rows - 1, 5, rstTemp.Fields("AcceptMan").Value)
				End If
				msgAllRemind.AddItem("")
				rstTemp.MoveNext()
			Next
		End If
		rstTemp.Close()
	End Function

	Private Sub lstRemind_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstRemind.SelectedIndexChanged
		Try
			' Copies the selected text into the detail box. Any error, such as having no
			' selection, is ignored.
			txtContent.Text = lstRemind.SelectedItem
		Catch ex As Exception
		End Try
	End Sub

	''' <summary>
	''' One list is shared by tab 0 and the history tab, and each reload replaces its contents.
	''' </summary>
	Dim listRID As New ArrayList
	Private Sub msgAllRemind_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles msgAllRemind.Enter
	End Sub

	''' <summary>
	''' Column 2 of the clicked row holds the reminder content.
	''' </summary>
	Private Sub msgAllRemind_MouseDownEvent(ByVal sender As Object, ByVal e As AxMSFlexGridLib.DMSFlexGridEvents_MouseDownEvent) Handles msgAllRemind.MouseDownEvent
		Try
			txtDetailContent.Text = msgAllRemind.get_TextMatrix(msgAllRemind.Row, 2)
		Catch ex As Exception
		End Try
	End Sub

	Private Sub msgAllRemind_MouseUpEvent(ByVal sender As Object, ByVal e As AxMSFlexGridLib.DMSFlexGridEvents_MouseUpEvent) Handles msgAllRemind.MouseUpEvent
		Try
			' Only button value 2 opens the menu. The header row and the trailing blank row, which
			' has an empty date cell, are skipped.
			If e.button <> 2 Then Exit Sub
			Dim intOI As Integer
			intOI = msgAllRemind.MouseRow
			If intOI < 1 Or intOI > msgAllRemind.Rows - 1 Or listRID.Count < intOI - 1 Then
				Exit Sub
			ElseIf msgAllRemind.get_TextMatrix(intOI, 1) = "" Then
				Exit Sub
			End If
			msgAllRemind.Row = intOI

			' The menu's position is the mouse offset plus the left and top offsets of the grid,
			' the tab control and the tab page, added together.
			ctmSetDel.Show(Me, New Point(e.x + msgAllRemind.Left + TCRemind.Left + TPView.Left, e.y + msgAllRemind.Top + TCRemind.Top + TPView.Top))
		Catch ex As Exception
		End Try
	End Sub

	Private Sub mnuSetDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSetDel.Click
		Try
			Dim intOi As Integer
			Dim strSql As String
			Try
				' Grid row n maps to listRID(n - 1) because row 0 is the header. That is why the
				' grid removes row intOi + 1.
				If msgAllRemind.Row - 1 > listRID.Count - 1 Then Exit Sub
				intOi = msgAllRemind.Row - 1
				strSql = "delete from BigRemind where ID=" & listRID(intOi)
				If cnnGlobal.State = ObjectStateEnum.adStateOpen Then cnnGlobal.Execute(strSql)

				listRID.RemoveAt(intOi)
				msgAllRemind.RemoveItem(intOi + 1)
			Catch ex As Exception
				MsgBox(ex.Message)
			End Try
		Catch ex As Exception
		End Try
	End Sub
End Class
