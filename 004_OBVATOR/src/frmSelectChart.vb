''' <summary>
''' Relabels three radio-button options when the form loads, so Kind must be set before the form is
''' shown. With 0, it offers bar or pie chart and hides the third option; any other value shows all
''' three. OK only closes the form, leaving the choice in the buttons.
''' </summary>
Public Class frmSelectChart
    Public Kind As Integer = 0
    Private Sub cmdOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOk.Click
        Me.Close()
    End Sub

    Private Sub frmSelectChart_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Kind = 0 Then
            Me.rad1.Text = "柱状图"
            Me.rad2.Text = "饼状图"
            Me.rad3.Visible = False
        Else
            Me.rad1.Text = "首次加工对比"
            Me.rad2.Text = "返修对比"
            Me.rad3.Visible = True
        End If
    End Sub
End Class
