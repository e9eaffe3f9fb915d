''' <summary>
''' Shows a checkable tree filled by one of two queries chosen by Kind, and passes the selection
''' back to the caller through PidStr. The caller sets Kind before the form loads and reads PidStr
''' after it closes. PidStr holds "*" when the top node is checked, a comma-separated list of
''' checked third-level node tags otherwise, or an empty string on cancel.
''' </summary>
Public Class frmCopyDot
    Public PidStr As String = ""
    Public Kind As Integer = 0
    ''' <summary>
    ''' Set to 1 while SetTreeCheck runs, so that the check changes it makes on other nodes, which
    ''' raise AfterCheck again, are ignored.
    ''' </summary>
    Private Flag As Integer = 0
    Private Sub frmCopyDot_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            If Kind = 0 Then
                SetTree("Select NDName, p.name,p.id from NewDeptProcedure np left join dept p on np.pid=p.id Where IsExist<>1  Order by np.NewDID,p.id  ", tvDetail)
            Else
                SetTree("Select Dept,OtherName,e.ID from employ e Join NewDept ND ON Dept=ND.DName and IsExist<>1 Order by ND.ID ", tvDetail)
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    Private Sub tvDetail_AfterCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvDetail.AfterCheck
        Try
            If Flag = 1 Then Exit Sub
            Dim Flag1 As Integer = 0
            Flag = 1
            If e.Node.Checked = False Then
                ' Flag1 is 0 when the node was just checked and 1 when it was unchecked, and
                ' SetTreeCheck receives it with the node.
                Flag1 = 1
            End If
            SetTreeCheck(e.Node, Flag1)
            Flag = 0
        Catch ex As Exception
            MsgBox("发生错误！" & "错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmCopyDot", "tvDetail_AfterCheck", Err.Description)
        End Try
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            PidStr = ""
            Dim i As Integer = 0
            Dim J As Integer = 0
            ' A checked top node stands for the whole selection, so "*" is returned without
            ' scanning the children.
            If tvDetail.Nodes(0).Checked = True Then
                PidStr = "*"
                Me.Close()
                Exit Sub
            End If
            ' Only the grandchildren of the first top node are read; with checked nodes tagged 5
            ' and 9, PidStr becomes "5,9".
            For i = 0 To tvDetail.Nodes(0).Nodes.Count - 1
                For J = 0 To tvDetail.Nodes(0).Nodes(i).Nodes.Count - 1
                    If tvDetail.Nodes(0).Nodes(i).Nodes(J).Checked = True Then
                        If PidStr = "" Then
                            PidStr = tvDetail.Nodes(0).Nodes(i).Nodes(J).Tag
                        Else
                            PidStr = PidStr & "," & tvDetail.Nodes(0).Nodes(i).Nodes(J).Tag
                        End If
                    End If
                Next
            Next
            Me.Close()
        Catch ex As Exception
            MsgBox("发生错误！" & "错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmCopyDot", "btnSave_Click", Err.Description)
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Try
            ' Cancel leaves PidStr empty, so the caller sees no selection.
            PidStr = ""
            Me.Close()
        Catch ex As Exception
            MsgBox("发生错误！" & "错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmCopyDot", "btnCancel_Click", Err.Description)
        End Try
    End Sub
End Class
