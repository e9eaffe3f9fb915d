Partial Public Class frmFinished
    Inherits System.Windows.Forms.Form

    '本机保存的列宽（set.xml Finished/ColsWidth，逗号分隔，-1 为默认宽度）
    Private Sub getColsWidth()
        ' Clearing first keeps repeated calls from appending; clsResult later pads the list with
        ' -1 up to 18 entries.
        listColsWidth.Clear()
        For Each strWidth As String In ReadTheOneXmlNode("Finished", "ColsWidth", "").Split(","c)
            ' Non-numeric entries are dropped with no placeholder, so later widths move down an
            ' index: "900,,abc,1200" gives [900, 1200].
            If IsNumeric(strWidth) Then listColsWidth.Add(CInt(strWidth))
        Next
    End Sub

    '行 intRow1 到 intRow2 从第 intCol 列起着色：intKind=1 为已送货（浅绿），其它为浅黄；blnClear 为 True 时恢复白色
    Private Sub SelectRow(ByVal msg As AxMSFlexGridLib.AxMSFlexGrid, ByVal intRow1 As Integer, ByVal intRow2 As Integer, ByVal intCol As Integer, ByVal intKind As Integer, ByVal blnClear As Boolean)
        ' CellBackColor only acts on the current cell, so the loop moves Row and Col; the original
        ' cell is saved here and restored afterwards.
        Dim intOldRow As Integer = msg.Row
        Dim intOldCol As Integer = msg.Col
        ' blnClear takes priority over intKind, so a clear always paints white.
        Dim clr As Color = IIf(blnClear, Color.White, IIf(intKind = 1, Color.LightGreen, Color.LightYellow))
        For r As Integer = intRow1 To intRow2
            ' Colouring runs from intCol to the last column; SearchByID passes 0, so the whole row
            ' is coloured.
            For c As Integer = intCol To msg.Cols - 1
                msg.Row = r
                msg.Col = c
                msg.CellBackColor = clr
            Next
        Next
        msg.Row = intOldRow
        msg.Col = intOldCol
    End Sub

    '“质检”“发货”两项的自定义文字
    Private Sub getContrast()
        strContrastF = GetFirstRecord("select Value2 from SystemSet where Kind='WordContrast' and Value1='质检'", 0, 0)
        ' A missing setting comes back as "", which falls back to the built-in word.
        If strContrastF = "" Then strContrastF = "质检"
        strContrastS = GetFirstRecord("select Value2 from SystemSet where Kind='WordContrast' and Value1='发货'", 0, 0)
        If strContrastS = "" Then strContrastS = "发货"
    End Sub

    '订单所属客户超出信用额度时提醒
    Private Sub RemindUnpay(ByVal intMID As Integer)
        Dim strHName As String = GetFirstRecord("select HName from Mechanic where ID=" & intMID, 0, 0)
        ' Only a positive result from WhetherArrears shows the reminder.
        If WhetherArrears(strHName, intMID) > 0 Then
            MsgBox("客户【" & strHName & "】的欠款已超出信用额度，请及时催款！", MsgBoxStyle.Information, "系统提示")
        End If
    End Sub
End Class
