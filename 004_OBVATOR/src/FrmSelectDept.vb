''' <summary>
''' Lets the user pick one department from the Dept rows with ISQC = 1 and IsExist = 0, which are
''' loaded into cboDept on Load, and returns the choice through the public StrDept and blnSelected
''' fields for the caller to read after the form closes. Cancel, or OK with text that matches no
''' list item, closes with blnSelected False.
''' </summary>
Public Class FrmSelectDept
    Public StrDept As String = ""
    Public blnSelected As Boolean = False

    Private Sub FrmSelectDept_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Me.Close()
    End Sub

    Private Sub FrmSelectDept_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim strSql As String = ""
        Dim dt As New DataTable
        Dim i As Integer = 0
        cboDept.Items.Clear()
        strSql = " Select Name From Dept Where ISQC =1 And IsExist=0 "
        dt = modGlobalFunction.GetDataResult(strSql).Tables(0)
        For i = 0 To dt.Rows.Count - 1
            cboDept.Items.Add(dt.Rows(i)(0))
        Next

    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' IndexOf needs the whole text to equal a listed item, so typing only part of a name
        ' returns -1 and leaves StrDept at "".
        If cboDept.Items.IndexOf(cboDept.Text) >= 0 Then
            StrDept = cboDept.Text
            blnSelected = True
        End If
        Me.Close()
    End Sub

    Private Sub btnCanel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCanel.Click
        blnSelected = False
        Me.Close()
    End Sub
End Class
