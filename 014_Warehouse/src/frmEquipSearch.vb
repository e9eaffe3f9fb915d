' Defines a Windows Forms dialog for searching equipment: its text boxes, combo boxes, date
' pickers, check boxes and radio buttons hold the filter choices, and six DataGridViews, some set
' on their own panels, show the resulting rows. The constructor must call InitializeComponent
' before any control field is used, because every field below stays Nothing until that call runs.
' Dispose first releases the designer's component container and then passes control to the base
' form, so both the extra components and the child controls are freed when the form is disposed.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmEquipSearch
    Inherits System.Windows.Forms.Form

    'Form 覆寫 Dispose 以清除元件清單。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The disposing flag is True only when Dispose is called directly, for example from a
        ' Using block or by closing a form shown without ShowDialog, and False when the finalizer
        ' runs; managed objects may be touched only in the first case. The Nothing check guards
        ' against a container that was never created.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' This runs on both paths and after the container has been released, so the base Form
        ' still frees its window handle and the controls in its Controls collection even when
        ' components was Nothing.
        MyBase.Dispose(disposing)
    End Sub

    '為 Windows Form 設計工具的必要項
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Each control is a Friend WithEvents field. Friend lets other code in the same assembly read
    ''' the filter values or fill the grids directly. WithEvents lets methods of this class bind to
    ''' the control's events with Handles clauses, and that binding moves to the new object if the
    ''' field is reassigned.
    ''' </summary>
    Friend WithEvents cboSName As System.Windows.Forms.ComboBox
    Friend WithEvents txtSEquipCode As System.Windows.Forms.TextBox
    ''' <summary>
    ''' The radio buttons exclude each other only when they share a parent container. The check
    ''' boxes, by contrast, are independent, so any number of them can be ticked at the same time.
    ''' </summary>
    Friend WithEvents rbtSApplyDate As System.Windows.Forms.RadioButton
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents cboSKind As System.Windows.Forms.ComboBox
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents cboSType As System.Windows.Forms.ComboBox
    Friend WithEvents chkMaintain As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' A DateTimePicker always holds a DateTime value, so a date filter is never empty. The start
    ''' and end pickers are separate controls, so they do not keep their dates in order themselves.
    ''' </summary>
    Friend WithEvents dtpSStart As System.Windows.Forms.DateTimePicker
    Friend WithEvents pnlScrapRecord As System.Windows.Forms.Panel
    Friend WithEvents dtpSEnd As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents pnlKeeperRecord As System.Windows.Forms.Panel
    Friend WithEvents txtKREQuipCode As System.Windows.Forms.TextBox
    Friend WithEvents chkNormal As System.Windows.Forms.CheckBox
    Friend WithEvents rbtMATime As System.Windows.Forms.RadioButton
    Friend WithEvents chkScrap As System.Windows.Forms.CheckBox
    Friend WithEvents chkUse As System.Windows.Forms.CheckBox
    Friend WithEvents rbtMRDate As System.Windows.Forms.RadioButton
    Friend WithEvents pnlMaintainRecord As System.Windows.Forms.Panel
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents pnlEquipList As System.Windows.Forms.Panel
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents pnlKeeperPlan As System.Windows.Forms.Panel
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents dtpKPEnd As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpKPStart As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents cboKPPer As System.Windows.Forms.ComboBox
    Friend WithEvents cboKPDept As System.Windows.Forms.ComboBox
    Friend WithEvents txtKPEquipCode As System.Windows.Forms.TextBox
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents chkKPStop As System.Windows.Forms.CheckBox
    Friend WithEvents chkKPRun As System.Windows.Forms.CheckBox
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents Label58 As System.Windows.Forms.Label
    Friend WithEvents Label57 As System.Windows.Forms.Label
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents cboKPType As System.Windows.Forms.ComboBox
    Friend WithEvents cboKPName As System.Windows.Forms.ComboBox
    Friend WithEvents cboKPKind As System.Windows.Forms.ComboBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    ''' <summary>
    ''' Each grid uses some of the ColumnNN fields declared below. Those numbers are not in
    ''' declaration order (Column80 comes before Column77), so they say nothing about where a column
    ''' sits in its grid.
    ''' </summary>
    Friend WithEvents dgvEquipList As System.Windows.Forms.DataGridView
    Friend WithEvents dgvIORecord As System.Windows.Forms.DataGridView
    Friend WithEvents dgvKeeperRecord As System.Windows.Forms.DataGridView
    Friend WithEvents dgvKeeperPlan As System.Windows.Forms.DataGridView
    Friend WithEvents dgvMaintainRecord As System.Windows.Forms.DataGridView
    Friend WithEvents dgvScrapRecord As System.Windows.Forms.DataGridView
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Column69 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column70 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column71 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column72 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column73 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column74 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column75 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column76 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column80 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column77 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column78 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column79 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column53 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column54 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column55 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column56 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column57 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column58 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column59 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column60 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column32 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column61 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column62 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column65 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column67 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column68 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column81 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column82 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column63 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column64 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column66 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column83 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column84 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column85 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column86 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents chkPurchase As System.Windows.Forms.CheckBox
    Friend WithEvents Column35 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column33 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column34 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column22 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column23 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column24 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column25 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column26 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column27 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column28 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column29 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column30 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column31 As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' Column42 is the only check-box column. Its cells hold a Boolean, or Nothing when the cell is
    ''' unset, rather than text, so code that reads it must not treat the value as a string.
    ''' </summary>
    Friend WithEvents Column42 As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents Column87 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column36 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column37 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column38 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column39 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column40 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column41 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column88 As System.Windows.Forms.DataGridViewTextBoxColumn

#Region "變量設定"

    ''' <summary>
    ''' These form-level fields hold an event sender and its EventArgs. Both start as Nothing until
    ''' something assigns them, so any code that reads them must allow for that.
    ''' </summary>
    Dim mSender As Object
    Dim mEventArgs As System.EventArgs

#End Region

    ''' <summary>
    ''' This is the public parameterless constructor. Any setup that reads or changes the controls
    ''' has to come after InitializeComponent.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
