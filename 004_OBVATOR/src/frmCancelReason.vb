' Dialog that loads the Remark of the Mechanic row whose ID is intMID, lets the user edit it, and
' on OK writes it back and closes; strReason holds the loaded or saved text for the caller.
Imports System.Windows.Forms

Public Class frmCancelReason

    '//定义变量
    Public intMID As Integer = 0
    Public strReason As String = ""

#Region "{窗体初始化函数}"
    Private Sub frmCancelReason_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            '//加载数据
            txtCancelReason.Text = modDataBase.GetFirstRecord("select Remark from Mechanic where ID=" & intMID, 0, 0)
            strReason = txtCancelReason.Text
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

#End Region

#Region "{控件事件}"
    Private Sub cmdOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOk.Click
        Try
            '//保存数据
            modDataBase.executeSQL("update Mechanic set Remark='" & Replace(txtCancelReason.Text, "'", "''") & "' where ID=" & intMID)
            ' This runs only after the update succeeds, so a failed save leaves strReason at the
            ' loaded text.
            strReason = txtCancelReason.Text
            Me.Close()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

#End Region

End Class
