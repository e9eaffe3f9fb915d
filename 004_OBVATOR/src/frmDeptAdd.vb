' Copies one StanderKindContent row to another department. On load, the combo lists every Dept
' name except ExistsDept. The add button inserts a copy of the row with ID QCContent, using the
' chosen department and the StanderKind ID named by QCKind. The caller sets those three fields
' before showing the form and reads QCTrue afterward to learn whether the insert ran.
Imports System.Data
Imports System.Data.SqlClient
Public Class frmDeptAdd
    '已存在的工序
    Public ExistsDept As String
    Public QCContent As Integer
    Public QCKind As String
    Public QCTrue As Boolean

    Private Sub SelectDept()
        Dim strSql As String = ""
        Dim dt As New DataTable
        Dim i As Integer = 0
        ' Single quotes are doubled so a name containing an apostrophe stays inside the SQL
        ' literal.
        strSql = " Select Name From Dept Where Name <> '" & Replace(ExistsDept, "'", "''") & "' "
        dt = modGlobalFunction.GetDataResult(strSql).Tables(0)
        cboDept.Items.Clear()
        For i = 0 To dt.Rows.Count - 1
            cboDept.Items.Add(dt.Rows(i).Item(0))
        Next
        If cboDept.Items.Count > 0 Then
            cboDept.SelectedIndex = 0
        End If
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        ' Closing without adding tells the caller no row was inserted.
        QCTrue = False
        Me.Close()
    End Sub

    Private Sub frmDeptAdd_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Call SelectDept()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub benAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles benAdd.Click
        Try
            Dim strSql As String = ""
            Dim dt As New DataTable
            ' An empty department skips the insert but still closes the form, leaving QCTrue as it
            ' was.
            If cboDept.Text <> "" Then
                strSql = " Insert Into StanderKindContent (KindID,Dept,FirstKind,SecKind,Content,QCYear,Remark) "
                strSql = strSql & " ( Select (Select ID from StanderKind Where Name='" & Replace(QCKind, "'", "''") & "'),'" & Replace(cboDept.Text, "'", "''") & "',FirstKind,SecKind,Content,QCYear,Remark From StanderKindContent Where ID=" & QCContent & ") "
                executeSQL(strSql)
                QCTrue = True
            End If
            Me.Close()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub


End Class
