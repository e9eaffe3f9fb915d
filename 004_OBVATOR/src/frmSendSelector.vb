' A dialog that lets the user pick one row of send information, or lets SendSelectorManage pick
' one, and reports the choice through selectedIndex. On load, the caller-supplied dataSource is
' replaced by ssm's lookup result and bound to the grid. A timer then counts down to an automatic
' choice, and clicking a cell stops it. Closing any way other than confirm or auto leaves
' selectedIndex at -1.
Imports BLL

Public Class frmSendSelector

    ''' <summary>
    ''' 用户已选择的对象在datasource中的索引，&lt;0为取消选择
    ''' </summary>
    Public selectedIndex As Int32 = -1

    ''' <summary>
    ''' 数据源
    ''' </summary>
    Public dataSource As DataTable
    ''' <summary>
    ''' 是否自动选择
    ''' </summary>
    Public flag_autoChoose As Boolean
    ''' <summary>
    ''' 是否用户手动关闭
    ''' </summary>
    Private flag_manualClosed As Boolean = True
    ''' <summary>
    ''' 是否已经加载过数据
    ''' </summary>
    Private flag_loaded As Boolean = False

    ''' <summary>
    ''' 自动选择倒数计时
    ''' </summary>
    Dim countDown As Integer = 5

    ''' <summary>
    ''' 发货对象选择管理器
    ''' </summary>
    Dim ssm As New SendSelectorManage

    ''' <summary>
    ''' Callable without showing the form: it loads first if needed, so ssm chooses from the
    ''' looked-up table rather than the raw input.
    ''' </summary>
    Public Sub autoChoose()
        If Me.flag_loaded = False Then load()
        Me.selectedIndex = ssm.autoChoose(dataSource)
    End Sub

    Public Sub load()
        Me.flag_loaded = True
        ' dataSource is both input and output; the passed table is replaced by the lookup result.
        Me.dataSource = ssm.getSendInfoBySendNum(dataSource)
    End Sub

    Private Sub frmSendSelector_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        load()
        Me.dgvSelector.AutoGenerateColumns = False
        Me.dgvSelector.DataSource = dataSource
        flag_autoChoose = chkAuto.Checked
        tmrAutoChoose.Start()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        selectedIndex = -1
        Me.Close()
    End Sub

    Private Sub btnConfirm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnConfirm.Click
        If Me.dgvSelector.SelectedRows.Count > 0 Then
            selectedIndex = Me.dgvSelector.SelectedRows(0).Index
            ' Cleared before Close so FormClosing keeps the chosen index.
            flag_manualClosed = False
            Me.Close()
        End If
    End Sub

    Private Sub btnAuto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAuto.Click
        Me.autoChoose()
        flag_manualClosed = False
        Me.Close()
    End Sub

    Private Sub chkAuto_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAuto.CheckedChanged
        Me.flag_autoChoose = chkAuto.Checked
    End Sub

    Private Sub frmSendSelector_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Window close and Cancel both end here with the flag still True.
        If flag_manualClosed = True Then selectedIndex = -1
    End Sub

    Private Sub tmrAutoChoose_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrAutoChoose.Tick
        ' From 5, the label shows 4 down to 0, and the tick after reaching 0 fires the auto
        ' choice, six ticks in all.
        If countDown > 0 Then
            countDown -= 1
            btnAuto.Text = "自动选择(&A)(" & countDown & ")"
        Else
            btnAuto_Click(btnAuto, New EventArgs())
        End If
    End Sub

    Private Sub dgvSelector_CellClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvSelector.CellClick
        tmrAutoChoose.Stop()
        btnAuto.Text = "自动选择(&A)"
    End Sub
End Class
