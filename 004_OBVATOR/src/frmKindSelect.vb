' A dialog lets the user pick a question kind for one State value, or type a new kind name. On
' save it uses the listed item, or finds, restores or inserts a matching AskQuesKind row by name.
' It hands the chosen name and ID back through public fields. The caller sets Kind before the form
' loads, since Load filters by it, then reads strSelectKind and strSelectKindID after the form
' closes.
Option Explicit On

Imports System.Windows.Forms
Public Class frmKindSelect

    Public strSelectKind As String = ""
    Public strSelectKindID As Integer = 0
    ''' <summary>
    ''' State value used by every query here; if it is left at 0, only State=0 kinds are listed and
    ''' created.
    ''' </summary>
    Public Kind As Integer = 0

    Private Sub frmKindSelect_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Dim strSql As String = ""
            Dim ds As DataTable = New DataTable

            strSql = "Select AQKindName,ID from AskQuesKind " & _
                     " Where State=" & Kind & " And IsDelete<>1 " & _
                     " Order by  AQKindName "
            ds = DataS(strSql)

            With cboKind
                .DataSource = ds
                .DisplayMember = "AQKindName"
                .ValueMember = "ID"
            End With
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            If cboKind.Text = "" Then
                MsgBox("请选择大类!")
                Exit Sub
            End If
            ' Typed text not matched in the list takes the branch below, which searches by name
            ' including deleted rows.
            If cboKind.Items.IndexOf(cboKind.Text) > -1 Then
                strSelectKind = cboKind.Text
                strSelectKindID = cboKind.SelectedValue
            Else
                Dim ds As DataTable = New DataTable
                Dim strSql As String = ""
                ' Doubling apostrophes keeps names like O'Neil (sent as O''Neil) inside the quoted
                ' SQL literal.
                Dim strKindName As String = Replace(cboKind.Text, "'", "''")

                ds = DataS("Select AQKindName,ID,IsDelete from AskQuesKind " & _
                           " Where State=" & Kind & " and AQKindName='" & strKindName & "'")

                If ds.Rows.Count > 0 Then
                    ' A deleted row with this name is revived rather than duplicated; a live row
                    ' leaves strSql empty, so nothing is written.
                    If ds.Rows(0)("IsDelete") = 1 Then
                        strSql = "Update AskQuesKind Set IsDelete=0 " & _
                                 " Where State=" & Kind & " and AQKindName='" & strKindName & "' "
                    End If
                Else
                    strSql = " Insert Into AskQuesKind (AQKindName,State,IsDelete)" & _
                             " Values('" & strKindName & "'," & Kind & ",0)"
                End If

                If strSql <> "" Then
                    executeSQL(strSql)
                End If

                strSelectKind = cboKind.Text
                ' The ID is read back by name after any write, so new, revived and existing rows
                ' all give their ID.
                strSelectKindID = GetFirstRecord("Select ID from AskQuesKind" & _
                           " Where State=" & Kind & " and AQKindName='" & strKindName & "'", 1, 0)

            End If
            Me.Close()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Try
            ' Cancelling clears both outputs, so the caller sees an empty name and ID 0.
            strSelectKind = ""
            strSelectKindID = 0
            Me.Close()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
End Class
