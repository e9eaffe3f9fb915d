' Records the end of a department's processing step for an order and turns dates into card text.
' saveResult finds the step row that is still open for the order and department. It stamps that
' row with the employee, state, assessor and finish time, then appends a history row. For a redo
' it also replaces the stored reasons with the entries in FNOC.listReason. A SystemSet flag picks
' the "Temp" prefix for the step table only, while MPRecord and MPRecordReason are always
' unprefixed. strCardTime builds date text from a pattern name.
Imports System.Windows.Forms
Imports System.Security.Cryptography
Imports System.Runtime.InteropServices
Imports QueryInterface
Imports ADODB
Imports DentalLibrary
Imports BarcodeLib
Partial Module modGlobalFunction
    '保存加工记录信息
    Function saveResult(ByVal intFNo As Integer, ByVal intState As Integer, ByVal strDept As String, ByVal strEName As String, ByVal strAssessor As String, Optional ByVal IsRedo As Integer = 0, Optional ByVal intMProID As Integer = 0, Optional ByVal decFTime As Decimal = 0, Optional ByVal intSameTime As Integer = 0)
        ' The finish time starts at now, and a positive intSameTime moves it later: 5 gives now
        ' plus 5 minutes. decFTime is added later too, so the step row gets
        ' now+intSameTime+decFTime while the history row gets only now+decFTime.
        Dim tempFTime As Date = Now

        If intSameTime > 0 Then
            tempFTime = Now.AddMinutes(intSameTime)
        End If

        Dim recTmp As New Recordset
        Dim strSQL As String
        Dim strTable As String = ""
        ' When OpenTemp's Value1 equals 1, the update below targets TempMProcedure instead of
        ' MProcedure.
        If GetFirstRecord("Select Value1 from SystemSet where Kind='OpenTemp'", 1, 0) = 1 Then
            strTable = "Temp"
        Else
            strTable = ""
        End If


        ' A zero ID means the caller gave no step. The open row for this order and department is
        ' looked up, and the current row's ID is taken if several match.
        If intMProID = 0 Then
            '读取加工流程表中本部门正在加工的记录
            strSQL = "select ID from " & strTable & "MProcedure where MID=" & intFNo & " and DName='" & Replace(strDept, "'", "''") & "' and IsFinished=0"
            recTmp.Open(strSQL, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
            If recTmp.RecordCount > 0 Then
                intMProID = recTmp.Fields(0).Value
            Else
                '没有保存的加工记录ID
                recTmp.Close()
                ' With no open step there is nothing to finish, so nothing is written.
                Exit Function
            End If

            recTmp.Close()
        End If


        '更新单据加工流程
        strSQL = "Update " & strTable & "MProcedure Set EName='" & Replace(strEName, "'", "''") & "',FTime=" & gDatePar & getDateAndTime([getType].type_Datetime, tempFTime.AddMinutes(decFTime), 1) & gDatePar & ", IsFinished=" & intState & ",Assessor='" & Replace(strAssessor, "'", "''") & "' where ID=" & intMProID

        ' A failed update shows the SQL and stops before the history row, so no history is added
        ' for a step that was not updated.
        If executeSQL(strSQL) = False Then
            MsgBox("操作数据库时失败：" & strSQL)
            Exit Function
        End If
        '添加新的加工流程情况
        strSQL = "Insert into MPRecord (MPID,FTime,Remark,EName,IsFinished) values (" & intMProID & "," & gDatePar & getDateAndTime([getType].type_Datetime, Now.AddMinutes(decFTime), 1) & gDatePar & ",'','" & Replace(strEName, "'", "''") & "'," & intState & ")"

        If executeSQL(strSQL) = False Then
            MsgBox("操作数据库时失败：" & strSQL)
            Exit Function
        End If
        ' Only redo calls go on. The old reasons for this step are deleted first so that saving
        ' again does not duplicate them.
        If IsRedo = 0 Then Exit Function
        '清空原理由列表
        executeSQL("delete from MPRecordReason where MPID=" & intMProID)
        Dim i As Integer
        For i = 0 To FNOC.listReason.Count - 1
            strSQL = "Insert into MPRecordReason (MPID,Reason) values (" & intMProID & ",'" & Replace(CStr(FNOC.listReason(i)), "'", "''") & "')"
            ' A failed insert ends the loop, so reasons inserted before it stay saved.
            If executeSQL(strSQL) = False Then
                MsgBox("操作数据库时失败：" & strSQL)
                Exit Function
            End If
        Next
    End Function

    '用日期生成日期字符串
    Function strCardTime(ByVal DateDef As Date, ByVal strForm As String) As String
        Dim strTime As String = ""
        ' Parts are joined without zero padding, so month 3 and day 5 give "3" and "5", not "03"
        ' and "05". The English-month patterns use en-US abbreviations such as "Mar".
        Select Case strForm
            Case "YYYY-MM-DD"
                strTime = DateDef.Year & "-" & DateDef.Month & "-" & DateDef.Day
            Case "YYYY/MM/DD"
                strTime = DateDef.Year & "/" & DateDef.Month & "/" & DateDef.Day
            Case "YYYY年MM月DD日"
                strTime = DateDef.Year & "年" & DateDef.Month & "月" & DateDef.Day & "日"
            Case "MM-DD-YYYY"
                strTime = DateDef.Month & "-" & DateDef.Day & "-" & DateDef.Year
            Case "MM/DD/YYYY"
                strTime = DateDef.Month & "/" & DateDef.Day & "/" & DateDef.Year
            Case "DD-MM-YYYY"
                strTime = DateDef.Day & "-" & DateDef.Month & "-" & DateDef.Year
            Case "DD/MM/YYYY"
                strTime = DateDef.Day & "/" & DateDef.Month & "/" & DateDef.Year
            Case "DD-英文月份-YYYY"
                strTime = DateDef.Day & "-" & DateDef.ToString("MMM", Globalization.CultureInfo.GetCultureInfo("en-US")) & "-" & DateDef.Year
            Case "DD/英文月份/YYYY"
                strTime = DateDef.Day & "/" & DateDef.ToString("MMM", Globalization.CultureInfo.GetCultureInfo("en-US")) & "/" & DateDef.Year
            Case "英文月份-DD-YYYY"
                strTime = DateDef.ToString("MMM", Globalization.CultureInfo.GetCultureInfo("en-US")) & "-" & DateDef.Day & "-" & DateDef.Year
            Case "英文月份/DD/YYYY"
                strTime = DateDef.ToString("MMM", Globalization.CultureInfo.GetCultureInfo("en-US")) & "/" & DateDef.Day & "/" & DateDef.Year
        End Select
        ' Any pattern not listed falls back to year-month-day with hyphens.
        If strTime = "" Then strTime = DateDef.Year & "-" & DateDef.Month & "-" & DateDef.Day
        Return strTime
    End Function
End Module
