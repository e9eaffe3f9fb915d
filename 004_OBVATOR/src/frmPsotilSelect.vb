''' <summary>
''' Lets the user split a total quantity across the rows of the table in dtPostil by typing amounts
''' into grid column 1. The public fields are set before the form loads, and Load passes them to
''' GetPostil, which binds the grid and fills the header boxes. Each edit of column 1 clamps the
''' value, updates the running sum in txtNum and rebuilds LstPostil from the rows. Commit closes the
''' form only when that sum equals the total. BtnClose sets StrClose before closing, so the two ways
''' out can be told apart.
''' </summary>
Public Class frmPsotilSelect

    Public PJID As Integer = 0
    Public UnitID As Integer = 0
    Public Name As String = ""
    Public Type As String = ""
    Public Unit As String = ""
    Public TotalNum As Decimal = 0
    ''' <summary>
    ''' Flat list with four entries per row whose amount is positive: columns 0, 1, 4 and 6, in that
    ''' order. Read it in steps of four.
    ''' </summary>
    Public LstPostil As New ArrayList
    Public dtPostil As New DataTable
    Public Kind As Integer
    ''' <summary>
    ''' Only BtnClose sets this to True. Closing through btnCommit leaves it unchanged.
    ''' </summary>
    Public StrClose As Boolean = False


    Private Sub frmPsotilSelect_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        Try

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub frmPsotilSelect_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            GetPostil()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub txtBarCode_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtBarCode.KeyUp

    End Sub

    Private Sub dgvList_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvList.CellEndEdit

        Try
            ' Column 1 is the only editable column that GetPostil leaves visible.
            If e.ColumnIndex <> 1 Then
                Exit Sub
            End If
            Dim dSum As Decimal = 0
            Dim i As Integer = 0

            ' Empty, non-numeric or negative input becomes 0, so the comparisons and sums below
            ' get a number.
            If IsDBNull(dgvList.CurrentCell.Value) Then
                dgvList.CurrentCell.Value = 0
            ElseIf dgvList.CurrentCell.Value Is Nothing Then
                dgvList.CurrentCell.Value = 0
            ElseIf Not IsNumeric(dgvList.CurrentCell.Value) Then
                dgvList.CurrentCell.Value = 0
            ElseIf dgvList.CurrentCell.Value < 0 Then
                dgvList.CurrentCell.Value = 0
            End If
            ' Caps the entry at column 2. For example, entering 9 where column 2 holds 5 stores 5.
            If dgvList.CurrentCell.Value > dgvList.CurrentRow.Cells(2).Value Then
                dgvList.CurrentCell.Value = dgvList.CurrentRow.Cells(2).Value
            End If
            ' The sum covers every row and includes the already clamped edited cell.
            For i = 0 To dgvList.Rows.Count - 1
                dSum = dSum + dgvList.Rows(i).Cells(1).Value
            Next

            ' For example, with a total of 10 and rows of 4 and 7, the sum is 11, so the edited
            ' cell is reset to 0 and txtNum shows the sum without it.
            If dSum > CDec(txtTotalNum.Text) Then
                dSum = dSum - dgvList.CurrentCell.Value
                dgvList.CurrentCell.Value = 0
                showMSG("输入的数量超出物料总的出库数量！", msgStyle.sysOK)
            End If
            txtNum.Text = dSum

            ' Rebuilt from scratch on each edit, so rows set back to 0 drop out.
            LstPostil.Clear()
            For i = 0 To dgvList.Rows.Count - 1
                If dgvList.Rows(i).Cells(1).Value > 0 Then
                    LstPostil.Add(dgvList.Rows(i).Cells(0).Value) '批号
                    LstPostil.Add(dgvList.Rows(i).Cells(1).Value) '已选择数量
                    LstPostil.Add(dgvList.Rows(i).Cells(4).Value) '入库ID
                    LstPostil.Add(dgvList.Rows(i).Cells(6).Value) '该批号实际库存
                End If
            Next

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub btnCommit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCommit.Click
        Try

            ' Requires exact equality. With a total of 10 and 8 selected, the message shows and
            ' the form stays open.
            If CDec(txtNum.Text) <> CDec(txtTotalNum.Text) Then
                showMSG("所选择的出库数量不等于总的出库数量！", msgStyle.sysOK)
                Exit Sub
            Else
                Close()
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub GetPostil()
        Dim i As Integer = 0
        ' The column indices below depend on the column order of dtPostil.
        dgvList.DataSource = dtPostil
        dgvList.Columns(1).Width = 80
        dgvList.Columns(2).Width = 60
        dgvList.Columns(2).ReadOnly = True
        dgvList.Columns(0).ReadOnly = True
        dgvList.Columns(3).ReadOnly = True
        dgvList.Columns(5).ReadOnly = True
        dgvList.Columns(4).Visible = False
        dgvList.Columns(6).Visible = False
        txtName.Text = Name
        txtType.Text = Type
        ' Shows the first field of the first row returned for UnitID.
        txtUnit.Text = GetFirstRecord("SELECT Unit FROM Unit WHERE ID = " & UnitID & "", 0, 0)
        txtTotalNum.Text = TotalNum
        txtNum.Text = 0
    End Sub

    Private Sub BtnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnClose.Click
        Try
            ' Set before Close so the flag is already True when the form closes.
            StrClose = True
            Close()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub dgvList_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvList.CellContentClick

    End Sub
End Class
