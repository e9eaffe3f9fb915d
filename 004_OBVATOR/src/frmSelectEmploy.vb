' A dialog for choosing employees. On load it fills the department combo box and the full name
' list, and it refills that list whenever the department changes. Add, delete and double-click
' move names between lstAll and lstSelected. Each move looks up the employee's ID by name and adds
' it to or removes it from the public listID. On OK, checking radAll replaces that hand-built
' selection with the IDs of every name in lstAll, and the form then closes.
Option Explicit On 

Imports System.Data.SqlClient
Imports ADODB

Partial Public Class frmSelectEmploy
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds Employ IDs in the order they were picked. A name with no matching row still enters
    ''' lstSelected but adds no ID here.
    ''' </summary>
    Public listID As New ArrayList
    Public Sub New()
        MyBase.New()

        '该调用是 Windows 窗体设计器所必需的。
        InitializeComponent()

    End Sub

    Private Sub frmSelectEmploy_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            getProDept()
            getEmploy()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub
    Private Function getProDept()
        Dim strTemp As String = "select Distinct Name from Dept"
        ResultToCBO(cboArea, strTemp, 1)

    End Function
    Private Function getEmploy()
        Dim strTemp As String
        ' Both tests check for empty text, so an empty combo lists employees of every department
        ' named in Dept.
        If cboArea.Text = "" Or cboArea.Text = "" Then
            strTemp = "select Distinct OtherName from Employ where Dept in (select Name from Dept)"
        Else
            ' Quotes are doubled so the text stays one SQL literal, for example a'b becomes a''b.
            strTemp = "select Distinct OtherName from Employ where Dept ='" & Replace(cboArea.Text, "'", "''") & "'"
        End If

        ResultToList(lstAll, strTemp)

    End Function

    Private Function delEmploy(ByVal strName As String)
        Dim rs As Recordset = New Recordset
        Dim strsql As String
        Dim intID As Integer
        strsql = "select ID from Employ where OtherName='" & Replace(strName, "'", "''") & "'"
        rs.Open(strsql, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
        ' When no row matches, intID stays 0, so the Remove below only drops an existing 0 entry.
        If rs.RecordCount > 0 Then
            intID = rs(0).Value
        End If
        rs.Close()
        ' ArrayList.Remove drops just the first equal ID and does nothing if the ID is absent.
        listID.Remove(intID)

        lstSelected.Items.Remove(strName)

    End Function
    Private Function selectEmploy(ByVal strName As String)
        If strName = "" Then
            Exit Function
        ElseIf lstSelected.Items.IndexOf(strName) >= 0 Then
            Exit Function
        End If
        Dim rs As Recordset = New Recordset
        Dim strsql As String
        strsql = "select ID from Employ where OtherName='" & Replace(strName, "'", "''") & "'"
        rs.Open(strsql, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
        If rs.RecordCount > 0 Then
            ' Only the first row's ID is kept when several employees share this name.
            listID.Add(rs(0).Value)
        End If
        rs.Close()

        lstSelected.Items.Add(strName)

    End Function
    
    Private Sub cboArea_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboArea.SelectedIndexChanged
        Try
            getEmploy()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
        Try
            If lstAll.SelectedIndex >= 0 Then
                selectEmploy(lstAll.SelectedItem)
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub cmdDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDel.Click
        Try
            If lstSelected.SelectedIndex >= 0 Then
                delEmploy(lstSelected.SelectedItem)
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub cmdOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOk.Click
        Try
            If radAll.Checked = True Then
                ' The manual picks are discarded, and every name currently shown in lstAll, as
                ' filtered by department, is looked up again.
                listID.Clear()
                For i As Integer = 0 To lstAll.Items.Count - 1
                    listID.Add(GetFirstRecord("select ID from Employ where OtherName='" & Replace(CStr(lstAll.Items(i)), "'", "''") & "'", 1, 0))
                Next
            End If
            ' Without radAll, listID keeps the IDs gathered through add and delete.
            Me.Close()

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub lstAll_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstAll.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' Same path as the Add button.
    ''' </summary>
    Private Sub lstAll_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstAll.DoubleClick
        Try
            If lstAll.SelectedIndex >= 0 Then
                selectEmploy(lstAll.SelectedItem)
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
End Class
