''' <summary>
''' A selection dialog in which the caller fills lstName and lstArea as parallel lists, shows the
''' form, then reads intResult to learn which row was chosen. The OK button, a double-click and the
''' Enter key each store the zero-based index of the first selected row and close the form, while
''' cmdClose closes it and leaves intResult unchanged.
''' </summary>
Public Class frmSelectHospital
    Public lstName As New ArrayList
    Public lstArea As New ArrayList
    ''' <summary>
    ''' Stays -1 when the form closes without a confirmed choice, which callers can test for.
    ''' </summary>
    Public intResult As Integer = -1

    Private Sub frmSelectHospital_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' With zero or one name the list is never filled or preselected, so no row can be
        ' confirmed and intResult stays -1.
        If lstName.Count <= 1 Then Exit Sub

        lvHospital.Columns.Clear()
        lvHospital.Items.Clear()
        lvHospital.Columns.Add("医院名称", 150, HorizontalAlignment.Center)
        lvHospital.Columns.Add("地区", 200, HorizontalAlignment.Center)
        For i As Integer = 0 To lstName.Count - 1
            lvHospital.Items.Add(lstName(i))
            ' lstArea must hold at least as many entries as lstName; a shorter list throws here.
            lvHospital.Items(i).SubItems.Add(lstArea(i))
        Next
        lvHospital.Focus()
        lvHospital.Select()
        ' Preselecting row 0 lets OK or Enter accept the first hospital without further clicks.
        lvHospital.Items(0).Selected = True
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Try
            If lvHospital.SelectedItems.Count <= 0 Then Exit Sub

            ' Rows were added in list order, so the index matches lstName; picking the third row
            ' gives 2.
            intResult = lvHospital.SelectedItems(0).Index
            Me.Close()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    Private Sub dgvHospital_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)

    End Sub

    Private Sub lvHospital_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvHospital.DoubleClick
        Try
            If lvHospital.SelectedItems.Count <= 0 Then Exit Sub

            intResult = lvHospital.SelectedItems(0).Index
            Me.Close()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub lvHospital_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lvHospital.KeyUp
        Try
            ' Only Enter confirms here; other keys are ignored.
            If e.KeyCode <> Keys.Enter Then Exit Sub
            If lvHospital.SelectedItems.Count <= 0 Then Exit Sub

            intResult = lvHospital.SelectedItems(0).Index
            Me.Close()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub lvHospital_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvHospital.SelectedIndexChanged

    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub
End Class
