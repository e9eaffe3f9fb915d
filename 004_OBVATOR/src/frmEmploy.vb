' Shows an employee form centred horizontally over sizePForm, fills its lists, then loads the
' record for strID when g_blnSearch is set, otherwise defaulting sex and nation. Callers must set
' strID before showing it in search mode. Closing clears blnEmploy and g_blnSearch.
Partial Public Class frmEmploy
    Inherits System.Windows.Forms.Form

    Public strID As String
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents cboSex As System.Windows.Forms.ComboBox
    Friend WithEvents cboNation As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents CboDuty As System.Windows.Forms.ComboBox

    Private Sub frmEmploy_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Top sits at a quarter of the spare height, e.g. 800 minus 400 gives 100.
        Me.Top = (sizePForm.Height - Me.Height) / 4
        Me.Left = (sizePForm.Width - Me.Width) / 2
        selectDept()
        getProKind()
        ' Both SelectedIndex assignments belong to the Else branch.
        If g_blnSearch Then readDBInfo(strID) Else cboSex.SelectedIndex = 0 : cboNation.SelectedIndex = 0

        ' Character 24 of gUserPurview decides whether GroupBox4 is visible, so the string needs
        ' at least 24 characters.
        If gUserPurview.Substring(23, 1) = "1" Then
            Me.GroupBox4.Visible = True
        Else
            Me.GroupBox4.Visible = False
        End If
        ResultToCBO(Me.CboDuty, "select distinct DutyName from Duty where DutyName<>'' and DutyName is not null", 0)
        ActiveControl = txtName
    End Sub

    Private Sub frmEmploy_Closed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        Try
            blnEmploy = False
            g_blnSearch = False '增加员工信息管理窗体关闭时重置查询按钮模式操作

        Catch ex As Exception

        End Try
    End Sub
End Class
