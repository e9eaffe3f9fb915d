''' <summary>
''' Shows the rows of a caller-supplied SQL query in a grid, hiding the first column, and may
''' replace each row's third-column hospital name with its NameCode. Callers set StrSQL, and
''' optionally ShowStr as a title prefix, before the form loads. Any error appears in a message box.
''' </summary>
Public Class frmFnoDetail

    Public StrSQL As String = ""
    Public ShowStr As String = ""

    Private Sub frmFnoDetail_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            If ShowStr <> "" Then Me.Text = ShowStr & "  " & Me.Text

            If StrSQL = "" Then Exit Sub
            Dim tbDetail As New DataTable : Dim intLoop As Integer = 0 : Dim strRt As String = "" : Dim i As Integer = 0

            tbDetail = DataS(StrSQL) : Me.dgvDetail.DataSource = Nothing : Me.dgvDetail.DataSource = tbDetail

            If Me.dgvDetail.Columns.Count > 0 Then Me.dgvDetail.Columns(0).Visible = False

            ' The swap runs only when character 105 of gUserPurview is "1".
            If gUserPurview.Substring(105, 1) = "1" Then        '将客户名称名码改为客户原称  2009-12-26
                ' The bound covers every row, so the grid's last row is replaced too.
                For i = 0 To Me.dgvDetail.Rows.Count - 1
                    ' Apostrophes are doubled so the name stays a valid SQL literal. An empty
                    ' lookup result leaves the original name in place.
                    strRt = (GetFirstRecord(" Select Isnull(NameCode,'') from Hospital where Name='" & Replace(Convert.ToString(Me.dgvDetail.Rows(i).Cells(2).Value), "'", "''") & "'", 0, 0))
                    If strRt <> "" Then
                        Me.dgvDetail.Rows(i).Cells(2).Value = strRt
                    End If
                Next
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Try
            Me.Close()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

End Class
