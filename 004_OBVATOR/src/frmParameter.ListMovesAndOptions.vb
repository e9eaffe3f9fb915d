' Reorders entries in the form's list controls, and keeps dependent option controls enabled,
' visible or checked to match the check boxes and combo box that govern them. MoveUp and MoveDown
' shift each selected ListView item one place by removing and reinserting it. The search-column
' buttons pass Kind 1, which ends the call when a move would bring an item up into index 1 or take
' it down out of index 1. The entry-sequence buttons move the single selected item of a ListBox in
' the same way.
Option Strict Off
Option Explicit On

Partial Public Class frmParameter
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Selected items are visited in index order, so the top one of a run moves first and frees a
    ''' slot for the next. Example: with 3 and 4 selected, 3 goes to 2, the item from 2 now sits
    ''' unselected at 3, and 4 moves to 3.
    ''' </summary>
    Public Sub MoveUp(ByVal myLV As ListView, Optional ByVal Kind As Integer = 0)
        Dim i As Integer
        Dim lvw As Object
        Dim idx As Integer

        If myLV.SelectedItems.Count <= 0 Then Exit Sub

        For i = 0 To myLV.SelectedItems.Count - 1
            lvw = myLV.SelectedItems.Item(i)
            idx = myLV.Items.IndexOf(lvw)
            ' An item never trades places with a selected neighbour, so a selected block that
            ' starts at index 0 stays where it is.
            If idx > 0 AndAlso Not myLV.Items.Item(idx - 1).Selected Then
                If Kind = 1 Then
                    ' With Kind 1, a move into index 1 ends the whole call, and the selected items
                    ' after it keep their places; an item already at 1 can still move to 0.
                    If idx - 1 = 1 Then
                        Exit Sub
                    End If
                End If
                myLV.Items.RemoveAt(idx)
                idx = idx - 1
                myLV.Items.Insert(idx, lvw)

                ' The reinserted item is selected again, so it stays counted in SelectedItems for
                ' the rest of the loop.
                myLV.Items.Item(idx).Selected = True
            End If
        Next i
    End Sub
    Public Sub MoveDown(ByVal myLV As ListView, Optional ByVal Kind As Integer = 0)
        Dim i As Integer
        Dim lvw As Object
        Dim idx As Integer

        If myLV.SelectedItems.Count <= 0 Then Exit Sub

        ' Walks the selection from the bottom up, so the lowest item moves first and opens the
        ' slot beneath the one above it.
        For i = myLV.SelectedItems.Count - 1 To 0 Step -1
            lvw = myLV.SelectedItems.Item(i)
            idx = myLV.Items.IndexOf(lvw)
            If Kind = 1 Then
                ' With Kind 1, a selected item at index 1 ends the call before the bounds test, so
                ' it and the selected items above it stay unmoved.
                If idx = 1 Then
                    Exit Sub
                End If
            End If
            If idx < myLV.Items.Count - 1 AndAlso Not myLV.Items.Item(idx + 1).Selected Then
                myLV.Items.RemoveAt(idx)
                idx = idx + 1
                myLV.Items.Insert(idx, lvw)
                myLV.Items.Item(idx).Selected = True
            End If
        Next i
    End Sub

    Private Sub chkReWork_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkReWork.CheckedChanged
        If chkReWork.Checked Then
            cboxReWorkState.Enabled = True
            ' A blank state defaults to the first listed state, so the combo box needs at least
            ' one item.
            If cboxReWorkState.Text = "" Then
                cboxReWorkState.Text = cboxReWorkState.Items.Item(0)
            End If
            chkAccountablitity.Enabled = True
        Else
            cboxReWorkState.Enabled = False
            chkAccountablitity.Enabled = False
            ' The accountability box is cleared as well as disabled, so it holds no choice while
            ' rework is off.
            chkAccountablitity.Checked = False
        End If
    End Sub

    Private Sub chkIsByProcedure_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkIsByProcedure.CheckedChanged
        ' Only the checked case is handled; unchecking leaves the show-procedure box as it was.
        If chkIsByProcedure.Checked Then
            chkShowProcedure.Enabled = True
            chkShowProcedure.Checked = True
        End If
    End Sub

    Private Sub chkprintcode_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkprintcode.CheckedChanged
        Try
            If chkprintcode.Checked Then
                Panel3.Enabled = True
            Else
                Panel3.Enabled = False
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub chkprintform_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkprintform.CheckedChanged
        Try
            ' Panel1 stays enabled while either this box or chkModify is checked, using
            ' chkModify's state at the moment this box changes.
            If chkprintform.Checked Or chkModify.Checked Then
                Panel1.Enabled = True
            Else
                Panel1.Enabled = False
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub chkprintcard_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkprintcard.CheckedChanged
        Try
            If chkprintcard.Checked Then
                Panel2.Enabled = True
            Else
                Panel2.Enabled = False
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub chkShowProduct_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub btnUpSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpSearch.Click
        MoveUp(lvSearchCol, 1)
    End Sub

    Private Sub btnDownSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDownSearch.Click
        MoveDown(lvSearchCol, 1)
    End Sub

    Private Sub lstEnterSeq_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstEnterSeq.SelectedIndexChanged

    End Sub

    Private Sub btnUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUp.Click
        Dim i As Integer
        Dim sItem As String
        If lstEnterSeq.SelectedIndex < 0 Then Exit Sub     '没有选择任何项
        ' Position is tested by index, so duplicate entries do not affect it.
        If lstEnterSeq.SelectedIndex = 0 Then Exit Sub    '已是第一位
        i = lstEnterSeq.SelectedIndex
        sItem = lstEnterSeq.SelectedItem
        ' Example: with A, B, C and B selected at 1, removal gives A, C, and inserting at 0 gives
        ' B, A, C.
        lstEnterSeq.Items.RemoveAt(i)
        lstEnterSeq.Items.Insert(i - 1, sItem)
        lstEnterSeq.SetSelected(i - 1, True)   '将刚移上去那项保持选定
    End Sub

    Private Sub btnDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDown.Click
        Dim i As Integer
        Dim sItem As String
        If lstEnterSeq.SelectedIndex < 0 Then Exit Sub     '没有选择任何项
        i = lstEnterSeq.SelectedIndex
        sItem = lstEnterSeq.SelectedItem
        If i = lstEnterSeq.Items.Count - 1 Then Exit Sub    '已是最末项
        ' Example: with A, B, C and B at 1, removal gives A, C, and inserting at 2 gives A, C, B;
        ' the end check above keeps i + 1 inside the list.
        lstEnterSeq.Items.RemoveAt(i)
        lstEnterSeq.Items.Insert(i + 1, sItem)
        lstEnterSeq.SetSelected(i + 1, True)   '将刚移下去那项保持选定
    End Sub


    Private Sub lstPar_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstPar.SelectedIndexChanged

    End Sub

    Private Sub cboCardFormat_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboCardFormat.SelectedIndexChanged
        Try
            ' The left-letter option is shown only for this one card format and is hidden for
            ' every other choice.
            If cboCardFormat.Text = "合打卡1" Then
                chkLetterCardLeft.Visible = True
            Else
                chkLetterCardLeft.Visible = False
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub
End Class
