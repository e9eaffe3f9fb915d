''' <summary>
''' Double-clicking the picture box opens a new frmPicEdit window with its current image, or does
''' nothing when it holds none.
''' </summary>
Public Class ucPicView

    Private Sub PictureBox_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox.DoubleClick
        Dim im As Image = PictureBox.Image
        If Not im Is Nothing Then
            Dim p As New frmPicEdit
            p.curImage = PictureBox.Image
            p.Show()
        End If
    End Sub

End Class
