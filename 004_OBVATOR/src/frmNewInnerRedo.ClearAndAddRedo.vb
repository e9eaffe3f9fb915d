Partial Public Class frmNewInnerRedo
    Inherits System.Windows.Forms.Form

    '清空已扫描的订单和内返原因
    Private Sub ClsAll()
        ' Resets all per-batch state: the scanned order lists, the print queue and all three
        ' grids.
        txtFactureNO.Clear()
        lstMID.Clear()
        lstMDID.Clear()
        lstMIDToothkindPos.Clear()
        LstFactureno.Clear()
        intPrintlst.Clear()
        dgwOrder.Rows.Clear()
        dgwDetail.Rows.Clear()
        dgwRedo.Rows.Clear()
    End Sub

    '加入一条内返原因：所选工序、原因（及其ID）和责任人
    Private Sub AddDgwRedo(ByVal intKind As Integer)
        Dim strProcedure As String = lstRProcedure.Text
        ' Needs a selected node; the tree's double-click handler checks this and only calls here
        ' for second-level nodes.
        Dim strReason As String = tvReason.SelectedNode.Text
        ' A procedure and reason pair already in the grid is not added a second time.
        For Each dgvRow As DataGridViewRow In dgwRedo.Rows
            If dgvRow.Cells("工序").Value & "" = strProcedure And dgvRow.Cells("原因").Value & "" = strReason Then Exit Sub
        Next
        Dim n As Integer = dgwRedo.Rows.Add()
        dgwRedo.Rows(n).Cells("工序").Value = strProcedure
        dgwRedo.Rows(n).Cells("原因").Value = strReason
        dgwRedo.Rows(n).Cells("责任人").Value = lstResponP.Text
        ' The node's Tag holds the ReasonReDo ID set when the tree was loaded.
        dgwRedo.Rows(n).Cells("ReasonID").Value = tvReason.SelectedNode.Tag
    End Sub
End Class
