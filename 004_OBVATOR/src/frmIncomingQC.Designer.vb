<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmIncomingQC
    Inherits System.Windows.Forms.Form

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    Friend WithEvents btnClosed As System.Windows.Forms.Button
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents btnRecieve As System.Windows.Forms.Button
    Friend WithEvents btnPhoto As System.Windows.Forms.Button
    Friend WithEvents btnWait As System.Windows.Forms.Button
    Friend WithEvents ckbPhoto As System.Windows.Forms.CheckBox
    Friend WithEvents btnReback As System.Windows.Forms.Button
    Friend WithEvents groupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents LabPage As System.Windows.Forms.Label
    Friend WithEvents PicFacphoto As System.Windows.Forms.PictureBox
    Friend WithEvents groupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents groupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents label2 As System.Windows.Forms.Label
    Friend WithEvents txtFactureNo As System.Windows.Forms.TextBox
    Friend WithEvents label1 As System.Windows.Forms.Label
    Friend WithEvents btnCR As System.Windows.Forms.Button
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtPatientName As System.Windows.Forms.TextBox
    Friend WithEvents txtRemark As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtBoxNo As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents dgvQC As System.Windows.Forms.DataGridView
    Friend WithEvents DTPAccTime As System.Windows.Forms.DateTimePicker
    Friend WithEvents DTPDeTime As System.Windows.Forms.DateTimePicker
    Friend WithEvents cmbDoctorName As System.Windows.Forms.ComboBox
    Friend WithEvents cmbArea As System.Windows.Forms.ComboBox
    Friend WithEvents cmbHospital As System.Windows.Forms.ComboBox
    Friend WithEvents LabFirstPage As System.Windows.Forms.Label
    Friend WithEvents LabMax As System.Windows.Forms.Label
    Friend WithEvents LabNext As System.Windows.Forms.Label
    Friend WithEvents LabLast As System.Windows.Forms.Label
    Friend WithEvents DgvMAnnex As System.Windows.Forms.DataGridView
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtSalesMan As System.Windows.Forms.TextBox
    Friend WithEvents dgvFnoDetail As DataGridViewEx.DgvEx
    Friend WithEvents OldToothkind As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents OldColor As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents 义齿 As DataGridViewEx.DataGridViewComboEditBoxColumn
    Friend WithEvents 颜色 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents 牙位 As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents 数量 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents IsDelete As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NewPos As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ContextMenuStrip2 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tsmniFDDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents DeleteMannex As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents colMAnnex As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents MannexNum As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents OldMannex As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents OldMannexNum As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents MannIsDelete As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents QCCont As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Qua As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NotQua As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents pnlLeft As System.Windows.Forms.Panel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
End Class
