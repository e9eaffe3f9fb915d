' Declares the controls and per-instance state of a designer-generated partial Windows Forms
' class. The controls include grids, tree views, text boxes, buttons, menus and a print document,
' and the state is a set of integer IDs and lists the form keeps between events. The constructor
' creates and lays out the controls through InitializeComponent before anything else touches them.
' Dispose releases the component container and then hands off to the base form. Because every
' control field is WithEvents, handlers declared with Handles clauses are attached when
' InitializeComponent assigns the fields.
Imports Model
Imports DentalLibrary
Imports System.Drawing.Printing

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmDelayAsk
    Inherits System.Windows.Forms.Form

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents fields start as Nothing. Assigning one attaches every Handles-bound handler, and
    ''' assigning a different object moves those handlers to it, so replacing a control at run time
    ''' also rewires its events.
    ''' </summary>
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtBoxNo As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtFactureNo As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtPName As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtDName As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtHName As System.Windows.Forms.TextBox
    Friend WithEvents txtDocRemark As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents chkConcessions As System.Windows.Forms.CheckBox
    Friend WithEvents btnPicture As System.Windows.Forms.Button
    Friend WithEvents dgvProcedureDetail As System.Windows.Forms.DataGridView
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents dgvAskAnswer As System.Windows.Forms.DataGridView
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents btnReseive As System.Windows.Forms.Button
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnFinish As System.Windows.Forms.Button
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtDTel As System.Windows.Forms.TextBox
    Friend WithEvents txtHTel As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents tvQuestion As System.Windows.Forms.TreeView
    Friend WithEvents tvAnswer As System.Windows.Forms.TreeView
    Friend WithEvents DataGridViewComboBoxColumn1 As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents DataGridViewComboBoxColumn2 As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents txtRemark As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtDPhone As System.Windows.Forms.TextBox
    Friend WithEvents dtpAcceptDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpDeliverDate As System.Windows.Forms.DateTimePicker
    ''' <summary>
    ''' This grid is the DgvEx type from the DataGridViewEx library rather than the standard
    ''' DataGridView, so its extra members come from that library.
    ''' </summary>
    Friend WithEvents dgvFnoDetail As DataGridViewEx.DgvEx
    Friend WithEvents 部门 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents 工序 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents 制作人 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents 完成时间 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents 内返 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tsmniAddSecondKind As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmniAddKind As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmniModify As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmniDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents cboGotoProcedure As System.Windows.Forms.ComboBox
    Friend WithEvents cboGotoDept As System.Windows.Forms.ComboBox
    Friend WithEvents pnlGoto As System.Windows.Forms.Panel
    Friend WithEvents OldToothkind As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents OldColor As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' This is the DataGridViewEx combo-edit column type, not the standard combo box column used by
    ''' 回复方式 further down.
    ''' </summary>
    Friend WithEvents 义齿 As DataGridViewEx.DataGridViewComboEditBoxColumn
    Friend WithEvents 牙色 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents 牙位 As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents 数量 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents IsDelete As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NewPos As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ContextMenuStrip2 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tsmniFDDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents btnAgain As System.Windows.Forms.Button
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents 问题 As DataGridViewEx.DataGridViewComboEditBoxColumn
    Friend WithEvents 回复 As DataGridViewEx.DataGridViewComboEditBoxColumn
    Friend WithEvents 回复时间 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents 回复方式 As System.Windows.Forms.DataGridViewComboBoxColumn
    ''' <summary>
    ''' These are plain text columns, so the values read from their cells come back as Object and
    ''' need converting before they are used as integers.
    ''' </summary>
    Friend WithEvents QuesID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents AnserID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Label16 As System.Windows.Forms.Label
    ''' <summary>
    ''' PrintDocument raises PrintPage for each page when printing or previewing.
    ''' PrintPreviewDialog1 shows a document only after it is set as that dialog's Document.
    ''' </summary>
    Friend WithEvents pdocResult As System.Drawing.Printing.PrintDocument
    Friend WithEvents PrintPreviewDialog1 As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents tsmiModifyKind As System.Windows.Forms.ToolStripMenuItem

    ''' <summary>
    ''' Being Public, this can be read or set from outside the form, and it stays 0 until something
    ''' assigns it.
    ''' </summary>
    Public MID As Integer = 0 '所的用生产单ID（明细ID）
    Public AID As Integer = 0 '所的用生产单ID（明细ID）客户选择订单时所点击的订单信息ID，现用于还是套餐的时候所选的套餐的ID
    ''' <summary>
    ''' Class-level Dim fields are Private to the form and start at 0.
    ''' </summary>
    Dim ADID As Integer = 0 'AnserDetail的ID
    Dim Flage As Integer = 0 '用于区分新添加的和加载的
    Dim MPID As Integer = 0 '生产单通过删除操作生成的ID标记，用于在删除其下的明细时不影响其他删除的明细，每一个MPID唯一表示每一个删除生成的生产单
    ''' <summary>
    ''' A separate TreeView instance created with each form, independent of tvQuestion and tvAnswer.
    ''' </summary>
    Dim tvTemp As New TreeView
    ''' <summary>
    ''' ArrayList stores Object elements, so values read back need casting. Each form instance gets
    ''' its own empty list.
    ''' </summary>
    Dim lstQuestID As New ArrayList
    Dim lstAnserID As New ArrayList

    ''' <summary>
    ''' InitializeComponent must run first because every control field is Nothing until it assigns
    ''' them. Touching a control before this call would throw NullReferenceException.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' disposing is True only on an explicit Dispose call, so during finalization the managed
        ' container is left alone. components can be Nothing when the form owns no
        ' container-tracked components, and the check avoids a null call.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' This runs on both the explicit and the finalizer path so the base form can release its
        ' window handle and child controls.
        MyBase.Dispose(disposing)
    End Sub

End Class
