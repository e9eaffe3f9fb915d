''' <summary>
''' Dialog that accepts a new reason category name, rejects blank or already-listed names, and
''' stores the trimmed name in ReasonKind before closing.
''' </summary>
Public Class frmReasonAdd
    Public ReasonColum() As String
    ''' <summary>
    ''' Stays empty unless Save succeeds, letting the caller tell a cancel from a new name.
    ''' </summary>
    Public ReasonKind As String = ""

    Private Sub frmReasonAdd_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            If Trim(txtReasonKind.Text) = "" Then Exit Sub
            ' Exact, case-sensitive match against ReasonColum, which the caller must fill
            ' beforehand.
            If Array.IndexOf(ReasonColum, Trim(txtReasonKind.Text)) > -1 Then
                MsgBox("已存在当前大类！")
                txtReasonKind.Focus()
                txtReasonKind.SelectAll()
                Exit Sub
            Else
                ReasonKind = Trim(txtReasonKind.Text)
                Me.Close()
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
End Class
